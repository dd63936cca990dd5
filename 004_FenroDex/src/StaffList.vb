''' <summary>
''' Two WinForms ListView rows, each keeping its source data in fields and rebuilding its visible
''' columns from them through a private ShowValues. UploadListItem shows a user, file name and
''' percent as plain strings. EmployeeListItem shows an employee's name, department, status,
''' due-back, status comment, notes and location. Both constructors and every property setter call
''' ShowValues, so a row always shows the last values assigned. EmployeeListItem also colours the
''' status column by whether the status is current, and Redraw refreshes the row after the same
''' employee object has been changed in place.
''' </summary>
Public Class UploadListItem
    Inherits ListViewItem
    Private mGUID As String
    Private mUser As String
    Private mFileName As String
    Private mPercent As String

    Public Sub New(ByVal GUID As String, ByVal User As String, ByVal FileName As String, ByVal Percent As String)
        mGUID = GUID
        mUser = User
        mFileName = FileName
        mPercent = Percent
        ShowValues()
    End Sub

    ''' <summary>
    ''' Clears and re-adds the columns so repeated calls replace them rather than append; the order
    ''' sets the column layout: user, then file name, then percent.
    ''' </summary>
    Private Sub ShowValues()
        SubItems.Clear()
        Me.Text = mUser
        SubItems.Add(mFileName)
        SubItems.Add(mPercent)
    End Sub

    Public Property Guid() As String
        Get
            Return mGUID
        End Get
        Set(ByVal Value As String)
            mGUID = Value
            ShowValues()
        End Set
    End Property

    Public Property User() As String
        Get
            Return mUser
        End Get
        Set(ByVal Value As String)
            mUser = Value
            ShowValues()
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
            ShowValues()
        End Set
    End Property

    Public Property Percent() As String
        Get
            Return mPercent
        End Get
        Set(ByVal Value As String)
            mPercent = Value
            ShowValues()
        End Set
    End Property

End Class

Public Class EmployeeListItem
    Inherits ListViewItem
    Private mStaff As RemotingObjects.Employee2

    Public Sub New(ByVal Employee As RemotingObjects.Employee2)
        mStaff = Employee
        ShowValues()
    End Sub

    Private Sub ShowValues()
        With Me
            .SubItems.Clear()
            ' Without this, the item's own style overrides the per-column ForeColor set below.
            .UseItemStyleForSubItems = False

            .Text = mStaff.FullName
            With .SubItems
                .Add(Me.Staff.Department.Description)
                .Add(Staff.Status.Description)
                .Add(Staff.DueBack)
                .Add(Staff.StatusComment)
                .Add(Staff.Notes)
                .Add(Staff.Location)
                ' Index 2 is the status column, because index 0 holds the item text (the full
                ' name) and index 1 the department.
                With .Item(2)
                    If Staff.Status.IsCurrent Then
                        .ForeColor = AppSettings.AvailableStatusColor
                    Else
                        .ForeColor = AppSettings.UnavailableStatusColor
                    End If
                End With
            End With
        End With
    End Sub

    Public Sub Redraw()
        ShowValues()
    End Sub

    Public Property Staff() As RemotingObjects.Employee2
        Get
            Return mStaff
        End Get
        Set(ByVal Value As RemotingObjects.Employee2)
            mStaff = Value
            ShowValues()
        End Set
    End Property

End Class

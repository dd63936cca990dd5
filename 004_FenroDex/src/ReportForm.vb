' Lets the user choose employees or departments from two checked lists and a date range, then
' requests a time sheet dataset from the employee service and opens it in a report viewer. Loading
' fills both lists from the service and presets the range to the past seven days. The department
' option decides which list is enabled, and the select-all toggle and the filter builder read the
' same option to pick their list. Running the report first builds a filter string, and an empty
' string stops the run.
Option Strict On
Imports RemotingObjects


Public Class ReportForm
    Inherits TitleBarForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Event Handlers "
    Private Sub DepartmentOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DepartmentOption.CheckedChanged
        If Me.DepartmentOption.Checked Then
            Me.EmployeeList.Enabled = False
            Me.DepartmentList.Enabled = True
            ' Right-aligns the button with the active list, e.g. list Left 10 and Width 200 with
            ' button Width 80 gives Left 130.
            SelectAllButton.Left = Me.DepartmentList.Left + (Me.DepartmentList.Width - Me.SelectAllButton.Width)
        Else
            Me.DepartmentList.Enabled = False
            Me.EmployeeList.Enabled = True
            SelectAllButton.Left = Me.EmployeeList.Left + ((Me.EmployeeList.Width - SelectAllButton.Width))
        End If
    End Sub

    Private Sub ReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'fill the employee and department list boxes
        PopulateEmployeeAndDepartmentLists()
        ' The default range starts exactly seven days before the current time.
        Me.FromPicker.Value = (Now - New TimeSpan(7, 0, 0, 0))
        Me.ToPicker.Value = Now
    End Sub

    Private Sub PopulateEmployeeAndDepartmentLists()
        Dim colEmployees As EmployeeCollection = AppState.EmployeeService.GetEmployees("Name")
        Dim colDepartments As DepartmentCollection = AppState.EmployeeService.GetDepartments("Name")

        Dim employee As Employee2
        Me.EmployeeList.Items.Clear()
        For Each employee In colEmployees
            Me.EmployeeList.Items.Add(employee)
        Next employee

        Dim department As Department
        Me.DepartmentList.Items.Clear()
        For Each department In colDepartments
            Me.DepartmentList.Items.Add(department)
        Next department
    End Sub

    Private Sub RunReport()
        Dim strSelectIds As String = ConstructSelectedIdString()

        ' An empty string means validation failed, and the user has already been shown a message.
        If NOT strSelectIds.Length > 0 Then Return

        Dim dscRetData As DataSet = AppState.EmployeeService.GetReportDataSet(ReportService.ReportKind.TimeSheet, strSelectIds)

        ' Only the first table is checked, and with no rows a message is shown instead of the
        ' viewer.
        If dscRetData.Tables(0).Rows.Count() <= 0 Then
            MsgBox("No Information Available for the selceted report!", MsgBoxStyle.Information, "FenroDex")
        Else
            Dim timeSheet As New TimeSheetReport
            timeSheet.DataSource = dscRetData.Tables(0)
            Dim reportViewer As New ReportViewerForm(timeSheet)
            reportViewer.Show()
        End If
    End Sub

    Private Function ConstructSelectedIdString() As String
        Dim strCat As String = String.Empty
        Dim filtString As String = String.Empty
        Dim selItemId As String = String.Empty
        Dim errMsg As String = String.Empty

        Dim selectiveList As CheckedListBox

        Dim dtBeg As Date = (Me.FromPicker.Value).Date
        ' Moving From to 00:00:01 and To to 23:59:59 makes the range cover both whole days
        ' regardless of the times picked.
        dtBeg = New Date(dtBeg.Year, dtBeg.Month, dtBeg.Day, 0, 0, 1)
        Dim dtEnd As Date = (Me.ToPicker.Value).Date
        dtEnd = New Date(dtEnd.Year, dtEnd.Month, dtEnd.Day, 23, 59, 59)

        ' Errors are appended to one text so a single message can list both problems.
        If System.DateTime.Compare(dtBeg, dtEnd) > 0 Then
            errMsg = vbCrLf & "-From must be less than To."
        End If

        If Me.DepartmentOption.Checked Then
            selectiveList = DepartmentList
            ' The template leaves its quote open, and the keys are substituted later, e.g. keys 5
            ' and 7 give "Employee.Department.Name = '5 OR 7' AND TimeEntry.EntryDate >= ..." with
            ' the closing quote added at the end.
            filtString = "Employee.Department.Name = '%IDS%"
        Else
            selectiveList = EmployeeList
            filtString = "Employee.UserName = '%IDS%"
        End If

        Dim i As Int32
        For i = 0 To selectiveList.CheckedItems.Count - 1
            ' Each checked item is cast to FenroDexObject, so an item of any other type throws an
            ' InvalidCastException here.
            selItemId = CStr(CType(selectiveList.CheckedItems.Item(i), FenroDexObject).PrimaryKey)
            strCat += selItemId
            If i < (selectiveList.CheckedItems.Count - 1) Then
                strCat += " OR "
            End If
        Next

        If strCat.Length() = 0 Then
            errMsg += vbCrLf & "-No employees or departments entered."
        End If

        If errMsg.Length <> 0 Then
            MsgBox(errMsg, MsgBoxStyle.Information, "FenroDex")
            Return String.Empty
        End If

        filtString = Replace(filtString, "%IDS%", strCat)
        ' The dates are formatted with the default, current-culture DateTime text.
        filtString = filtString + String.Format("' AND TimeEntry.EntryDate >= '{0}' AND TimeEntry.EntryDate <= '{1}", dtBeg, dtEnd)
        filtString = filtString + "'"

        Return filtString
    End Function

    Private Sub SelectAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        Dim bTest As Boolean = True
        Dim selectedList As CheckedListBox
        If Me.DepartmentOption.Checked Then
            selectedList = Me.DepartmentList
        Else
            selectedList = Me.EmployeeList
        End If
        ' This works as a toggle: when every item is checked, all are unchecked, otherwise all are
        ' checked, and an empty list changes nothing.
        If selectedList.CheckedItems.Count = selectedList.Items.Count Then
            bTest = False
        End If
        Dim i As Int32
        For i = 0 To selectedList.Items.Count - 1
            selectedList.SetItemChecked(i, bTest)
        Next i

    End Sub

    Private Sub RunReportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunReportButton.Click
        RunReport()
    End Sub

#End Region


End Class

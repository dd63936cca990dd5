' Edits one Reminder in a form, where a ReminderID of 0 means the reminder has not been saved yet.
' On load, a new reminder only gets a default date, while an existing one has its fields copied
' into the controls. Clicking OK copies the controls back into the reminder and saves it through
' AppState.EmployeeService. It then raises ReminderChanged for a new reminder or ReminderSaved for
' an existing one, and closes only if the save succeeded.
Imports RemotingObjects

Public Class ReminderForm2

    Public Delegate Sub ReminderSavedHandler(ByVal Reminder As Reminder)
    Public Delegate Sub ReminderChangedHandler(ByVal Reminder As Reminder)

    ''' <summary>
    ''' The reminder being edited, supplied by the caller; after each successful save it is replaced
    ''' by the object the service returns.
    ''' </summary>
    Private _Reminder As Reminder

    Public Sub New(ByVal Reminder As Reminder)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _Reminder = Reminder

    End Sub

#Region " Events "

    ''' <summary>
    ''' The ReminderSaved event is raised whenever an existing reminder is saved successfully.
    ''' </summary>
    Public Event ReminderSaved As ReminderSavedHandler

    ''' <summary>
    ''' The ReminderChanged event is raised whenever a new reminder is saved successfully.
    ''' </summary>
    Public Event ReminderChanged As ReminderChangedHandler
#End Region

#Region " Methods "

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click

        If sender Is OkButton Then 'Save

            ' The ID chooses which event fires; both paths save the same way.
            If _Reminder.ReminderID = 0 Then
                If Me.AddReminder() Then
                    Close()
                End If
            Else
                If Me.UpdateReminder() Then
                    Close()
                End If
            End If

        Else
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only after a successful save; an exception shows its message and the function
    ''' falls through to False, so the form stays open for correction.
    ''' </summary>
    Private Function UpdateReminder() As Boolean
        With _Reminder
            .ReminderDate = ReminderDatePicker.Value.ToString
            ' AssignedTo is always overwritten with the current employee, whatever the loaded
            ' reminder held.
            .AssignedTo = AppState.CurrentEmployee.EmployeeID
            .Subject = SubjectTextBox.Text
            .Body = BodyEditor.RtfContent
            .ShowPopup = DisplayCheckBox.Checked
            .Command = CommandLineTextBox.Text
            .Arguments = ParametersTextBox.Text
            .IsActive = EnabledCheckBox.Checked
        End With

        Try
            ' Subscribers receive the returned object, not the one that was sent.
            _Reminder = AppState.EmployeeService.SaveObject(_Reminder)
            RaiseEvent ReminderSaved(_Reminder)
            Return True
        Catch ex As ApplicationException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Same steps as UpdateReminder, except that success raises ReminderChanged.
    ''' </summary>
    Private Function AddReminder() As Boolean
        With _Reminder
            .ReminderDate = ReminderDatePicker.Value.ToString
            .AssignedTo = AppState.CurrentEmployee.EmployeeID
            .Subject = SubjectTextBox.Text
            .Body = BodyEditor.RtfContent
            .ShowPopup = DisplayCheckBox.Checked
            .Command = CommandLineTextBox.Text
            .Arguments = ParametersTextBox.Text
            .IsActive = EnabledCheckBox.Checked
        End With

        Try
            _Reminder = AppState.EmployeeService.SaveObject(_Reminder)
            RaiseEvent ReminderChanged(_Reminder)
            Return True
        Catch ex As ApplicationException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub fm_NewReminder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        If _Reminder.ReminderID = 0 Then
            ' A new reminder defaults to one hour ahead: opened at 14:20, the picker shows 15:20.
            ReminderDatePicker.Value = Now.AddHours(1)
        Else
            LoadReminder()
        End If

    End Sub

    Private Sub LoadReminder()
        BodyEditor.RtfContent = _Reminder.Body
        With Me
            SubjectTextBox.Text = ._Reminder.Subject
            ' ReminderDate is saved as the picker value's ToString text and assigned back to the
            ' picker here.
            ReminderDatePicker.Value = ._Reminder.ReminderDate
            DisplayCheckBox.Checked = ._Reminder.ShowPopup
            CommandLineTextBox.Text = ._Reminder.Command
            ParametersTextBox.Text = ._Reminder.Arguments
            EnabledCheckBox.Checked = ._Reminder.IsActive
        End With

    End Sub

    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Enter
        ' Enter acts as OK only while the OK button has focus; Leave clears this again.
        Me.AcceptButton = OkButton
    End Sub

    Private Sub btnSave_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Leave
        Me.AcceptButton = Nothing
    End Sub

    Private Sub btnFindApp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindAppButton.Click
        Dim dlgFile As New OpenFileDialog
        With dlgFile
            .Filter = "All Files (*.*)|*.*"
            .Title = "Select your application"
            If .ShowDialog(Me) = DialogResult.OK Then
                ' Only a confirmed dialog changes the command line; cancelling keeps the old text.
                CommandLineTextBox.Text = .FileName
            End If
        End With
    End Sub

#End Region

End Class

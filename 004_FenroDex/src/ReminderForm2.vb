Imports RemotingObjects

Public Class ReminderForm2

    Public Delegate Sub ReminderSavedHandler(ByVal Reminder As Reminder)
    Public Delegate Sub ReminderChangedHandler(ByVal Reminder As Reminder)

    Private _9ce8b5b72c291294 As Reminder

    Public Sub New(ByVal Reminder As Reminder)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _9ce8b5b72c291294 = Reminder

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

            If _9ce8b5b72c291294.ReminderID = 0 Then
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

    Private Function UpdateReminder() As Boolean
        With _9ce8b5b72c291294
            .StartDate = ReminderDatePicker.Value.ToString
            .AssignedTo = AppState.ha.EmployeeID
            .Subject = SubjectTextBox.Text
            .Body = BodyEditor.RtfContent
            .IsEnabled = DisplayCheckBox.Checked
            .Command = CommandLineTextBox.Text
            .Arguments = ParametersTextBox.Text
            .IsActive = EnabledCheckBox.Checked
        End With

        Try
            _9ce8b5b72c291294 = AppState.EmployeeService.SaveObject(_9ce8b5b72c291294)
            RaiseEvent ReminderSaved(_9ce8b5b72c291294)
            Return True
        Catch ex As ApplicationException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function


    Private Function AddReminder() As Boolean
        With _9ce8b5b72c291294
            .StartDate = ReminderDatePicker.Value.ToString
            .AssignedTo = AppState.ha.EmployeeID
            .Subject = SubjectTextBox.Text
            .Body = BodyEditor.RtfContent
            .IsEnabled = DisplayCheckBox.Checked
            .Command = CommandLineTextBox.Text
            .Arguments = ParametersTextBox.Text
            .IsActive = EnabledCheckBox.Checked
        End With

        Try
            _9ce8b5b72c291294 = AppState.EmployeeService.SaveObject(_9ce8b5b72c291294)
            RaiseEvent ReminderChanged(_9ce8b5b72c291294)
            Return True
        Catch ex As ApplicationException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub fm_NewReminder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        If _9ce8b5b72c291294.ReminderID = 0 Then
            ReminderDatePicker.Value = Now.AddHours(1)
        Else
            LoadReminder()
        End If

    End Sub

    Private Sub LoadReminder()
        BodyEditor.RtfContent = _9ce8b5b72c291294.Body
        With Me
            SubjectTextBox.Text = ._9ce8b5b72c291294.Subject
            ReminderDatePicker.Value = ._9ce8b5b72c291294.StartDate
            DisplayCheckBox.Checked = ._9ce8b5b72c291294.IsEnabled
            CommandLineTextBox.Text = ._9ce8b5b72c291294.Command
            ParametersTextBox.Text = ._9ce8b5b72c291294.Arguments
            EnabledCheckBox.Checked = ._9ce8b5b72c291294.IsActive
        End With

    End Sub

    Private Sub btnSave_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Enter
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
                CommandLineTextBox.Text = .FileName
            End If
        End With
    End Sub

#End Region

End Class

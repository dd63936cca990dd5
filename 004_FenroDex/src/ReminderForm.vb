''' <summary>
''' Shows one reminder and lets the user either snooze it or delete it. The constructor stores the
''' reminder and fills the subject, RTF body and date labels. On load, the combo gets eight snooze
''' intervals and StartFlash is called. On OK, a checked snooze option moves the date forward, saves
''' through AppState.EmployeeService and raises ReminderSaved with the returned object; otherwise
''' the reminder is deleted.
''' </summary>
Public Class ReminderForm

#Region "Code"

    Private reminder As RemotingObjects.Reminder
    Public Event ReminderSaved(ByVal savedReminder As RemotingObjects.Reminder)

    Public Sub New(ByVal Reminder As RemotingObjects.Reminder)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.reminder = Reminder

        ' DisplayData reads the field, so it must follow the assignment above; a Nothing reminder
        ' throws here.
        DisplayData()
    End Sub

    Private Sub DisplayData()
        LblSubject.Text = "Reminder For " & reminder.Subject
        RtbBody.Rtf = reminder.Body
        LblReminderDate.Text = "Reminder Date: " & reminder.ReminderDate
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Dim SelectedSnooze As SnoozeOption

        'Retrieve the selected time span
        If OptSnooze.Checked Then
            ' FillSnoozeCombo preselects the first entry on load, so this normally yields a
            ' SnoozeOption.
            SelectedSnooze = CType(CboSnooze.SelectedItem, SnoozeOption)

            'Snooze the Reminder and save it
            Try
                ' SaveObject's result replaces the field, so the event carries the saved copy; the
                ' form closes only after the save succeeds.
                With reminder
                    'Set the new Reminder Date
                    .ReminderDate = (Now.AddTicks(SelectedSnooze.Interval.Ticks)).ToString
                    .IsActive = True

                    'Save the Reminder
                    reminder = CType(AppState.EmployeeService.SaveObject(reminder), RemotingObjects.Reminder)

                    'Raise the ReminderSaved Event
                    RaiseEvent ReminderSaved(reminder)
                End With

                'Close the Form
                Me.Close()
            Catch eApp As System.ApplicationException
                ' On either failure the form stays open, so the user can retry.
                MsgBox(eApp.Message)
            Catch eGeneral As Exception
                MsgBox(eGeneral.Message)
            End Try
        Else
            'Delete the good-for-nothing reminder
            Try
                ' Deleting raises no ReminderSaved event.
                AppState.EmployeeService.DeleteObject(reminder)
                Me.Close()
            Catch eGeneral As Exception
                MsgBox(eGeneral.Message)
            End Try
        End If
    End Sub

    Private Sub ReminderForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load the ComboBox with all the possible snooze times
        FillSnoozeCombo()

        StartFlash()
    End Sub

    Private Sub FillSnoozeCombo()
        Dim Time As TimeSpan

        With CboSnooze.Items
            .Clear()

            ' Arguments are days, hours, minutes, seconds.
            Time = New TimeSpan(0, 0, 5, 0)
            .Add(New SnoozeOption("5 Minutes", Time))
            Time = New TimeSpan(0, 0, 10, 0)
            .Add(New SnoozeOption("10 Minutes", Time))
            Time = New TimeSpan(0, 0, 15, 0)
            .Add(New SnoozeOption("15 Minutes", Time))
            Time = New TimeSpan(0, 0, 30, 0)
            .Add(New SnoozeOption("30 Minutes", Time))
            Time = New TimeSpan(0, 0, 45, 0)
            .Add(New SnoozeOption("45 Minutes", Time))
            Time = New TimeSpan(0, 1, 0, 0)
            .Add(New SnoozeOption("1 Hour", Time))
            Time = New TimeSpan(0, 2, 0, 0)
            .Add(New SnoozeOption("2 Hours", Time))
            Time = New TimeSpan(0, 24, 0, 0)
            .Add(New SnoozeOption("1 Day", Time))
        End With

        'Set the Selected Item
        With CboSnooze
            ' The first entry, 5 minutes, is the default.
            .SelectedItem = .Items(0)
        End With
    End Sub

    Private Sub RtbBody_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RtbBody.LinkClicked
        Try
            ' Links rejected by IsWebLink are ignored without a message.
            If IsWebLink(e.LinkText) Then
                System.Diagnostics.Process.Start(e.LinkText)
            End If
        Catch eGeneral As Exception
            MsgBox(eGeneral.Message)
        End Try
    End Sub

    Private Function IsWebLink(ByVal linkText As String) As Boolean
        Dim linkUri As Uri
        Try
            ' Relative or malformed text throws UriFormatException and counts as not a link.
            linkUri = New Uri(linkText)
        Catch eFormat As UriFormatException
            Return False
        End Try
        ' Only these five schemes pass; file and any other scheme return False.
        Select Case linkUri.Scheme
            Case Uri.UriSchemeHttp, Uri.UriSchemeHttps, Uri.UriSchemeMailto, Uri.UriSchemeFtp, Uri.UriSchemeNews
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

End Class

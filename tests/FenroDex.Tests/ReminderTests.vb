Imports FenroDex
Imports RemotingObjects

' Reminders and alerts against the server's own StaffService on a new database, logged on as the
' starter administrator (employee 1).
Public Class ReminderTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartServer()
    Private ReadOnly Callback As New ClientCallback

    Public Sub New()
        LogOnAdministrator(Callback)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopServer(DatabaseFile)
    End Sub

    ' Due and enabled is what counts: a reminder shown without a popup is raised too (its command runs).
    <Fact>
    Public Sub SchedulerRaisesReminderDueForTheDueReminderOnly()
        Dim Due As New Reminder With {.Subject = "due", .ReminderDate = Now.AddSeconds(-5).ToString, .ShowPopup = False}
        Dim Later As New Reminder With {.Subject = "later", .ReminderDate = Now.AddHours(1).ToString}
        Dim Reminders As New ReminderList
        Reminders.Add(Due)
        Reminders.Add(Later)
        Dim Raised As New ArrayList
        Dim Scheduler As New ReminderScheduler(Reminders)
        AddHandler Scheduler.ReminderDue, Sub(Which) Raised.Add(Which)

        Scheduler.Start()
        Threading.Thread.Sleep(2500)
        Scheduler.Stop()

        Assert.Equal(New Object() {Due}, Raised.ToArray())
    End Sub

    ' OK with "snooze" picked moves the reminder to now plus the chosen interval (10 minutes); the
    ' save after it stops on the hidden SQL and is reported in a message box.
    <Fact>
    Public Sub SnoozeMovesTheReminderByTheChosenInterval()
        Dim Snoozed As New Reminder With {.Subject = "call back", .ReminderDate = Now.ToString}
        Dim Popup As New ReminderForm(Snoozed)
        Popup.Show()
        Popup.CboSnooze.SelectedIndex = 1
        Dim Before As Date = Now

        AnswersMessageBox(Sub() Popup.BtnOk.PerformClick())

        Dim Moved As Date = CDate(Snoozed.ReminderDate)
        Assert.InRange(Moved, Before.AddMinutes(10).AddSeconds(-1), Now.AddMinutes(10))
        Popup.Dispose()
    End Sub

    ' The server's IncomingAlert call shows the alert's text in the alert window.
    <Fact>
    Public Sub AlertDeliveredToTheCallbackShowsInAlertForm()
        Dim Window As New MainForm With {.Client = Callback}
        Window.Show()

        Callback.AlertRaised(New Alert With {.AlertID = 7, .AlertText = "Bob is in"})
        Application.DoEvents()

        Dim Viewer As AlertForm = Application.OpenForms.OfType(Of AlertForm)().Single()
        Assert.True(Viewer.Visible)
        Assert.Equal("1. Bob is in", Viewer.AlertLabel.Text)
        Viewer.Dispose()
        Window.Dispose()
    End Sub

    ' Edit on the alert list's menu shows the selected alert's text (no alert editor form exists: a message box).
    <Fact>
    Public Sub EditAlertMenuShowsTheSelectedAlert()
        Dim Window As New MainForm With {.Client = Callback}
        Window.Show()
        Window.mainTabControl.SelectedTab = Window.alertsTab
        Dim Row As New AlertListItem(New Alert With {.AlertText = "Tell me when Ann is in"})
        Window.AlertList.Items.Add(Row)
        Row.Selected = True

        Assert.Equal("Tell me when Ann is in", AnswersMessageBox(Sub() Window.EditAlertMenuItem.PerformClick()))
        Window.Dispose()
    End Sub

    ' A list of alerts shows from its first; closing one deletes it and shows the one after, and
    ' closing the last leaves none shown.
    <Fact>
    Public Sub AlertFormShowsTheFirstAlertAndTheNextOnceOneIsClosed()
        Dim Database As New RecordingDatabase("Data Source=" & DatabaseFile)
        AppState.Repository = Database
        Dim Shown As New AlertCollection
        Shown.Add(New Alert With {.AlertID = 1, .AlertText = "Ann is in"})
        Shown.Add(New Alert With {.AlertID = 2, .AlertText = "Bob is in"})
        Using Viewer As New AlertForm
            Viewer.Alerts = Shown
            Assert.Equal("1. Ann is in", Viewer.AlertLabel.Text)

            Viewer.CloseButton.PerformClick()
            Assert.Equal("1. Bob is in", Viewer.AlertLabel.Text)
            Viewer.CloseButton.PerformClick()
            Viewer.CloseButton.PerformClick()
            Assert.Equal("", Viewer.AlertLabel.Text)
        End Using
        Assert.Equal(2, Database.Deleted.Count)
    End Sub

    ' The pause timer starts the fade, and the fade ends with the window hidden.
    <Fact>
    Public Sub AlertFormFadesAwayAfterItsPause()
        Dim Viewer As New AlertForm
        Viewer.PauseTimer.Interval = 100
        Dim Shown As New AlertCollection
        Shown.Add(New Alert With {.AlertText = "Ann is out"})
        Viewer.Alerts = Shown
        Assert.True(Viewer.Visible)

        Dim Until As Date = Now.AddSeconds(10)
        While Viewer.Visible AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While

        Assert.False(Viewer.Visible)
        Viewer.Dispose()
    End Sub

    ' Showing the panel again does not add a second set of columns; a row fills each column.
    <Fact>
    Public Sub ReminderPanelMakesItsColumnsOnceToMatchTheRows()
        Dim Host As New Form
        Dim Panel As New ReminderPanel
        Host.Controls.Add(Panel)
        Host.Show()
        Panel.Visible = False
        Panel.Visible = True

        Panel.AddReminder(New Reminder With {.ReminderID = 1, .Subject = "s"})

        Assert.Equal(Panel.Reminders.Items(0).SubItems.Count, Panel.Reminders.Columns.Count)
        Host.Dispose()
    End Sub
End Class

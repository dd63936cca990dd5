' Handles the main window's events: user actions on the phone message, message, reminder, alert,
' transfer and employee lists, menu and tray commands, and callbacks raised by Client and the
' reminder scheduler. Callbacks are queued with BeginInvoke onto a matching Show or Update method,
' and that method changes the lists. Most actions call AppState.EmployeeService to load, save or
' delete an object, and many change the matching list row only when the service reports success.
' The scheduler in _reminderScheduler is shared by start-up, the reminder dialogs and deletion. At
' close, _isClosing decides whether the session is logged off first.
Imports RemotingObjects

Partial Public Class MainForm
    Inherits TitleBarForm

#Region " Event Handlers - Phone Messages List "

    ''' <summary>
    ''' Deletes the selected phone messages after a Yes answer. An empty selection only shows a
    ''' notice and asks nothing.
    ''' </summary>
    Private Sub ConfirmAndDeleteMessages()

        ' Make sure the user has an active row selected
        If ListContainer.GetSelectedItems().Count <= 0 Then
            MsgBox(TextDecoder.DecodeText("", 830967878), MsgBoxStyle.Information, TextDecoder.DecodeText("", 108384470))
            Exit Sub
        End If

        ' Ask the user what they want to do
        If MsgBox(TextDecoder.DecodeText("", 1940542671), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, TextDecoder.DecodeText("", 1836226140)) = MsgBoxResult.Yes Then

            ' Delete each selected message
            For Each oItem As DetailListItem In ListContainer.GetSelectedItems()

                ' A row leaves the list only when DeleteObject returns True, so a message the
                ' service refuses stays visible.
                If AppState.EmployeeService.DeleteObject(oItem.PhoneMessage) Then oItem.Remove()

            Next

        End If

    End Sub

    ''' <summary>
    ''' Adds a phone message pushed to this client, passing True, where LoadPhoneMessages uses the
    ''' one-argument AddMessage call.
    ''' </summary>
    Private Sub ShowIncomingPhoneMessage(ByVal PhoneMessage As PhoneMessage2)

        ' Add the message to the list
        Me.ListContainer.AddMessage(PhoneMessage, True)

    End Sub

    ''' <summary>
    ''' Keeps the tab's unread count current after the list adds a message.
    ''' </summary>
    Private Sub OnPhoneMessageAdded(ByVal PhoneMessage As PhoneMessage2, ByVal RowIndex As Integer) Handles ListContainer.MessageAdded

        ' Set the caption
        Call UpdatePhoneMessagesTabTitle()

    End Sub

    ''' <summary>
    ''' Reading a message can change the unread count, so the tab title is rebuilt here too.
    ''' </summary>
    Private Sub OnPhoneMessageRead(ByVal PhoneMessage As PhoneMessage2) Handles ListContainer.MessageRead

        ' Set the caption
        Call UpdatePhoneMessagesTabTitle()

    End Sub

    ''' <summary>
    ''' Selecting a message opens it in its own PhoneMessageForm. OpenPhoneMessage passes the
    ''' message itself, while ShowAssigneeDialog opens the form with Nothing.
    ''' </summary>
    Private Sub OnPhoneMessageSelected(ByVal PhoneMessage As PhoneMessage2) Handles ListContainer.MessageSelected

        OpenPhoneMessage(PhoneMessage)

    End Sub

    ''' <summary>
    ''' The list's delete command goes through the same confirmation as ConfirmAndDeleteMessages.
    ''' </summary>
    Private Sub OnDeleteMessagesMenu() Handles ListContainer.DeleteRequested

        ConfirmAndDeleteMessages()

    End Sub

    ''' <summary>
    ''' A new phone message from the list gets the board's selected employee, if any, through
    ''' ShowAssigneeDialog.
    ''' </summary>
    Private Sub OnPhoneMessagesMenu() Handles ListContainer.NewRequested

        ShowAssigneeDialog()

    End Sub

    ''' <summary>
    ''' Shows how many phone messages the service returns. The count is read fresh from the server,
    ''' not from the rows in ListContainer.
    ''' </summary>
    Private Sub OnPhoneMessageCountClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim oMessages As New PhoneMessageCollection
        oMessages = AppState.EmployeeService.GetPhoneMessages()
        MsgBox(oMessages.Count)

    End Sub

#End Region

#Region " Event Handlers - Messages "

    ''' <summary>
    ''' Adds a pushed message to the panel with True, the same way ShowIncomingPhoneMessage does for
    ''' phone messages.
    ''' </summary>
    Private Sub ShowIncomingMessage(ByVal Message As Message2)

        ' Add the message to the view
        MessageViewPanel.AddMessage(Message, True)

    End Sub

    ''' <summary>
    ''' Each add to the panel recomputes the unread count for the tab title.
    ''' </summary>
    Private Sub OnMessageAdded(ByVal Message As Message2, ByVal RowIndex As Integer) Handles MessageViewPanel.MessageAdded

        ' Set the caption
        Call UpdateMessagesTabTitle()

    End Sub

    ''' <summary>
    ''' Each selection also recomputes the unread count, so the title follows a selection that
    ''' changes it.
    ''' </summary>
    Private Sub OnMessageSelected(ByVal Message As Message2) Handles MessageViewPanel.MessageSelected

        ' Set the caption
        Call UpdateMessagesTabTitle()

    End Sub

#End Region

#Region "Helpers - Phone Messages"

    ''' <summary>
    ''' Rebuilds the title from scratch each time, so a count never stacks onto an older one. With 3
    ''' unread it reads Messages (3); with 0 it reads just Messages.
    ''' </summary>
    Private Sub UpdateMessagesTabTitle()

        Dim iCount As Integer = MessageViewPanel.CountUnread()

        ' The bare title is set first, so the &= below appends to a clean string.
        MessageTab.Text = "Messages"

        If iCount > 0 Then
            MessageTab.Text &= String.Format(" ({0})", iCount)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateMessagesTabTitle, counting unread phone messages in ListContainer.
    ''' With 2 unread the tab reads Unread Phone Messages (2).
    ''' </summary>
    Private Sub UpdatePhoneMessagesTabTitle()

        Dim iCount As Integer = Me.ListContainer.CountUnreadMessages()

        ' Set the title
        PhoneMessagesTab.Text = "Unread Phone Messages"

        ' Build the caption
        If iCount > 0 Then
            PhoneMessagesTab.Text &= String.Format(" ({0})", iCount)
        End If

    End Sub

#End Region

#Region " Event Handlers - Reminders"

    ''' <summary>
    ''' Loads reminders from the service into the scheduler and the reminder panel, then starts the
    ''' scheduler. The first call creates the scheduler. Later calls reuse the same instance and
    ''' only replace its Reminders collection.
    ''' </summary>
    Private Sub StartReminderMonitor()

        ' Get the reminders collection
        If _reminderScheduler Is Nothing Then
            _reminderScheduler = New ReminderScheduler(AppState.EmployeeService.GetReminders())
        Else
            ' Re-initialize the reminders collection
            _reminderScheduler.Reminders = AppState.EmployeeService.GetReminders()
        End If

        ' Show the reminders in the view
        ReminderViewPanel.LoadReminders(_reminderScheduler.Reminders)

        ' Hook up to the instance event (once, also when the monitor is started again)
        RemoveHandler _reminderScheduler.ReminderDue, AddressOf OnReminderReceived
        ' Together with the RemoveHandler just above, a repeated start leaves one subscription.
        ' Without it, each due reminder would reach OnReminderReceived once per start.
        ' RemoveHandler on a handler that is not attached does nothing.
        AddHandler _reminderScheduler.ReminderDue, _
                   AddressOf OnReminderReceived

        ' Start notifying
        _reminderScheduler.Start()

    End Sub

    ''' <summary>
    ''' The scheduler's event is not assumed to arrive on the form's thread. BeginInvoke queues
    ''' ShowReminder there and returns at once, so the scheduler does not wait for the popup or the
    ''' service calls.
    ''' </summary>
    Public Sub OnReminderReceived(ByVal e As Reminder)

        ' Call the actual functionality back on the UI thread
        ' IMPORTANT:  This ensures that the window approaches
        '             the foreground in the correct context
        Me.BeginInvoke(New ReminderScheduler.ReminderDueHandler(AddressOf ShowReminder), New Object() {e})

    End Sub

    ''' <summary>
    ''' Handles one due reminder. When ShowPopup is set, the reminder leaves the panel, a sound
    ''' plays and a ReminderForm opens. In both cases Remind is cleared and saved, and a non-blank
    ''' Command is started as a process. If the process cannot start, the error goes to the current
    ''' user as a Message2 through the service, not as a dialog. The panel is refreshed at the end.
    ''' </summary>
    Private Sub ShowReminder(ByVal e As Reminder)

        Dim frmReminder As ReminderForm

        ' Bring the notification window to the front
        If e.ShowPopup Then

            ' Take the reminder out of the view
            ReminderViewPanel.RemoveReminder(e)

            Dialogs.PlaySound(AppSettings.ReminderSound, False)

            frmReminder = New ReminderForm(e)

            ' Hook up the event handlers
            AddHandler frmReminder.ReminderSaved, AddressOf HandleReminderEdited

            ' Show the form
            frmReminder.Show()
            ' Called after Show, so the form is already on screen when it is raised above other
            ' windows.
            frmReminder.BringToFront()

        End If

        ' Mark the reminder as reminded
        e.Remind = False

        ' Persist the change
        AppState.EmployeeService.SaveObject(e)

        ' Run the reminder's command if required
        If e.Command.Trim().Length > 0 Then

            ' Only reached for a command with visible characters. Trim above needs Command to be
            ' at least an empty string, never Nothing.
            Try
                ' Arguments are handed to the started program as one string.
                Process.Start(e.Command, e.Arguments)

            Catch ex As Exception

                ' A command that fails to start becomes a message from the current user to the
                ' current user, sent through the same service as other messages.
                Dim replyMessage As New Message2
                ' The RichTextBox is never added to the form. It is used only to build formatted
                ' text, and its Rtf becomes the message body.
                Dim txbMessage As New RichTextBox

                ' Address the message to the current user
                replyMessage.Recipients.Add(AppState.CurrentEmployee.EmployeeID)
                replyMessage.SenderID = AppState.CurrentEmployee.EmployeeID
                replyMessage.SenderName = TextDecoder.DecodeText("", 1005026247)
                replyMessage.Subject = TextDecoder.DecodeText("", 1130583284) & e.Subject

                ' Font and color are set before any text is appended, so every appended line
                ' carries the form's font and the label color.
                txbMessage.Font = Me.Font
                txbMessage.ForeColor = AppSettings.LabelColor

                ' The lines embed the command, the arguments and the exception text, in that
                ' order, each between fixed pieces of text.
                txbMessage.AppendText(TextDecoder.DecodeText("", 1852979692) & e.Command & TextDecoder.DecodeText("", 1151511473))
                txbMessage.AppendText(TextDecoder.DecodeText("", 82309514) & e.Arguments & TextDecoder.DecodeText("", 45560863))
                txbMessage.AppendText(TextDecoder.DecodeText("", 903354885) & ex.Message & TextDecoder.DecodeText("", 307418260))

                ' Add the text
                replyMessage.Body = txbMessage.Rtf

                ' Commit the change
                AppState.EmployeeService.SendMessage(replyMessage)

                txbMessage = Nothing
                replyMessage = Nothing

            End Try

        End If

        ' Refreshes the panel after Remind changed, whether or not the reminder was removed from
        ' the view above.
        ReminderViewPanel.RefreshAll()

    End Sub

    ''' <summary>
    ''' Receives a saved reminder, adds it to the scheduler's collection and shows it in the panel
    ''' with False. AddReminder, EditReminder and each ShowReminder popup attach this handler. After
    ''' EditReminder's dialog closes, the collection it added to is replaced by a reload.
    ''' </summary>
    Private Sub HandleReminderEdited(ByVal e As Reminder)

        ' Add the object to the collection
        _reminderScheduler.Reminders.Add(e)

        ReminderViewPanel.AddReminder(e, False)

    End Sub

    ''' <summary>
    ''' Opens ReminderForm2 modally on a fresh Reminder. The form's ReminderChanged event lands in
    ''' HandleReminderEdited, so the new reminder joins the scheduler's list without a reload.
    ''' </summary>
    Private Sub AddReminder()

        ' Open a new window to add the reminder
        Dim frmNote As New ReminderForm2(New Reminder)

        AddHandler frmNote.ReminderChanged, _
                   AddressOf HandleReminderEdited

        frmNote.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Edits only when exactly one reminder is selected; zero or several show a notice instead.
    ''' After the modal dialog closes, reminders are fetched again and both the scheduler and the
    ''' panel are reloaded. This happens whether or not the user saved.
    ''' </summary>
    Private Sub EditReminder()

        ' Make sure the user has one row selected
        If ReminderViewPanel.Reminders.SelectedItems.Count = 1 Then

            ' Rows of the reminder list are ReminderListItem, which carries the Reminder to edit.
            Dim lvr As ReminderListItem = CType(ReminderViewPanel.Reminders.SelectedItems(0), ReminderListItem)

            ' The wait cursor covers only building the form. It is reset before ShowDialog, so the
            ' cursor is normal while the dialog is open.
            Cursor.Current = Cursors.WaitCursor

            Dim frmNote As New ReminderForm2(lvr.Reminder)

            AddHandler frmNote.ReminderSaved, _
                       AddressOf HandleReminderEdited

            Cursor.Current = Cursors.Default

            frmNote.ShowDialog()

            ' Reload the reminders
            _reminderScheduler.Reminders = AppState.EmployeeService.GetReminders()
            ' LoadReminders gets the scheduler's new collection, so the panel and the scheduler
            ' share it again after the reload.
            ReminderViewPanel.LoadReminders(_reminderScheduler.Reminders)

        Else

            MsgBox(TextDecoder.DecodeText("", 1827655705), MsgBoxStyle.Information, TextDecoder.DecodeText("", 348235457))

        End If

    End Sub

    ''' <summary>
    ''' Deletes every selected reminder after one confirmation. The selection is copied into an
    ''' ArrayList first, because removing a row from the panel changes SelectedItems while the loop
    ''' runs. For each reminder, the server copy is deleted first, then its row, then the
    ''' scheduler's entry, so the scheduler no longer holds it.
    ''' </summary>
    Private Sub DeleteReminders()

        ' Make sure the user has an option
        Dim lvr As ReminderListItem

        ' Make sure the user has an active row selected
        If ReminderViewPanel.Reminders.SelectedItems.Count <= 0 Then
            MsgBox("Please select a Reminder from the list", MsgBoxStyle.Information, "Delete Reminder")
            Exit Sub
        End If

        ' Ask the user what they want to do
        If MsgBox("Do you wish to delete the selected reminder?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        ' Iterate delete
        For Each lvr In New ArrayList(ReminderViewPanel.Reminders.SelectedItems)

            AppState.EmployeeService.DeleteObject(lvr.Reminder)

            ' Remove the item
            ReminderViewPanel.RemoveReminder(lvr.Reminder)

            ' Remove the note from the collection
            _reminderScheduler.Reminders.Remove(lvr.Reminder)
        Next

    End Sub

    ''' <summary>
    ''' Panel menu commands go to the same methods that other triggers use.
    ''' </summary>
    Private Sub OnEditReminderMenu() Handles ReminderViewPanel.EditRequested

        EditReminder()

    End Sub

    Private Sub OnDeleteReminderMenu() Handles ReminderViewPanel.DeleteRequested

        DeleteReminders()

    End Sub

    Private Sub OnAddReminderMenu() Handles ReminderViewPanel.NewRequested

        AddReminder()

    End Sub

#End Region

#Region " Event Handlers - Employee Status Changes "

    ''' <summary>
    ''' Saves the status picked in StatusComboBox with the comment and due-back text. If the status
    ''' has RequiresDueBack and the due-back text is blank or only spaces, a notice is shown and
    ''' nothing is saved. EnsureConnection runs before ChangeStatus.
    ''' </summary>
    Private Sub SaveStatusChange() Handles UpdateStatusButton.Click

        ' SelectedItem is Nothing when the box has no selection. The CType passes Nothing through,
        ' and the check below exits.
        Dim oStatus As EmployeeStatus = CType(StatusComboBox.SelectedItem, EmployeeStatus)

        ' Nothing selected
        If oStatus Is Nothing Then Exit Sub

        ' Some states need a due back time
        If oStatus.RequiresDueBack And DueBackComboBox.Text.Trim().Length = 0 Then

            MsgBox(TextDecoder.DecodeText("", 1357916935))

        Else

            AppState.EnsureConnection()

            ' Commit the change
            AppState.EmployeeService.ChangeStatus(oStatus, CommentTextBox.Text, DueBackComboBox.Text)
            ' The local copy changes only after ChangeStatus returns, so a call that throws leaves
            ' CurrentEmployee on its old status.
            AppState.CurrentEmployee.EmployeeStatus = oStatus

        End If

    End Sub

    ''' <summary>
    ''' Client raises this outside the form's own calls. The object array must list the arguments in
    ''' the order UpdateDepartmentItems takes them: the department first, then the deleted flag.
    ''' </summary>
    Private Sub QueueDepartmentUpdate(ByVal e As Department, ByVal blnDeleted As Boolean) Handles Client.DepartmentChangedEvent

        ' Call us back on the UI thread so we are safe
        Me.BeginInvoke(New ChatClient.DepartmentChangedHandler(AddressOf UpdateDepartmentItems), _
        New Object() {e, blnDeleted})

    End Sub

    ''' <summary>
    ''' Same hand-off as QueueDepartmentUpdate, with the status first and the deleted flag second,
    ''' matching UpdateStatusItems.
    ''' </summary>
    Private Sub QueueStatusUpdate(ByVal e As EmployeeStatus, ByVal blnDeleted As Boolean) Handles Client.EmployeeStatusChangedEvent

        ' Call us back on the UI thread so we are safe
        Me.BeginInvoke(New ChatClient.EmployeeStatusChangedHandler(AddressOf UpdateStatusItems), _
        New Object() {e, blnDeleted})

    End Sub

#End Region

#Region "Helpers - Employee Status - Listview"

    ''' <summary>
    ''' Applies a department change from the server. When the department is not deleted, each board
    ''' row with that DepartmentID gets the new object and redraws, and the box adds or updates the
    ''' department. When it is deleted, it is only taken out of the box, and board rows keep the
    ''' department object they had.
    ''' </summary>
    Private Sub UpdateDepartmentItems(ByVal e As Department, ByVal blnDeleted As Boolean)

        ' Determine if it's a remove from list
        If blnDeleted = False Then

            For Each oItem As EmployeeListItem In EmployeeList.Items

                ' Update the items of the same department
                If oItem.Staff.Department.DepartmentID = e.DepartmentID Then

                    oItem.Staff.Department = e
                    oItem.Redraw()

                End If

            Next

            ' Perform the insertion as appropriate
            StaffHelpers.AddOrUpdateItem(DepartmentComboBox, e)

        Else

            StaffHelpers.RemoveItemFromList(DepartmentComboBox, e)

        End If

    End Sub

    ''' <summary>
    ''' Same rule as UpdateDepartmentItems, matching board rows by EmployeeStatusID and updating
    ''' StatusComboBox.
    ''' </summary>
    Private Sub UpdateStatusItems(ByVal e As EmployeeStatus, ByVal blnDeleted As Boolean)

        ' Determine if it's a remove from list
        If blnDeleted = False Then

            For Each oItem As EmployeeListItem In EmployeeList.Items

                ' Update the items with the same status
                If oItem.Staff.EmployeeStatus.EmployeeStatusID = e.EmployeeStatusID Then

                    oItem.Staff.EmployeeStatus = e
                    oItem.Redraw()

                End If

            Next

            ' Perform the insertion as appropriate
            StaffHelpers.AddOrUpdateItem(StatusComboBox, e)

        Else

            StaffHelpers.RemoveItemFromList(StatusComboBox, e)

        End If

    End Sub

    ''' <summary>
    ''' Filter test for the board, given an employee's department ID. It returns True when the box
    ''' has no selection or holds something other than a Department, so every employee shows.
    ''' Otherwise it returns True only for a matching DepartmentID. With department 4 selected, an
    ''' employee in 4 passes and one in 7 does not.
    ''' </summary>
    Public Function IsDepartmentSelected(ByVal e As Integer) As Boolean

        ' Determine if there's a valid selection
        If DepartmentComboBox.SelectedItem Is Nothing Then

            Return True

        Else

            ' If the selected item is a department prepare the object for comparison
            If TypeOf DepartmentComboBox.SelectedItem Is Department Then

                ' initialize a valueobject for comparison
                Dim oDepartment As Department = CType(DepartmentComboBox.SelectedItem, Department)

                ' Return the comparison
                Return (oDepartment.DepartmentID = e)

            Else

                Return True

            End If
        End If
    End Function

#End Region

#Region " Event Handlers - EmployeeStatus"

    ''' <summary>
    ''' Opens modally. Nothing here reloads the department box after the dialog closes; the box
    ''' changes in UpdateDepartmentItems.
    ''' </summary>
    Private Sub OpenDepartmentEditor()

        ' Create a new department
        Dim frmNew As New DepartmentForm

        frmNew.ShowDialog(Me)

    End Sub

    Private Sub OnEditEmployeeStatusClick(ByVal sender As Object, ByVal e As EventArgs) Handles EditEmployeeStatusMenu.Click

        Dim frmNew As New EmployeeStatusForm

        frmNew.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Used by the Tools Options menu and by ShowSettingsDialog alike.
    ''' </summary>
    Private Sub ShowOptionsDialog()

        Dim frmNew As New AutoLogonOptionsPage

        frmNew.ShowDialog(Me)

    End Sub

    Private Sub OnRegisterClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpRegisterMenuItem.Click
        Dim frmNew As New RegistrationForm
        frmNew.ShowDialog(Me)
    End Sub

#End Region

#Region " Event Handlers - Menus "

    ''' <summary>
    ''' The refresh command clears the alert list through DeleteAllAlerts, with that method's
    ''' confirmation.
    ''' </summary>
    Private Sub OnRefreshMenuClick()
        DeleteAllAlerts()
    End Sub

    Private Sub OnAlertListDoubleClick() Handles AlertList.DoubleClick
        ShowSelectedAlert()
    End Sub

    ''' <summary>
    ''' Export shows each selected alert's text, the same as the edit alert command.
    ''' </summary>
    Private Sub OnExportMenuClick()
        ShowSelectedAlertDialog()
    End Sub

    ''' <summary>
    ''' Also attached to the department box at load, so changing the filter reloads the board.
    ''' </summary>
    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshMenuItem.Click
        LoadEmployees()
    End Sub

    ''' <summary>
    ''' The administrator check for removal lives in RemoveEmployee.
    ''' </summary>
    Private Sub OnRemoveEmployeeClick(ByVal sender As Object, ByVal e As EventArgs)
        RemoveEmployee()
    End Sub

    Private Sub OnEmailClick(ByVal sender As Object, ByVal e As EventArgs)
        SendEmail()
    End Sub

    Private Sub OnDeleteAlertClick(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteAlertMenuItem.Click
        DeleteSelectedAlerts()
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs)
        CopySelected()
    End Sub

    Private Sub OnEditEmployeeClick(ByVal sender As Object, ByVal e As EventArgs) Handles EditUserMenuItem.Click
        EditEmployee()
    End Sub

    ''' <summary>
    ''' Runs the employee delete, with its confirmation.
    ''' </summary>
    Private Sub OnSaveChangesClick(ByVal sender As Object, ByVal e As EventArgs)
        DeleteSelectedItems()
    End Sub

    ''' <summary>
    ''' Logout is a plain close; the log-off happens in MainForm_Closing.
    ''' </summary>
    Private Sub OnLogoutClick(ByVal sender As Object, ByVal e As EventArgs)
        Logout()
    End Sub

    Private Sub OnOptionsClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolsOptionsMenu.Click
        ShowOptionsDialog()
    End Sub

    Private Sub OnSendMessageClick(ByVal sender As Object, ByVal e As EventArgs)
        ComposeMessage()
    End Sub

    Private Sub OnEditDepartmentsClick(ByVal sender As Object, ByVal e As EventArgs) Handles EditDepartmentsMenu.Click
        OpenDepartmentEditor()
    End Sub

    Private Sub OnEditAlertClick(ByVal sender As Object, ByVal e As EventArgs) Handles EditAlertMenuItem.Click
        ShowSelectedAlertDialog()
    End Sub

    Private Sub OnPhoneMessagesClick(ByVal sender As Object, ByVal e As EventArgs) Handles SendPhoneMessageMenuItem.Click
        ShowAssigneeDialog()
    End Sub

    Private Sub OnSendMessageMenu(ByVal sender As Object, ByVal e As EventArgs)
        ComposeMessage()
    End Sub

    ''' <summary>
    ''' Both chat menu items open the same chat window.
    ''' </summary>
    Private Sub OnChatClick(ByVal sender As Object, ByVal e As EventArgs) Handles ChatMenuItem.Click, ChatMenuItem2.Click
        OpenChat()
    End Sub

    Private Sub OnSendFileClick(ByVal sender As Object, ByVal e As EventArgs) Handles SendFileMenuItem.Click
        SendFile()
    End Sub

    ''' <summary>
    ''' Works on a copy of the selection. Each row's Guid string is parsed back into a Guid for
    ''' Client, so the string must be in Guid format. Rows are not removed here; they leave the list
    ''' in RemoveTransfer.
    ''' </summary>
    Private Sub OnCancelTransferClick(ByVal sender As Object, ByVal e As EventArgs) Handles CancelTransferMenuItem.Click
        For Each oItem As UploadListItem In New ArrayList(TransferList.SelectedItems)
            Client.CancelTransfer(New Guid(oItem.Guid))
        Next
    End Sub

    ''' <summary>
    ''' The time sheet report opens modeless.
    ''' </summary>
    Private Sub OnTimeSheetClick(ByVal sender As Object, ByVal e As EventArgs) Handles TimeSheetMenuItem.Click
        Dim frmReport As New ReportForm
        frmReport.Show()
    End Sub

    ''' <summary>
    ''' Both quota menus show the same department report, bound to the first table of the data set
    ''' the service returns for DepartmentReport.
    ''' </summary>
    Private Sub OnQuotaReportClick(ByVal sender As Object, ByVal e As EventArgs) Handles ReportMessageQuotaMenuItem.Click, ReportPhoneMessageQuotaMenuItem.Click
        Dim quotaReport As New DepartmentReport
        quotaReport.DataSource = AppState.EmployeeService.GetReportDataSet(ReportService.ReportKind.DepartmentReport).Tables(0)
        Dim reportViewer As New ReportViewerForm(quotaReport)
        reportViewer.Show()
    End Sub

    ''' <summary>
    ''' Both items close the form, which runs MainForm_Closing and its log-off.
    ''' </summary>
    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles AddMenuItem.Click, QuitButton.Click
        Close()
    End Sub

#End Region

#Region " Event Handlers - System Tray "

    ''' <summary>
    ''' Hiding the form and showing the tray icon go together. RestoreFromTray undoes both, so
    ''' either the window or the icon is visible.
    ''' </summary>
    Private Sub MinimizeToTray()

        Me.Hide()
        SysTrayIcon.Visible = True

    End Sub

    Private Sub RestoreFromTray()

        Me.Visible = True
        SysTrayIcon.Visible = False

    End Sub

    ''' <summary>
    ''' A double click on the icon and the tray's Open menu both restore the window.
    ''' </summary>
    Private Sub OnTrayRestore(ByVal sender As Object, ByVal e As EventArgs) Handles SysTrayIcon.DoubleClick
        RestoreFromTray()
    End Sub

    Private Sub OnMinimizeClick(ByVal sender As Object, ByVal e As EventArgs) Handles FileHideMenu.Click
        MinimizeToTray()
    End Sub

    Private Sub OnRestoreMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles SysTrayOpenMenu.Click
        RestoreFromTray()
    End Sub

#End Region

#Region " Event Handlers - Sorting and Keys "

    ''' <summary>
    ''' Sorts the board by the clicked column. A second click on the same column sorts descending
    ''' and clears the remembered column. Clicking column 2 three times gives ascending, then
    ''' descending, then ascending again. Column 6 is compared as DateTime and every other column as
    ''' text.
    ''' </summary>
    Private Sub OnEmployeeColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles EmployeeList.ColumnClick

        Dim oSorter As New ColumnSorter(e.Column)
        ' The Static local keeps its value between calls of this method only. -1 matches no
        ' column, since column indexes start at 0.
        Static _sortColumnPrimary As Integer = -1

        ' Reverse the order on a second click
        If e.Column = _sortColumnPrimary Then
            oSorter.Descending = True
            _sortColumnPrimary = -1
        Else
            _sortColumnPrimary = e.Column
        End If

        Select Case e.Column
            Case 6
                oSorter.SortMode = ColumnSorter.SortDirection.DateTime
            Case Else
                oSorter.SortMode = ColumnSorter.SortDirection.Text
        End Select

        EmployeeList.ListViewItemSorter = oSorter
        EmployeeList.Sort()

    End Sub

    ''' <summary>
    ''' Same toggle as the board, with its own Static value, but SortMode is never set here.
    ''' </summary>
    Private Sub OnAlertColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles AlertList.ColumnClick

        Dim oSorter As New ColumnSorter(e.Column)
        Static _sortColumnSecondary As Integer = -1

        ' Reverse the order on a second click
        If e.Column = _sortColumnSecondary Then
            oSorter.Descending = True
            _sortColumnSecondary = -1
        Else
            _sortColumnSecondary = e.Column
        End If

        AlertList.ListViewItemSorter = oSorter
        AlertList.Sort()

    End Sub

    ''' <summary>
    ''' Same toggle again, remembered separately for the transfer list.
    ''' </summary>
    Private Sub OnTransferColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles TransferList.ColumnClick

        Dim oSorter As New ColumnSorter(e.Column)
        Static _sortColumnTertiary As Integer = -1

        ' Reverse the order on a second click
        If e.Column = _sortColumnTertiary Then
            oSorter.Descending = True
            _sortColumnTertiary = -1
        Else
            _sortColumnTertiary = e.Column
        End If

        TransferList.ListViewItemSorter = oSorter
        TransferList.Sort()

    End Sub

    ''' <summary>
    ''' On the board, Delete removes employees only for administrators, as RemoveEmployee does. F5
    ''' reloads the board.
    ''' </summary>
    Private Sub OnListKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles EmployeeList.KeyDown

        Select Case e.KeyCode
            Case Keys.Delete
                If AppState.CurrentEmployee.IsAdministrator Then DeleteSelectedItems()
            Case Keys.F5
                LoadEmployees()
        End Select

    End Sub

    ''' <summary>
    ''' Delete passes the selected rows to DeleteAlerts.
    ''' </summary>
    Private Sub OnAlertListKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles AlertList.KeyDown

        If e.KeyCode = Keys.Delete Then DeleteSelectedAlerts()

    End Sub

#End Region

#Region " Start and Close "

    ''' <summary>
    ''' Runs the loaders in a fixed order, each in its own Try. A loader that throws is written to
    ''' the console, and the rest still run. LoadEmployees comes after LoadDepartments, so its
    ''' filter sees a loaded department box. The filter handler is attached last, so filling the box
    ''' does not reload the board during start-up.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Each list is a job of its own: one that fails leaves the others loaded
        For Each oStep As MethodInvoker In New MethodInvoker() {AddressOf InitializeMenus, AddressOf LoadDepartments, AddressOf LoadEmployeeStatuses, AddressOf LoadEmployees, AddressOf MessageViewPanel.RefreshMessages, AddressOf LoadPhoneMessages, AddressOf StartReminderMonitor, AddressOf LoadAlerts}
            Try
                oStep.Invoke()
            Catch ex As Exception
                ' The delegate's method name tells which step failed.
                Console.WriteLine(oStep.Method.Name & ": " & ex.Message)
            End Try
        Next

        ' Picking a department filters the board
        AddHandler DepartmentComboBox.SelectedIndexChanged, AddressOf OnReloadClick

    End Sub

    ''' <summary>
    ''' Logs the user off unless ForceClose set _isClosing. A failed log-off is written to the
    ''' console and does not stop the close. The scheduler is stopped if one was made, and the tray
    ''' icon is hidden.
    ''' </summary>
    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closing the window logs off, unless the server has already let us go
        If Not _isClosing Then
            Try
                AppState.EmployeeService.LogOff(AppState.CurrentEmployee.UserName)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If

        If Not _reminderScheduler Is Nothing Then _reminderScheduler.Stop()
        SysTrayIcon.Visible = False

    End Sub

    Private Sub Logout()
        ' Closing logs off (MainForm_Closing)
        Close()
    End Sub

    ''' <summary>
    ''' _isClosing must be set before Close, because MainForm_Closing reads it during the Close
    ''' call.
    ''' </summary>
    Private Sub ForceClose()
        ' The server has ended this session: close without logging off
        _isClosing = True
        Close()
    End Sub

    ''' <summary>
    ''' Clears the board and refills it from GetEmployees with an empty string, keeping only
    ''' employees that pass IsDepartmentSelected. Logged-on employees are marked afterwards.
    ''' </summary>
    Private Sub LoadEmployees()

        EmployeeList.Items.Clear()

        For Each oEmployee As Employee2 In AppState.EmployeeService.GetEmployees("")
            If IsDepartmentSelected(oEmployee.DepartmentID) Then AddEmployeeItem(oEmployee)
        Next

        MarkLoggedOnEmployees()

    End Sub

    ''' <summary>
    ''' Adds each phone message from the service with the one-argument AddMessage, then sets the tab
    ''' title once.
    ''' </summary>
    Private Sub LoadPhoneMessages()

        For Each oPhoneMessage As PhoneMessage2 In AppState.EmployeeService.GetPhoneMessages()
            ListContainer.AddMessage(oPhoneMessage)
        Next

        UpdatePhoneMessagesTabTitle()

    End Sub

    ''' <summary>
    ''' Makes a new AlertForm with an empty AlertCollection and rebuilds AlertList from
    ''' GetAlerts(False). ShowSelectedAlert adds to this form's collection.
    ''' </summary>
    Private Sub LoadAlerts()

        _alertForm = New AlertForm
        _alertForm.Alerts = New AlertCollection

        AlertList.Items.Clear()
        For Each oAlert As Alert In AppState.EmployeeService.GetAlerts(False)
            AlertList.Items.Add(New AlertListItem(oAlert))
        Next

    End Sub

#End Region

#Region " Callbacks - Board and Chat "

    ''' <summary>
    ''' Each Client callback captures its arguments in a lambda and queues the list work with
    ''' BeginInvoke onto the form's thread. A log-on passes 1 to SetEmployeeImage.
    ''' </summary>
    Private Sub InvokeUserLoggedOn(ByVal aEmployeeID As Integer) Handles Client.UserLoggedOnEvent
        Me.BeginInvoke(New MethodInvoker(Sub() SetEmployeeImage(aEmployeeID, 1)))
    End Sub

    Private Sub InvokeUserLoggedOff(ByVal aEmployeeID As Integer) Handles Client.UserLoggedOffEvent
        Me.BeginInvoke(New MethodInvoker(Sub() HandleUserLoggedOff(aEmployeeID)))
    End Sub

    Private Sub InvokeEmployeeChanged(ByVal aEmployee As Employee2) Handles Client.EmployeeChangedEvent
        Me.BeginInvoke(New MethodInvoker(Sub() UpdateEmployeeItem(aEmployee)))
    End Sub

    ''' <summary>
    ''' Replaces the Staff of each row with the same EmployeeID. A row is added when the employee
    ''' passes the department filter.
    ''' </summary>
    Private Sub UpdateEmployeeItem(ByVal aEmployee As Employee2)

        ' Redraw the employee's row, or add the employee if the board shows the department
        For Each oItem As EmployeeListItem In EmployeeList.Items
            If oItem.Staff.EmployeeID = aEmployee.EmployeeID Then oItem.Staff = aEmployee
        Next
        If IsDepartmentSelected(aEmployee.DepartmentID) Then AddEmployeeItem(aEmployee)

    End Sub

    Private Sub InvokeIncomingChat(ByVal aEmployeeID As Integer, ByVal aUserName As String, ByVal aRespondToList As ArrayList, ByVal aMessage As String) Handles Client.IncomingChat
        Me.BeginInvoke(New MethodInvoker(Sub() ShowIncomingChat(aEmployeeID, aUserName, aRespondToList, aMessage)))
    End Sub

    ''' <summary>
    ''' Looks through AppState.ChatForms for a ChatForm whose checked IDs include the sender. If
    ''' several match, the last one found is used. Otherwise a new form opens, checking everyone the
    ''' sender wrote to except the current employee. The message is then shown in whichever form was
    ''' chosen.
    ''' </summary>
    Private Sub ShowIncomingChat(ByVal aEmployeeID As Integer, ByVal aUserName As String, ByVal aRespondToList As ArrayList, ByVal aMessage As String)

        Dim oChatForm As ChatForm = Nothing

        ' The window already talking with the sender
        For Each oEntry As DictionaryEntry In AppState.ChatForms
            If TypeOf oEntry.Value Is ChatForm AndAlso CType(oEntry.Value, ChatForm).CheckedEmployeeIds.Contains(aEmployeeID) Then oChatForm = oEntry.Value
        Next

        ' Or a new one with everybody the sender wrote to, but me
        If oChatForm Is Nothing Then
            oChatForm = New ChatForm
            ' New ArrayList copies the list, so removing the current employee does not change
            ' aRespondToList itself.
            oChatForm.CheckedEmployeeIds = New ArrayList(aRespondToList)
            oChatForm.CheckedEmployeeIds.Remove(AppState.CurrentEmployee.EmployeeID)
            oChatForm.Show()
        End If

        oChatForm.ShowMessage(aEmployeeID, aUserName, aMessage)

    End Sub

#End Region

#Region " Callbacks - Transfers "

    Private Sub InvokeDataTransferred(ByVal aGUID As String, ByVal aUserName As String, ByVal aFileName As String, ByVal aPercent As String) Handles Client.DataTransferred
        Me.BeginInvoke(New MethodInvoker(Sub() ShowTransfer(aGUID, aUserName, aFileName, aPercent)))
    End Sub

    Private Sub InvokeTransferCompleted(ByVal aGUID As String) Handles Client.TransferCompleted
        Me.BeginInvoke(New MethodInvoker(Sub() RemoveTransfer(aGUID)))
    End Sub

    ''' <summary>
    ''' Finds a row by a linear search on the GUID string. It returns Nothing when no row matches:
    ''' ShowTransfer treats that as a new transfer, and RemoveTransfer as nothing to do.
    ''' </summary>
    Private Function FindTransfer(ByVal aGUID As String) As UploadListItem
        For Each oItem As UploadListItem In TransferList.Items
            If oItem.Guid = aGUID Then Return oItem
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The first progress report for a GUID adds a row; later reports only update Percent.
    ''' </summary>
    Private Sub ShowTransfer(ByVal aGUID As String, ByVal aUserName As String, ByVal aFileName As String, ByVal aPercent As String)
        Dim oItem As UploadListItem = FindTransfer(aGUID)
        If oItem Is Nothing Then
            TransferList.Items.Add(New UploadListItem(aGUID, aUserName, aFileName, aPercent))
        Else
            oItem.Percent = aPercent
        End If
    End Sub

    Private Sub RemoveTransfer(ByVal aGUID As String)
        Dim oItem As UploadListItem = FindTransfer(aGUID)
        If Not oItem Is Nothing Then oItem.Remove()
    End Sub

    ''' <summary>
    ''' Every path that does not open a FileTransferForm ends in CancelTransfer. Both a No answer
    ''' and a cancelled save dialog tell the sender no.
    ''' </summary>
    Private Sub AnswerFileOffer(ByVal aFromUser As String, ByVal aGUID As System.Guid, ByVal aData As FileMetadata, ByVal aSender As ChatClient)

        ' Accept the offered file and pick where it goes, or tell the sender no
        If MsgBox(String.Format("{0} offers you the file {1}. Do you want it?", aFromUser, aData.FileName), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The dialog proposes the offered name, and FileTransferForm receives the path the
            ' user chose.
            SaveFileDialog.FileName = aData.FileName
            If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
                Dim frmTransfer As New FileTransferForm(aGUID, aData, aSender, SaveFileDialog.FileName)
                frmTransfer.Show()
                ' Leaving here skips the CancelTransfer below.
                Exit Sub
            End If
        End If

        aSender.CancelTransfer(aGUID)

    End Sub

    ' A chat window with the board's selected colleagues checked
    Private Sub OpenChat()
        ' The current employee is skipped, so selecting yourself on the board adds no entry.
        Dim oChatForm As New ChatForm
        For Each oItem As EmployeeListItem In EmployeeList.SelectedItems
            If oItem.Staff.EmployeeID <> AppState.CurrentEmployee.EmployeeID Then oChatForm.CheckedEmployeeIds.Add(oItem.Staff.EmployeeID)
        Next
        oChatForm.Show()
    End Sub

    ' Offer a file to the board's selected colleagues; Client serves each one's copy under its own GUID
    Private Sub SendFile()

        ' Nothing happens without a selected colleague and a chosen file.
        If EmployeeList.SelectedItems.Count <= 0 Then Exit Sub
        If SendFileDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' FileInfo supplies the name, full path and length used in the metadata sent to the
        ' service.
        Dim oFile As New IO.FileInfo(SendFileDialog.FileName)
        ' Maps each new GUID to the receiving employee's ID. OfferFile runs for every GUID before
        ' SendFileOffer, so Client holds each entry before the offer goes out.
        Dim oOffers As New Hashtable
        For Each oItem As EmployeeListItem In EmployeeList.SelectedItems
            Dim oGUID As Guid = Guid.NewGuid()
            CType(Client, ClientCallback).OfferFile(oGUID, oFile.FullName, oItem.Staff.FullName)
            oOffers.Add(oGUID, oItem.Staff.EmployeeID)
        Next

        ' If the service call throws, only a message box is shown. The entries already given to
        ' Client are not undone here.
        Try
            AppState.EmployeeService.SendFileOffer(New FileMetadata(oFile.Name, oFile.FullName, oFile.Length), oOffers)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

#End Region

#Region " Actions - Board "

    ' The employee of the board's first selected row, or Nothing
    Private Function SelectedEmployee() As Employee2
        If EmployeeList.SelectedItems.Count > 0 Then Return CType(EmployeeList.SelectedItems(0), EmployeeListItem).Staff
        Return Nothing
    End Function

    ''' <summary>
    ''' Edits only the first selected row; no selection does nothing.
    ''' </summary>
    Private Sub EditEmployee()

        Dim oEmployee As Employee2 = SelectedEmployee()
        If oEmployee Is Nothing Then Exit Sub

        Dim frmEmployee As New EmployeeForm(oEmployee)
        frmEmployee.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' A new employee goes through the same form, starting from a fresh Employee2.
    ''' </summary>
    Private Sub OnNewUserClick(ByVal sender As Object, ByVal e As EventArgs) Handles NewUserMenuItem.Click
        Dim frmEmployee As New EmployeeForm(New Employee2)
        frmEmployee.ShowDialog(Me)
    End Sub

    Private Sub RemoveEmployee()
        If AppState.CurrentEmployee.IsAdministrator Then DeleteSelectedItems()
    End Sub

    ''' <summary>
    ''' Confirms once, then deletes each selected employee separately, working on a copy because
    ''' removing rows changes the selection. A delete that throws shows its error, titled with the
    ''' row's text, and the loop goes on with the next employee.
    ''' </summary>
    Private Sub DeleteSelectedItems()

        If EmployeeList.SelectedItems.Count <= 0 Then Exit Sub
        If MsgBox("Do you wish to delete the selected employees?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        ' The server refuses an employee who is logged on
        For Each oItem As EmployeeListItem In New ArrayList(EmployeeList.SelectedItems)
            Try
                If AppState.EmployeeService.DeleteObject(oItem.Staff) Then oItem.Remove()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, oItem.Text)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Collects the non-empty addresses of the selected employees and opens one mailto link, with
    ''' two addresses joined as first;second. Nothing opens when no address is found.
    ''' </summary>
    Private Sub SendEmail()

        ' A new mail to the selected employees
        Dim aAddresses As New ArrayList
        For Each oItem As EmployeeListItem In EmployeeList.SelectedItems
            If Not String.IsNullOrEmpty(oItem.Staff.EMailAddress) Then aAddresses.Add(oItem.Staff.EMailAddress)
        Next
        If aAddresses.Count > 0 Then Process.Start("mailto:" & String.Join(";", CType(aAddresses.ToArray(GetType(String)), String())))

    End Sub

    ''' <summary>
    ''' Each row ends with a tab after its last column, then a line break. With no selection the
    ''' builder stays empty, and Clipboard.SetText, which does not accept empty text, is skipped.
    ''' </summary>
    Private Sub CopySelected()

        ' The selected rows as text, one line each, columns split by tabs
        Dim sbText As New System.Text.StringBuilder
        For Each oItem As ListViewItem In EmployeeList.SelectedItems
            For Each oSubItem As ListViewItem.ListViewSubItem In oItem.SubItems
                sbText.Append(oSubItem.Text).Append(vbTab)
            Next
            sbText.AppendLine()
        Next
        If sbText.Length > 0 Then Clipboard.SetText(sbText.ToString())

    End Sub

    ''' <summary>
    ''' Also raised by the message panel. When a board row is selected, the compose form preselects
    ''' that employee and focuses the body.
    ''' </summary>
    Private Sub ComposeMessage() Handles MessageViewPanel.NewMessageRequested

        Dim frmCompose As New ComposeMessageForm
        Dim oEmployee As Employee2 = SelectedEmployee()

        If Not oEmployee Is Nothing Then
            frmCompose.SelectEmployee(oEmployee.EmployeeID)
            frmCompose.FocusBodyOnLoad = True
        End If

        frmCompose.Show()

    End Sub

    ' A reply goes to the sender of the selected message
    Private Sub ReplyToMessage() Handles MessageViewPanel.ReplyRequested

        ' No selected message means no reply.
        Dim oItem As MessageListItem = MessageViewPanel.GetSelectedMessage()
        If oItem Is Nothing Then Exit Sub

        Dim frmCompose As New ComposeMessageForm
        frmCompose.SelectEmployee(oItem.Message.SenderID)
        frmCompose.FocusBodyOnLoad = True
        frmCompose.Show()

    End Sub

    ''' <summary>
    ''' Works on a copy of the selection and removes each row only when the service returns True,
    ''' then recounts unread messages for the tab title.
    ''' </summary>
    Private Sub DeleteMessages() Handles MessageViewPanel.DeleteRequested

        For Each oItem As MessageListItem In New ArrayList(MessageViewPanel.GetSelectedItems())
            If AppState.EmployeeService.DeleteObject(oItem.Message) Then oItem.Remove()
        Next
        UpdateMessagesTabTitle()

    End Sub

    ''' <summary>
    ''' iEmployeeID stays 0 when no board row is selected. PhoneMessageForm gets Nothing for the
    ''' message and that ID.
    ''' </summary>
    Private Sub ShowAssigneeDialog()

        Dim iEmployeeID As Integer
        Dim oEmployee As Employee2 = SelectedEmployee()
        If Not oEmployee Is Nothing Then iEmployeeID = oEmployee.EmployeeID

        Dim frmPhoneMessage As New PhoneMessageForm(Nothing, iEmployeeID)
        frmPhoneMessage.Show()

    End Sub

    Private Sub OpenPhoneMessage(ByVal PhoneMessage As PhoneMessage2)

        Dim frmPhoneMessage As New PhoneMessageForm(PhoneMessage)
        frmPhoneMessage.Show()

    End Sub

    Private Sub ShowSettingsDialog(ByVal sender As Object, ByVal e As EventArgs)
        ' The server's settings live on the same options page
        ShowOptionsDialog()
    End Sub

#End Region

#Region " Actions - Alerts "

    ''' <summary>
    ''' Adds each selected alert to the collection of the AlertForm made by LoadAlerts, then shows
    ''' that form. No selection does nothing.
    ''' </summary>
    Private Sub ShowSelectedAlert()

        If AlertList.SelectedItems.Count = 0 Then Exit Sub

        For Each oItem As AlertListItem In AlertList.SelectedItems
            _alertForm.Alerts.Add(oItem.Alert)
        Next
        _alertForm.Show()

    End Sub

    ''' <summary>
    ''' Shows one message box per selected alert, titled with the row's text.
    ''' </summary>
    Private Sub ShowSelectedAlertDialog()
        For Each oItem As AlertListItem In AlertList.SelectedItems
            MsgBox(oItem.Alert.AlertText, MsgBoxStyle.Information, oItem.Text)
        Next
    End Sub

    Private Sub DeleteSelectedAlerts()
        DeleteAlerts(AlertList.SelectedItems)
    End Sub

    ''' <summary>
    ''' Asks once before deleting every alert in the list; an empty list skips the question.
    ''' </summary>
    Private Sub DeleteAllAlerts()

        If AlertList.Items.Count = 0 Then Exit Sub
        If MsgBox("Do you wish to delete all your alerts?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        DeleteAlerts(AlertList.Items)

    End Sub

    ''' <summary>
    ''' Takes any collection of AlertListItem and copies it first, because removing rows changes
    ''' Items or SelectedItems while the loop runs. A row is removed only when the service's delete
    ''' returns True.
    ''' </summary>
    Private Sub DeleteAlerts(ByVal Items As ICollection)
        For Each oItem As AlertListItem In New ArrayList(Items)
            If AppState.EmployeeService.DeleteObject(oItem.Alert) Then oItem.Remove()
        Next
    End Sub

#End Region

End Class

Imports RemotingObjects

Partial Public Class MainForm
    Inherits TitleBarForm

#Region " Event Handlers - Phone Messages List "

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

                If AppState.EmployeeService.DeleteObject(oItem.PhoneMessage) Then oItem.Remove()

            Next

        End If

    End Sub

    Private Sub OnMessageChanged(ByVal PhoneMessage As PhoneMessage2)

        ' Add the message to the list
        Me.ListContainer.AddMessage(PhoneMessage, True)

    End Sub

    Private Sub OnReminderCountChanged(ByVal PhoneMessage As PhoneMessage2, ByVal RowIndex As Integer)

        ' Set the caption
        Call UpdateReminderTabTitle()

    End Sub

    Private Sub OnReminderListChanged(ByVal PhoneMessage As PhoneMessage2)

        ' Set the caption
        Call UpdateReminderTabTitle()

    End Sub

    Private Sub OnReminderSelected(ByVal PhoneMessage As PhoneMessage2)

        OpenEmployeeDialog(PhoneMessage)

    End Sub

    Private Sub OnDeleteMessagesMenu()

        ConfirmAndDeleteMessages()

    End Sub

    Private Sub OnPhoneMessagesMenu()

        ShowAssigneeDialog()

    End Sub

    Private Sub OnPhoneMessageCountClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim oMessages As New PhoneMessageCollection
        oMessages = AppState.EmployeeService.GetPhoneMessages()
        MsgBox(oMessages.Count)

    End Sub

#End Region

#Region " Event Handlers - Messages "

    Private Sub OnEmployeeChanged(ByVal Message As Message2)

        ' Add the message to the view
        MessageViewPanel.AddMessage(Message, True)

    End Sub

    Private Sub OnEmployeeCountChanged(ByVal Message As Message2, ByVal RowIndex As Integer)

        ' Set the caption
        Call UpdateEmployeeTabTitle()

    End Sub

    Private Sub OnEmployeeListChanged(ByVal Message As Message2)

        ' Set the caption
        Call UpdateEmployeeTabTitle()

    End Sub

#End Region

#Region "Helpers - Phone Messages"

    Private Sub UpdateEmployeeTabTitle()

        Dim iCount As Integer = MessageViewPanel.CountUnread()

        MessageTab.Text = "Phone Messsages"

        If iCount > 0 Then
            MessageTab.Text &= String.Format(" ({0})", iCount)
        End If

    End Sub

    Private Sub UpdateReminderTabTitle()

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

    Private Sub StartReminderMonitor()

        ' Get the reminders collection
        If _clientState Is Nothing Then
            _clientState = New ReminderScheduler(AppState.EmployeeService.GetReminders())
        Else
            ' Re-initialize the reminders collection
            _clientState.Reminders = AppState.EmployeeService.GetReminders()
        End If

        ' Show the reminders in the view
        ReminderViewPanel.LoadReminders(_clientState.Reminders)

        ' Hook up to the instance event
        AddHandler _clientState.ReminderDue, _
                   AddressOf OnReminderReceived

        ' Start notifying
        _clientState.Start()

    End Sub

    Public Sub OnReminderReceived(ByVal e As Reminder)

        ' Call the actual functionality back on the UI thread
        ' IMPORTANT:  This ensures that the window approaches
        '             the foreground in the correct context
        Me.BeginInvoke(New ReminderInvoker(AddressOf ShowReminder), New Object() {e})

    End Sub

    Private Sub ShowReminder(ByVal e As Reminder)

        Dim reminderReminder As Reminder = e
        Dim frmReminder As ReminderForm

        ' Bring the notification window to the front
        If reminderReminder.ShowPopup Then

            ' Take the reminder out of the view
            ReminderViewPanel.RemoveReminder(e)

            Dialogs.Notify(AppSettings.SortOrder, False)

            frmReminder = New ReminderForm(e)

            ' Hook up the event handlers
            AddHandler frmReminder.ReminderSaved, AddressOf HandleReminderEdited

            ' Show the form
            frmReminder.Show()
            frmReminder.BringToFront()

        End If

        ' Mark the reminder as reminded
        e.Remind = False

        ' Persist the change
        AppState.EmployeeService.SaveObject(e)

        ' Run the reminder's command if required
        If e.Command.Trim().Length > 0 Then

            Try
                Process.Start(e.Command, e.Arguments)

            Catch ex As Exception

                Dim replyMessage As New Message2
                Dim txbMessage As New RichTextBox

                ' Address the message to the current user
                replyMessage.Recipients.Add(AppState.CurrentEmployee.EmployeeID)
                replyMessage.SenderID = AppState.CurrentEmployee.EmployeeID
                replyMessage.SenderName = TextDecoder.DecodeText("", 1005026247)
                replyMessage.Subject = TextDecoder.DecodeText("", 1130583284) & e.Subject

                txbMessage.Font = Me.Font
                txbMessage.ForeColor = AppSettings.LabelColor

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

        ReminderViewPanel.RefreshAll()

    End Sub

    Private Sub HandleReminderEdited(ByVal e As Reminder)

        ' Add the object to the collection
        _clientState.Reminders.Add(e)

        ReminderViewPanel.AddReminder(e, False)

    End Sub

    Private Sub AddReminder()

        ' Open a new window to add the reminder
        Dim frmNote As New ReminderForm2(New Reminder)

        AddHandler frmNote.ReminderChanged, _
                   AddressOf HandleReminderEdited

        frmNote.ShowDialog(Me)

    End Sub

    Private Sub EditReminder()

        ' Make sure the user has one row selected
        If ReminderViewPanel.Reminders.SelectedItems.Count = 1 Then

            Dim lvr As ReminderListItem = CType(ReminderViewPanel.Reminders.SelectedItems(0), ReminderListItem)

            Cursor.Current = Cursors.WaitCursor

            Dim frmNote As New ReminderForm2(lvr.Reminder)

            AddHandler frmNote.ReminderSaved, _
                       AddressOf HandleReminderEdited

            Cursor.Current = Cursors.Default

            frmNote.ShowDialog()

            ' Reload the reminders
            _clientState.Reminders = AppState.EmployeeService.GetReminders()
            ReminderViewPanel.LoadReminders(_clientState.Reminders)

        Else

            MsgBox(TextDecoder.DecodeText("", 1827655705), MsgBoxStyle.Information, TextDecoder.DecodeText("", 348235457))

        End If

    End Sub

    Private Sub DeleteReminders()

        ' Get the collection
        Dim refCollection As ListView = ReminderViewPanel.Reminders

        ' Make sure the user has an option
        Dim lvr As ReminderListItem

        ' Make sure the user has an active row selected
        If refCollection.SelectedItems.Count <= 0 Then
            MsgBox("Please select a Reminder from the list", MsgBoxStyle.Information, "Delete Reminder")
            Exit Sub
        End If

        ' Ask the user what they want to do
        If MsgBox("Do you wish to delete the selected reminder?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        ' Iterate delete
        For Each lvr In ReminderViewPanel.Reminders.SelectedItems

            AppState.EmployeeService.DeleteObject(lvr.Reminder)

            ' Remove the item
            ReminderViewPanel.RemoveReminder(lvr.Reminder)

            ' Remove the note from the collection
            _clientState.Reminders.Remove(lvr.Reminder)
        Next

    End Sub

    Private Sub OnEditReminderMenu()

        EditReminder()

    End Sub

    Private Sub OnDeleteReminderMenu()

        DeleteReminders()

    End Sub

    Private Sub OnAddReminderMenu()

        AddReminder()

    End Sub

#End Region

#Region " Event Handlers - Employee Status Changes "

    Private Sub SaveStatusChange()

        Dim oStatus As EmployeeStatus = CType(StatusComboBox.SelectedItem, EmployeeStatus)

        ' Nothing selected
        If oStatus Is Nothing Then Exit Sub

        ' Some states need a due back time
        If oStatus.RequiresDueBack And DueBackComboBox.Text.Trim().Length = 0 Then

            MsgBox(TextDecoder.DecodeText("", 1357916935))

        Else

            AppState.RefreshSession()

            ' Commit the change
            AppState.EmployeeService.ChangeStatus(oStatus, CommentTextBox.Text, DueBackComboBox.Text)
            AppState.CurrentEmployee.EmployeeStatus = oStatus

        End If

    End Sub

    Private Sub QueueEmployeeUpdate(ByVal e As Department, ByVal blnDeleted As Boolean)

        ' Call us back on the UI thread so we are safe
        Me.BeginInvoke(New EmployeeInvoker(AddressOf UpdateEmployeeItems), _
        New Object() {e, blnDeleted})

    End Sub

    Private Sub QueueStatusUpdate(ByVal e As EmployeeStatus, ByVal blnDeleted As Boolean)

        ' Call us back on the UI thread so we are safe
        Me.BeginInvoke(New StatusInvoker(AddressOf UpdateStatusItems), _
        New Object() {e, blnDeleted})

    End Sub

#End Region

#Region "Helpers - Employee Status - Listview"

    Private Sub UpdateEmployeeItems(ByVal e As Department, ByVal blnDeleted As Boolean)

        ' Determine if it's a remove from list
        If blnDeleted = False Then

            For Each oItem As EmployeeListItem In PhoneMessageList.Items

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

    Private Sub UpdateStatusItems(ByVal e As EmployeeStatus, ByVal blnDeleted As Boolean)

        ' Determine if it's a remove from list
        If blnDeleted = False Then

            For Each oItem As EmployeeListItem In PhoneMessageList.Items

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

    Private Sub OpenEmployeeEditor()

        ' Create a new department
        Dim frmNew As New DepartmentForm

        frmNew.ShowDialog(Me)

    End Sub

    Private Sub OpenOptionsDialog(ByVal sender As Object, ByVal e As EventArgs)

        Dim frmNew As New EmployeeStatusForm

        frmNew.ShowDialog(Me)

    End Sub

    Private Sub ShowAboutDialog()

        Dim frmNew As New AutoLogonOptionsPage

        frmNew.ShowDialog(Me)

    End Sub

#End Region

#Region " Event Handlers - Menus "

    Private Sub OnRefreshMenuClick()
        DeleteAllAlerts()
    End Sub

    Private Sub OnPrintMenuClick()
        ShowSelectedAlert()
    End Sub

    Private Sub OnExportMenuClick()
        ShowSelectedAlertDialog()
    End Sub

    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As EventArgs)
        LoadEmployees()
    End Sub

    Private Sub OnRemoveEmployeeClick(ByVal sender As Object, ByVal e As EventArgs)
        RemoveEmployee()
    End Sub

    Private Sub OnEmailClick(ByVal sender As Object, ByVal e As EventArgs)
        SendEmail()
    End Sub

    Private Sub OnUnlinkClick(ByVal sender As Object, ByVal e As EventArgs)
        UnlinkSelected()
    End Sub

    Private Sub OnCopyClick(ByVal sender As Object, ByVal e As EventArgs)
        CopySelected()
    End Sub

    Private Sub OnEditEmployeeClick(ByVal sender As Object, ByVal e As EventArgs)
        EditEmployee()
    End Sub

    Private Sub OnSaveChangesClick(ByVal sender As Object, ByVal e As EventArgs)
        DeleteSelectedItems()
    End Sub

    Private Sub OnLogoutClick(ByVal sender As Object, ByVal e As EventArgs)
        Logout()
    End Sub

    Private Sub OnOptionsClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowOptions()
    End Sub

    Private Sub OnSendMessageClick(ByVal sender As Object, ByVal e As EventArgs)
        ComposeMessage()
    End Sub

    Private Sub OnNewEmployeeClick(ByVal sender As Object, ByVal e As EventArgs)
        OpenEmployeeEditor()
    End Sub

    Private Sub OnDeleteEmployeeClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowSelectedAlertDialog()
    End Sub

    Private Sub OnPhoneMessagesClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowAssigneeDialog()
    End Sub

    Private Sub OnSendMessageMenu(ByVal sender As Object, ByVal e As EventArgs)
        ComposeMessage()
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

#End Region

#Region " Event Handlers - System Tray "

    Private Sub MinimizeToTray()

        Me.Hide()
        SysTrayIcon.Visible = True

    End Sub

    Private Sub RestoreFromTray()

        Me.Visible = True
        SysTrayIcon.Visible = False

    End Sub

    Private Sub OnTrayRestore(ByVal sender As Object, ByVal e As EventArgs)
        RestoreFromTray()
    End Sub

    Private Sub OnMinimizeClick(ByVal sender As Object, ByVal e As EventArgs)
        MinimizeToTray()
    End Sub

    Private Sub OnRestoreMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        RestoreFromTray()
    End Sub

#End Region

#Region " Event Handlers - Sorting and Keys "

    Private Sub OnEmployeeColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

        Dim oSorter As New ColumnSorter(e.Column)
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

        PhoneMessageList.ListViewItemSorter = oSorter
        PhoneMessageList.Sort()

    End Sub

    Private Sub OnStatusColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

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

    Private Sub OnDepartmentColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles UserListView.ColumnClick

        Dim oSorter As New ColumnSorter(e.Column)
        Static _sortColumnTertiary As Integer = -1

        ' Reverse the order on a second click
        If e.Column = _sortColumnTertiary Then
            oSorter.Descending = True
            _sortColumnTertiary = -1
        Else
            _sortColumnTertiary = e.Column
        End If

        UserListView.ListViewItemSorter = oSorter
        UserListView.Sort()

    End Sub

    Private Sub OnListKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Select Case e.KeyCode
            Case Keys.Delete
                If AppState.CurrentEmployee.IsAdministrator Then DeleteSelectedItems()
            Case Keys.F5
                LoadEmployees()
        End Select

    End Sub

    Private Sub OnDeleteKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.Delete Then UnlinkSelected()

    End Sub

#End Region

End Class

' Builds the main form's menus and context menus, fills the department and status combo boxes, and
' keeps the employee list's presence icons up to date. Icon index 1 marks an employee whose ID the
' service reports as logged on, and 0 marks everyone else. Log-off handling updates the icon,
' refreshes every open ChatForm and relays the log-off to the other connected clients. Events from
' Client are passed through BeginInvoke so their handlers run on the form's UI thread, and they
' share AppState.ChatForms, AppState.ConnectedClients and EmployeeList.Items with the rest of the
' form.
Imports RemotingObjects

Partial Public Class MainForm
	Inherits TitleBarForm


#Region "Declorations"
#End Region


#Region "Shared"
	''' <summary>
	''' Each item's caption comes from TextDecoder.DecodeText and its icon from
	''' ResourceHelper.LoadIcon; the items are then attached to the context menus.
	''' AppState.EmployeeService and AppState.CurrentEmployee must already be set, because both are
	''' queried here.
	''' </summary>
	Private Sub InitializeMenus()
		' Kept local, so after this method the item is reachable only through ContactMenu, and
		' only administrators get it.
		Dim mSettingsMenuItem As IconMenuItem

		ChatMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1652055272), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 78028108)))
		RefreshMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 486663735), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 833468479)))
		SendPhoneMessageMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1340324652), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1297396702)))
		SendFileMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 622099990), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 222408540)))
		' Separator items are created with Nothing as their icon.
		UserSep1MenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1983246076), Nothing)
		NewUserMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 473012943), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 773687917)))
		EditUserMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 2090595410), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 166055635)))
		UserSep2MenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1306413749), Nothing)
		ChatMenuItem2 = New IconMenuItem(TextDecoder.DecodeText("", 945655277), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 429458157)))
		CancelTransferMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 681577074), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1898936981)))
		NewAlertMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1229123029), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1770398505)))
		EditAlertMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 332859055), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 624600591)))
		AlertSep1MenuItem = New IconMenuItem(TextDecoder.DecodeText("", 383025632), Nothing)
		DeleteAlertMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1727542876), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 406402300)))
		HelpContentsMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1017247638), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 299232533)))
		HelpSep1MenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1537094177), Nothing)
		HelpRegisterMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1823352188), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1786257823)))
		FileHideMenu = New IconMenuItem(TextDecoder.DecodeText("", 1568292428), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1120441187)))
		FileSeparatorMenu = New IconMenuItem(TextDecoder.DecodeText("", 1594693922), Nothing)
		AddMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1355067867), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 2029980089)))
		EditDepartmentsMenu = New IconMenuItem(TextDecoder.DecodeText("", 924046374), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 410085284)))
		EditEmployeeStatusMenu = New IconMenuItem(TextDecoder.DecodeText("", 630073888), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 40432038)))
		ToolsOptionsMenu = New IconMenuItem(TextDecoder.DecodeText("", 1635295401), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 109079769)))
		ReportMessageQuotaMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 1800414690), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 71470181)))
		ReportPhoneMessageQuotaMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 540149080), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1241969988)))
		TimeSheetMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 425097065), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 755926487)))
		mSettingsMenuItem = New IconMenuItem(TextDecoder.DecodeText("", 2141395182), ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 1914891221)))
		AddHandler mSettingsMenuItem.Click, AddressOf ShowSettingsDialog
		' Chat and file-transfer availability comes from the service, and the second chat item
		' takes the first one's state.
		ChatMenuItem.Enabled = AppState.EmployeeService.IsChatEnabled()
		ChatMenuItem2.Enabled = ChatMenuItem.Enabled
		SendFileMenuItem.Enabled = AppState.EmployeeService.IsTransfersEnabled()

		' The Users and Files context menus are cleared before they are filled, so their item
		' lists are replaced rather than added to.
		UsersContextMenu.MenuItems.Clear()
		UsersContextMenu.MenuItems.AddRange(New MenuItem() {ChatMenuItem, RefreshMenuItem, SendPhoneMessageMenuItem, SendFileMenuItem, UserSep1MenuItem, NewUserMenuItem, EditUserMenuItem, UserSep2MenuItem, ChatMenuItem2})
		AlertsContextMenu.MenuItems.AddRange(New MenuItem() {NewAlertMenuItem, EditAlertMenuItem, AlertSep1MenuItem, DeleteAlertMenuItem})
		FilesContextMenu.MenuItems.Clear()
		FilesContextMenu.MenuItems.Add(CancelTransferMenuItem)

		' These menus are created here with a caption only and are not attached to any menu in
		' this method.
		FileMenu = New MenuItem(TextDecoder.DecodeText("", 645991182))
		EditMenu = New MenuItem(TextDecoder.DecodeText("", 1033090260))
		FileMenuItem = New MenuItem(TextDecoder.DecodeText("", 1219997060))
		ReportsMenuItem = New MenuItem(TextDecoder.DecodeText("", 1653714212))
		HelpMenuItem = New MenuItem(TextDecoder.DecodeText("", 972303700))

		EmployeeMenu.MenuItems.Add(FileHideMenu)
		EmployeeMenu.MenuItems.Add(FileSeparatorMenu)
		EmployeeMenu.MenuItems.Add(AddMenuItem)

		DepartmentMenu.MenuItems.Add(EditDepartmentsMenu)
		DepartmentMenu.MenuItems.Add(EditEmployeeStatusMenu)

		ContactMenu.MenuItems.Add(ToolsOptionsMenu)
		' Administrators get an extra separator-style item followed by the settings item.
		If AppState.CurrentEmployee.IsAdministrator Then
			ContactMenu.MenuItems.Add(New IconMenuItem(TextDecoder.DecodeText("", 145537017), Nothing))
			ContactMenu.MenuItems.Add(mSettingsMenuItem)
		End If

		ReportsContextMenu.MenuItems.Add(ReportMessageQuotaMenuItem)
		ReportsContextMenu.MenuItems.Add(ReportPhoneMessageQuotaMenuItem)
		ReportsContextMenu.MenuItems.Add(TimeSheetMenuItem)

		HelpContextMenu.MenuItems.Add(HelpContentsMenuItem)

		' Reports are enabled for administrators or on a server installation, and the register
		' help entry is added only on a server.
		mnuBtnReports.Enabled = AppState.CurrentEmployee.IsAdministrator Or AppSettings.IsServer
		If AppSettings.IsServer Then
			HelpContextMenu.MenuItems.Add(HelpSep1MenuItem)
			HelpContextMenu.MenuItems.Add(HelpRegisterMenuItem)
		End If

		FileMenuButton.Text = TextDecoder.DecodeText("", 1817263723)
		EditMenuButton.Text = TextDecoder.DecodeText("", 1553665397)
		mnuBtnTools.Text = TextDecoder.DecodeText("", 1195247189)
		ActionsMenuButton.Text = TextDecoder.DecodeText("", 2101159763)
		mnuBtnReports.Text = TextDecoder.DecodeText("", 1682735885)
		helpMenuButton.Text = TextDecoder.DecodeText("", 1392244471)
	End Sub

#End Region

#Region "Specific"
	''' <summary>
	''' Adds each Department object to the combo box, then inserts the string "All Departments" at
	''' index 0, so the list mixes one string with Department objects. For example, three
	''' departments give four items: index 0 is the string and indexes 1 to 3 are departments. The
	''' insert always happens, so index 0 exists even when the service returns none.
	''' </summary>
	Private Sub LoadDepartments()
		Dim mDepartments As DepartmentCollection
		Dim mDepartment As Department

		' The filter string is handed to the service unchanged.
		mDepartments = AppState.EmployeeService.GetDepartments("DegreeID=1")

		With DepartmentComboBox.Items
			.Clear()

			For Each mDepartment In mDepartments
				.Add(mDepartment)
			Next

			.Insert(0, "All Departments")
		End With

		DepartmentComboBox.SelectedIndex = 0
	End Sub

	''' <summary>
	''' Fills the status combo box with EmployeeStatus objects. No "all" entry is added, so the
	''' first status becomes the selection.
	''' </summary>
	Private Sub LoadEmployeeStatuses()
		Dim mStatuses As EmployeeStatusList
		Dim mStatus As EmployeeStatus

		mStatuses = AppState.EmployeeService.GetEmployeeStatuses("")

		With StatusComboBox.Items
			.Clear()

			For Each mStatus In mStatuses
				.Add(mStatus)
			Next
		End With

		' Setting SelectedIndex to 0 on an empty ComboBox would throw, so selection is skipped
		' when no statuses came back.
		If StatusComboBox.Items.Count > 0 Then
			StatusComboBox.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' Makes one service call for the logged-on IDs and checks each list item against it. Items
	''' found there get icon 1, and all others are reset to 0, so stale icons are cleared as well.
	''' </summary>
	Private Sub MarkLoggedOnEmployees()
		Dim mLoggedOnEmployeeIDs As ArrayList = AppState.EmployeeService.GetLoggedOnEmployees()
		Dim mMessengerEmployee As EmployeeListItem

		For Each mMessengerEmployee In EmployeeList.Items
			If mLoggedOnEmployeeIDs.Contains(mMessengerEmployee.Staff.EmployeeID) Then
				mMessengerEmployee.ImageIndex = 1
				mMessengerEmployee.StateImageIndex = 1
			Else
				mMessengerEmployee.ImageIndex = 0
				mMessengerEmployee.StateImageIndex = 0
			End If
		Next

	End Sub

	''' <summary>
	''' Updates every item whose EmployeeID matches; the loop does not stop at the first match.
	''' Index 0 plays the logged-off sound, and any other index plays the logged-on sound. The chat
	''' windows are refreshed even when no item matched.
	''' </summary>
	Private Sub SetEmployeeImage(ByVal aEmployeeID As Integer, ByVal aImageIndex As Integer)
		Dim mMessengerEmployee As EmployeeListItem
		For Each mMessengerEmployee In EmployeeList.Items
			If mMessengerEmployee.Staff.EmployeeID = aEmployeeID Then
				mMessengerEmployee.ImageIndex = aImageIndex
				mMessengerEmployee.StateImageIndex = aImageIndex
				If aImageIndex = 0 Then
					Dialogs.PlaySound(AppSettings.UserLoggedOffSound, False)
				Else
					Dialogs.PlaySound(AppSettings.UserLoggedOnSound, False)
				End If
			End If
		Next

		RefreshChatWindows()
	End Sub

	''' <summary>
	''' Fetches the chat-enabled employee collection once and passes that same collection to every
	''' ChatForm. Entries in AppState.ChatForms that are not ChatForms are skipped.
	''' </summary>
	Private Sub RefreshChatWindows()
		Dim mEmployees As EmployeeCollection
		Dim mForm As DictionaryEntry
		Dim mChatForm As ChatForm

		mEmployees = AppState.EmployeeService.GetChatEnabledEmployees(AppState.CurrentEmployee.EmployeeID)

		For Each mForm In AppState.ChatForms
			If TypeOf (mForm.Value) Is ChatForm Then
				mChatForm = mForm.Value
				mChatForm.RefreshUserList(mEmployees)
			End If
		Next
	End Sub

	''' <summary>
	''' Marks the employee as logged off, then tells every other connected client. Clients whose
	''' call throws are logged off only after the enumeration over ConnectedClients has finished.
	''' </summary>
	Private Sub HandleUserLoggedOff(ByVal aEmployeeID As Integer)
		Dim mMessageServers As ChatClient
		Dim mMessageServer As DictionaryEntry
		Dim mBrokenServers As New ArrayList
		Dim mBrokenServerID As Integer

		SetEmployeeImage(aEmployeeID, 0)

		' The lock is held across the remote calls and the log-offs, so other code locking
		' ConnectedClients waits until all of them are done.
		SyncLock AppState.ConnectedClients
			For Each mMessageServer In AppState.ConnectedClients
				' For example, if employee 7 logs off while the current employee is 3, the entries
				' keyed 3 and 7 are skipped and the entry keyed 5 is notified.
				If CInt(mMessageServer.Key) <> aEmployeeID And CInt(mMessageServer.Key) <> AppState.CurrentEmployee.EmployeeID Then
					mMessageServers = mMessageServer.Value
					Try
						mMessageServers.UserLoggedOff(aEmployeeID)
					Catch ex As Exception
						mBrokenServers.Add(mMessageServer.Key)
					End Try
				End If
			Next

			For Each mBrokenServerID In mBrokenServers
				RemotingHelper.LogOffEmployee(mBrokenServerID)
			Next
		End SyncLock

	End Sub

	''' <summary>
	''' The alert is appended to the shared alert form's list before that form is shown. Focus() is
	''' then called on this main form.
	''' </summary>
	Private Sub ShowIncomingAlert(ByVal aAlert As Alert)
		Dialogs.PlaySound(AppSettings.AlertSound, False)
		_alertForm.Alerts.Add(aAlert)
		_alertForm.Show()
		Focus()
	End Sub

	''' <summary>
	''' BeginInvoke queues the handler on the UI thread and returns at once. The Object array must
	''' match the delegate's parameters in number and order.
	''' </summary>
	Private Sub InvokeFileOffer(ByVal aFromUser As String, ByVal aGUID As System.Guid, ByVal aData As FileMetadata, ByVal aSender As ChatClient) Handles Client.FileOffer
		Me.BeginInvoke(New ChatClient.FileOfferHandler(AddressOf AnswerFileOffer), New Object() {aFromUser, aGUID, aData, aSender})
	End Sub

	Private Sub InvokeIncomingAlert(ByVal aAlert As Alert) Handles Client.IncomingAlert
		Me.BeginInvoke(New ChatClient.IncomingAlertHandler(AddressOf ShowIncomingAlert), New Object() {aAlert})
	End Sub

	Private Sub InvokeIncomingMessage(ByVal aMessage As Message2) Handles Client.IncomingMessage
		Me.BeginInvoke(New ChatClient.IncomingMessageHandler(AddressOf ShowIncomingMessage), New Object() {aMessage})
	End Sub

	Private Sub InvokeIncomingPhoneMessage(ByVal aPhoneMessage As PhoneMessage2) Handles Client.IncomingPhoneMessage
		Me.BeginInvoke(New ChatClient.PhoneMessageHandler(AddressOf ShowIncomingPhoneMessage), New Object() {aPhoneMessage})
	End Sub

	''' <summary>
	''' The handler takes no arguments, so no argument array is passed.
	''' </summary>
	Private Sub InvokeSelfTerminate() Handles Client.SelfTerminate
		Me.BeginInvoke(New ChatClient.SelfTerminateHandler(AddressOf ForceClose))
	End Sub

	Private Sub InvokeTypingActivity(ByVal aRecipientID As Integer, ByVal aExpedite As Boolean) Handles Client.TypingActivityEvent
		Me.BeginInvoke(New ChatClient.TypingActivityHandler(AddressOf ShowEmployeeChat), _
		  New Object() {aRecipientID, aExpedite})
	End Sub

	''' <summary>
	''' Every ChatForm whose checked employee IDs include the recipient is shown and given the
	''' typing update, so several windows can react to one event.
	''' </summary>
	Private Sub ShowEmployeeChat(ByVal aRecipientID As Integer, ByVal aExpedite As Boolean)
		Dim mFormEntry As DictionaryEntry
		Dim mForm As ChatForm
		Dim mForward As Boolean

		For Each mFormEntry In AppState.ChatForms
			If TypeOf (mFormEntry.Value) Is ChatForm Then
				mForm = mFormEntry.Value
				If mForm.CheckedEmployeeIds.Contains(aRecipientID) Then
					mForward = True
					mForm.Show()
					mForm.InvokeUpdateTypingStatus(aRecipientID, aExpedite)
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' Scans the list for an existing item with the same EmployeeID. A duplicate is ignored, and
	''' the existing item is left as it is.
	''' </summary>
	Private Sub AddEmployeeItem(ByVal aEmployee As Employee2)
		Dim mItem As EmployeeListItem
		Dim mFound As Boolean

		For Each mItem In EmployeeList.Items
			If mItem.Staff.EmployeeID = aEmployee.EmployeeID Then
				mFound = True
				Exit For
			End If
		Next

		' A new item starts with icon 0 until MarkLoggedOnEmployees or SetEmployeeImage changes
		' it.
		If Not mFound Then
			mItem = New EmployeeListItem(aEmployee)
			EmployeeList.Items.Add(mItem)
			mItem.ImageIndex = 0
			mItem.StateImageIndex = 0
		End If
	End Sub

#End Region

End Class

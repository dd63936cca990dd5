Imports RemotingObjects

Public Class ReminderPanel

	Friend WithEvents NewReminderItem As IconMenuItem
	Friend WithEvents EditReminderItem As IconMenuItem
	Friend WithEvents DeleteReminderItem As IconMenuItem

#Region " Private / Friend "

	Private Const SEND_REMINDER_ID As Integer = 0
	Private Const SEND_REMINDER_DOCUMENT_ID As Integer = 1
	Private Const SEND_REMINDER_DOCUMENT_IMAGE_ID As Integer = 2

#End Region

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		InstantiateColumns()
		CreateMenuItems()
	End Sub

#Region " Events "

	Public Event NewRequested As NewRequestedHandler
	Public Event DeleteRequested As DeleteRequestedHandler
	Public Event EditRequested As EditRequestedHandler

#End Region

	Public Sub AttachMenu(ByVal Menu As Menu)
		With Menu.MenuItems
			.Clear()

			.Add(Me.NewReminderItem)
			.Add(Me.EditReminderItem)
			.Add(Me.SeparatorItem)
			.Add(Me.DeleteReminderItem)

			Me.UpdateMenus()
		End With
	End Sub

	Private Sub ReminderPanel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		With Me.Reminders
			.Height = CInt(GetSetting(Application.ProductName, "RemindersContainer", "Height", Me.Reminders.Height.ToString))

			If Not (Me.Reminders.Height >= 75) Then
				Me.Reminders.Height = 75
			End If
		End With

		Me.Reminders.LoadColumnOrder()
	End Sub

	Private Sub CreateMenuItems()
		Me.NewReminderItem = New IconMenuItem("New Reminder", ResourceHelper.LoadIcon("New"))
		Me.EditReminderItem = New IconMenuItem("Edit...", ResourceHelper.LoadIcon("Properties"))
		Me.SeparatorItem = New IconMenuItem("-", Nothing)
		Me.DeleteReminderItem = New IconMenuItem("Delete...", ResourceHelper.LoadIcon("Delete"))

		AddHandler Me.NewReminderItem.Click, AddressOf Me.NewReminderItem_Click
		AddHandler Me.EditReminderItem.Click, AddressOf Me.EditReminderItem_Click
		AddHandler Me.DeleteReminderItem.Click, AddressOf Me.DeleteReminderItem_Click
	End Sub

	Public Function GetSelectedReminder() As ReminderListItem
		If Me.Reminders.SelectedItems.Count = 1 Then
			Return DirectCast(Me.Reminders.SelectedItems(0), ReminderListItem)
		End If

		Return Nothing
	End Function

	Public Sub LoadReminders(ByVal reminderList As ReminderList)
		Me.Reminders.Items.Clear()

		Dim r As Reminder
		For Each r In reminderList
			Me.AddReminder(r, False)
		Next
	End Sub

	Public Function GetSelectedItems() As ListView.SelectedListViewItemCollection
		Return Me.Reminders.SelectedItems
	End Function

	Public Sub AddReminder(ByVal thisReminder As Reminder, Optional ByVal InsertAtFront As Boolean = False)
		Dim bFound As Boolean
		Dim lviReminder As ReminderListItem

		For Each lviReminder In Me.Reminders.Items

			If lviReminder.Reminder.ReminderID = thisReminder.ReminderID Then
				bFound = True
				Exit For
			End If

		Next

		If bFound Then Exit Sub
		lviReminder = New ReminderListItem(thisReminder)
		If InsertAtFront = False Then
			Me.Reminders.Items.Add(lviReminder)
		Else
			Me.Reminders.Items.Insert(0, lviReminder)
		End If
	End Sub

	Public Sub RemoveReminder(ByVal thisReminder As Reminder)
		Dim lviReminder As ReminderListItem
		For Each lviReminder In Me.Reminders.Items
			If lviReminder.Reminder.ReminderID = thisReminder.ReminderID Then
				If lviReminder.Selected Then
					Me.BodyTextBox.Text = String.Empty
				End If

				lviReminder.Remove()
				Exit For
			End If
		Next
	End Sub

	Private Sub InstantiateColumns()
		With Me.Reminders.Columns
			.Add("From", 150, HorizontalAlignment.Left)
			.Add("Subject", 250, HorizontalAlignment.Left)
			.Add("Important", 100, HorizontalAlignment.Left)
			.Add("Category", 200, HorizontalAlignment.Left)
			.Add("Message", 200, HorizontalAlignment.Left)
			.Add("Read", 100, HorizontalAlignment.Left)
		End With
	End Sub

	Private Sub Reminders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reminders.SelectedIndexChanged
		Dim liReminder As ReminderListItem = Me.GetSelectedReminder

		If Not liReminder Is Nothing Then
			Try
				Me.BodyTextBox.Rtf = liReminder.Reminder.Body
			Catch ex As Exception
				MsgBox(ex.Message)
			End Try
		Else
			Me.BodyTextBox.Text = String.Empty
		End If
	End Sub

	Private Sub Reminders_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reminders.Resize
		If Me.Reminders.Height > Me.Height - 75 Then
			Me.Reminders.Height = Me.Height - 75
		End If
	End Sub

	Private Sub DeleteReminderItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		RaiseEvent DeleteRequested()
	End Sub

	Private Sub EditReminderItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		RaiseEvent EditRequested()
	End Sub

	Private Sub NewReminderItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		RaiseEvent NewRequested()
	End Sub

	Private Sub Reminders_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Reminders.ColumnClick
		Dim lvwcs As New ColumnSorter(e.Column)

		Static lastSortedColumn As Integer = -1

		If e.Column = lastSortedColumn Then
			lvwcs.Descending = True
			lastSortedColumn = -1
		Else
			lastSortedColumn = e.Column
		End If

		If Not e.Column = 0 Then
			lvwcs.DataType = ColumnSorter.SortDirection.[Date]
		Else
			lvwcs.DataType = ColumnSorter.SortDirection.Alpha
		End If

		Me.Reminders.ListViewItemSorter = lvwcs
		Me.Reminders.Sort()
	End Sub

	Private Sub ReminderPanel_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
		Try
			SaveSetting(Application.ProductName, "RemindersContainer", "Height", Me.Reminders.Height.ToString)
			Me.Reminders.SaveColumnOrder()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Reminders_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Reminders.KeyUp
		If e.KeyCode = Keys.Delete Then
			RaiseEvent DeleteRequested()
		End If
	End Sub

	Private Sub Reminders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reminders.DoubleClick
		RaiseEvent EditRequested()
	End Sub

	Private Sub BodyTextBox_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles BodyTextBox.LinkClicked
		Try
			Dim link As Uri = Nothing
			If IsBrowsableLink(e.LinkText, link) Then
				System.Diagnostics.Process.Start(link.AbsoluteUri)
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Shared Function IsBrowsableLink(ByVal linkText As String, ByRef link As Uri) As Boolean
		If Not Uri.TryCreate(linkText, UriKind.Absolute, link) Then
			Return False
		End If

		Return link.Scheme = Uri.UriSchemeHttp OrElse _
			link.Scheme = Uri.UriSchemeHttps OrElse _
			link.Scheme = Uri.UriSchemeMailto
	End Function

	Public Sub RefreshAll()
		Dim lvi As ReminderListItem

		For Each lvi In Me.Reminders.Items
			lvi.FillSubItems()
		Next
	End Sub

	Private Sub UpdateMenus()
		With Me
			.NewReminderItem.Enabled = True
			.EditReminderItem.Enabled = Me.Reminders.SelectedItems.Count = 1
			.DeleteReminderItem.Enabled = Me.Reminders.SelectedItems.Count > 0
		End With
	End Sub

	Private Sub ReminderContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReminderContextMenu.Popup
		With Me.ReminderContextMenu.MenuItems
			.Clear()

			.Add(Me.NewReminderItem)
			.Add(Me.EditReminderItem)
			.Add(Me.SeparatorItem)
			.Add(Me.DeleteReminderItem)
		End With

		Me.UpdateMenus()
	End Sub

	Public Delegate Sub EditRequestedHandler()
	Public Delegate Sub NewRequestedHandler()
	Public Delegate Sub DeleteRequestedHandler()
End Class

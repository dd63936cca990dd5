' Shows the user's messages in a list view with a body preview pane and a shared set of menu
' items, and reports user actions to the host through events instead of acting on them itself.
' RefreshMessages fetches messages from AppState.EmployeeService and feeds each one through
' AddMessage, which skips duplicates by MessageID. Selecting a message shows its body, tells the
' server it was read, and rebuilds the attachments submenu. The same IconMenuItem objects serve
' the context menu and any host menu passed to PopulateMenu, and UpdateMenuItems sets their state
' from the current selection. They are created only in SetMessageMenu during Load, so menu calls
' must come after Load.
Imports RemotingObjects

Public Class MessageListControl

    ''' <summary>
    ''' Column indexes follow the order of the Columns.Add calls in InitializeMessageList, and
    ''' MessageList_ColumnClick compares clicked indexes against them.
    ''' </summary>
    Private ReceivedColumn As Integer = 0
    Private SubjectColumn As Integer = 1
    Private FromColumn As Integer = 2
    Private OtherColumn As Integer = 3
    Private FolderColumn As Integer = 4
    Private transferService As RemotingObjects.FileTransferService

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The host subscribes to these events and does the actual reply, delete and compose work. Only
    ''' MessageAdded and MessageSelected carry data.
    ''' </summary>
    Public Delegate Sub ReplyHandler()
    Public Delegate Sub DeleteHandler()
    Public Delegate Sub MessageSelectedHandler(ByVal Message As RemotingObjects.Message2)
    Public Delegate Sub NewMessageHandler()
    Public Delegate Sub MessageAddedHandler(ByVal Message As RemotingObjects.Message2, ByVal UnreadMessageCount As Integer)

    Public Event DeleteRequested As DeleteHandler
    Public Event ReplyRequested As ReplyHandler
    Public Event NewMessageRequested As NewMessageHandler
    Public Event MessageSelected As MessageSelectedHandler
    Public Event MessageAdded As MessageAddedHandler

    ''' <summary>
    ''' These fields stay Nothing until SetMessageMenu runs from the Load handler.
    ''' </summary>
    Friend WithEvents ReplyMenuItem As IconMenuItem
    Friend WithEvents DeleteMenuItem As IconMenuItem
    Friend WithEvents NewMessageMenuItem As IconMenuItem
    Friend WithEvents SeparatorMenuItem1 As IconMenuItem
    Friend WithEvents SeparatorMenuItem2 As IconMenuItem
    Friend WithEvents AttachmentsMenuItem As IconMenuItem
    Friend WithEvents SeparatorMenuItem3 As IconMenuItem
    Friend WithEvents PrintMenuItem As IconMenuItem

#Region " Menu Methods "

    ''' <summary>
    ''' The target menu is emptied first, so any items it held before are lost. It then gets the
    ''' same item objects the context menu uses, so enabling or hiding an item changes it in both
    ''' places.
    ''' </summary>
    Public Sub PopulateMenu(ByVal targetMenu As System.Windows.Forms.Menu)

        Dim ItemCollection As System.Windows.Forms.Menu.MenuItemCollection

        'get the menu item collection
        ItemCollection = targetMenu.MenuItems

        'clear the collection
        ItemCollection.Clear()

        'add the menu items to the collection
        With ItemCollection
            .Add(Me.ReplyMenuItem)
            .Add(Me.NewMessageMenuItem)
            .Add(Me.SeparatorMenuItem1)
            .Add(Me.DeleteMenuItem)
            .Add(Me.SeparatorMenuItem2)
            .Add(Me.AttachmentsMenuItem)
            .Add(Me.SeparatorMenuItem3)
            .Add(Me.PrintMenuItem)
        End With

        'UPGRADE_NOTE: Object ItemCollection may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        ItemCollection = Nothing

        'update the menu items in the collection
        UpdateMenuItems()
    End Sub

#End Region

#Region " Form Event Handlers "

    ''' <summary>
    ''' The list height comes from the saved "Splitter" setting, and the current height is the
    ''' fallback. It is then held to at least 75, so a saved "40" gives 75.
    ''' </summary>
    Private Sub MessageListControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitializeMessageList()

        'Set to the saved height
        With Me.MessageList
            .Height = CInt(GetSetting([Application].ProductName, "Preferences", "Splitter", .Height.ToString))
            If .Height < 75 Then .Height = 75
            .LoadColumnOrder()
        End With

        'Set the messaging options
        SetMessageMenu()

    End Sub

    ''' <summary>
    ''' The context menu gets only six items here. Separator 3 and Print are added later, when the
    ''' Popup handler rebuilds the menu.
    ''' </summary>
    Private Sub SetMessageMenu()

        'clear all of the stuff out of the collection
        Me.MessageContextMenu.MenuItems.Clear()

        With Me
            .ReplyMenuItem = New IconMenuItem("Reply", ResourceHelper.LoadIcon("Reply"))
            .DeleteMenuItem = New IconMenuItem("Delete Message", ResourceHelper.LoadIcon("DeleteMessage"))
            .NewMessageMenuItem = New IconMenuItem("New Message", ResourceHelper.LoadIcon("NewMessage"))
            .SeparatorMenuItem1 = New IconMenuItem("-", Nothing)
            .SeparatorMenuItem2 = New IconMenuItem("-", Nothing)
            .AttachmentsMenuItem = New IconMenuItem("Attachments", Nothing)
            .SeparatorMenuItem3 = New IconMenuItem("-", Nothing)
            .PrintMenuItem = New IconMenuItem("Print", ResourceHelper.LoadIcon("Printer"))
        End With

        With Me.MessageContextMenu
            'Add them to the context menu
            With .MenuItems
                .Add(Me.ReplyMenuItem)
                .Add(Me.NewMessageMenuItem)
                .Add(Me.SeparatorMenuItem1)
                .Add(Me.DeleteMenuItem)
                .Add(Me.SeparatorMenuItem2)
                .Add(Me.AttachmentsMenuItem)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Returns Nothing unless exactly one item is selected, because Exit Function leaves the
    ''' default return value.
    ''' </summary>
    Public Function GetSelectedMessage() As MessageListItem
        'exit if more than one message is selected
        If Me.MessageList.SelectedItems.Count <> 1 Then Exit Function

        Return CType(Me.MessageList.SelectedItems(0), MessageListItem)
    End Function

    ''' <summary>
    ''' The connection is ensured before the service call. The list is cleared only after the fetch
    ''' returns, so a failed fetch leaves the old items in place.
    ''' </summary>
    Public Sub RefreshMessages()
        Dim arrMessages As MessageCollection
        Dim retMessage As RemotingObjects.Message2

        'connect to server
        AppState.EnsureConnection()

        arrMessages = AppState.EmployeeService.GetMessages

        'clear the current items
        Me.MessageList.Items.Clear()

        'loop and add all of the items
        For Each retMessage In arrMessages
            ' bTop is False here, so a bulk refresh never raises MessageAdded.
            AddMessage(retMessage)
        Next

    End Sub

    Public Function GetSelectedItems() As System.Windows.Forms.ListView.SelectedListViewItemCollection
        Return Me.MessageList.SelectedItems()
    End Function

#End Region

#Region " List Initialization "

    ''' <summary>
    ''' The linear scan on MessageID makes re-adding a known message a no-op, so repeated server
    ''' pushes or refreshes don't create duplicates. The sound plays whenever Timestamp doesn't
    ''' parse as a date.
    ''' </summary>
    Public Sub AddMessage(ByVal Message As RemotingObjects.Message2, Optional ByVal bTop As Boolean = False)
        Dim lstItem As MessageListItem
        Dim bUpdated As Boolean = False

        'loop through all of the messages and see if it is already in the list
        For Each lstItem In Me.MessageList.Items
            If lstItem.Message.MessageID = Message.MessageID Then
                bUpdated = True
                Exit For
            End If
        Next

        'If its already in the list, don't add it
        If bUpdated Then Exit Sub

        If Not IsDate(Message.Timestamp) Then
            Dialogs.PlaySound(AppSettings.NewMessageSound, False)
        End If

        lstItem = New MessageListItem(Message)

        'add the items, either to the top or bottom of the list
        If bTop Then
            ' CountUnread runs after the insert, so an unread new message is included in the
            ' count. With two unread items already listed, the event reports 3.
            Me.MessageList.Items.Insert(0, lstItem)
            'add the message to the messenger
            RaiseEvent MessageAdded(Message, CountUnread)
        Else
            Me.MessageList.Items.Add(lstItem)

        End If

    End Sub

    ''' <summary>
    ''' Counts items whose message is not read. DirectCast assumes every list item is a
    ''' MessageListItem.
    ''' </summary>
    Public Function CountUnread() As Integer
        Dim LVI As ListViewItem
        Dim UnreadNumber As Integer = 0

        For Each LVI In Me.MessageList.Items
            With DirectCast(LVI, MessageListItem)
                If Not .Message.IsRead() Then
                    UnreadNumber += 1
                End If
            End With
        Next

        Return UnreadNumber
    End Function

    Private Sub InitializeMessageList()

        With Me.MessageList.Columns
            .Add("Received Date", 150, HorizontalAlignment.Left)
            .Add("Subject", 150, HorizontalAlignment.Left)
            .Add("From", 150, HorizontalAlignment.Left)
            .Add(TextDecoder.DecodeText("", 463305340), 150, HorizontalAlignment.Left)
            .Add("Folder", 60, HorizontalAlignment.Left)
        End With

    End Sub

    ''' <summary>
    ''' Runs on every selection change. A selection of zero or several items clears the body and
    ''' stops there.
    ''' </summary>
    Private Sub ShowMessageText(ByVal sender As Object, ByVal e As EventArgs) Handles MessageList.SelectedIndexChanged
        'exit if more than one message is selected
        Dim iMessage As MessageListItem = Me.GetSelectedMessage

        If iMessage Is Nothing Then
            Me.BodyTextBox.Text = String.Empty
            Exit Sub
        End If

        ' The body is tried as RTF first and as plain text if that fails. If both fail, the pane
        ' keeps its previous contents.
        Try
            'put the message body text in the box
            Me.BodyTextBox.Rtf = iMessage.Message.Body

        Catch ex As Exception
            Try
                Me.BodyTextBox.Text = iMessage.Message.Body
            Catch exx As Exception
            End Try
        End Try

        ' Attachments are removed before the MessageRead call so they aren't sent, and the Finally
        ' block restores them on whichever object readMessage then refers to. If the call throws,
        ' the exception leaves this handler and the item keeps its unread message.
        If Not iMessage.Message.IsRead() Then
            'mark the message as read
            Dim readMessage As RemotingObjects.Message2 = iMessage.Message
            Dim attachments As RemotingObjects.AttachmentCollection = readMessage.Attachments
            readMessage.Attachments = New RemotingObjects.AttachmentCollection
            Try
                readMessage = AppState.EmployeeService.MessageRead(readMessage)
            Finally
                readMessage.Attachments = attachments
            End Try
            ' The message returned by the server replaces the item's copy. MessageSelected is
            ' raised only on the first read, not on later selections.
            iMessage.Message = readMessage

            RaiseEvent MessageSelected(iMessage.Message)
        End If

        'Set the attachments
        Me.AttachmentsMenuItem.Visible = iMessage.Message.HasAttachments()
        Me.SeparatorMenuItem2.Visible = Me.AttachmentsMenuItem.Visible

        'Clear the menu items
        Me.AttachmentsMenuItem.MenuItems.Clear()

        'loop through and add all of the attachments
        Dim fileAttachment As RemotingObjects.Attachment2
        Dim attachment As AttachmentMessage
        For Each fileAttachment In iMessage.Message.Attachments
            attachment = New AttachmentMessage(fileAttachment, fileAttachment.FileName)
            Me.AttachmentsMenuItem.MenuItems.Add(attachment)
            AddHandler attachment.Click, AddressOf Attachment_Click
        Next

    End Sub

    ''' <summary>
    ''' The transfer form is shown and painted before ConfirmAndClose runs, then painted again
    ''' afterwards.
    ''' </summary>
    Private Sub Attachment_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        'get the attachment, and display it
        Dim attachment As AttachmentMessage = CType(sender, AttachmentMessage)
        Dim oa As New FileTransferForm2(attachment.Attachment)

        oa.Show()
        oa.Refresh()

        oa.ConfirmAndClose()
        oa.Refresh()

        'UPGRADE_NOTE: Object attachment may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        attachment = Nothing

    End Sub
#End Region

#Region " Form Sizing Methods "

    ''' <summary>
    ''' Keeps at least 75 pixels of the control below the list. The list only shrinks here, it never
    ''' grows back.
    ''' </summary>
    Private Sub MessageListControl_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        'set the list view height
        If Me.MessageList.Height > (Me.Height - 75) Then Me.MessageList.Height = Me.Height - 75
    End Sub
#End Region

#Region " Toolbar Command "
    Private Sub ReplyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReplyMenuItem.Click
        RaiseEvent ReplyRequested()
    End Sub

    Private Sub DeleteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteMenuItem.Click
        RaiseEvent DeleteRequested()
    End Sub

    Private Sub NewMessageMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewMessageMenuItem.Click
        RaiseEvent NewMessageRequested()
    End Sub

    ''' <summary>
    ''' The items are re-added every time the menu opens, because PopulateMenu may have placed the
    ''' same objects in another menu. This also restores Separator 3 and Print, which SetMessageMenu
    ''' leaves out.
    ''' </summary>
    Private Sub MessageContextMenu_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MessageContextMenu.Popup
        With Me.MessageContextMenu.MenuItems
            .Clear()
            .Add(Me.ReplyMenuItem)
            .Add(Me.NewMessageMenuItem)
            .Add(Me.SeparatorMenuItem1)
            .Add(Me.DeleteMenuItem)
            .Add(Me.SeparatorMenuItem2)
            .Add(Me.AttachmentsMenuItem)
            .Add(Me.SeparatorMenuItem3)
            .Add(Me.PrintMenuItem)
        End With

        UpdateMenuItems()
    End Sub

    ''' <summary>
    ''' Delete is enabled for one or more selected items. Reply, Print and Separator 3 are enabled
    ''' only for exactly one. The attachments entry is shown only for a single message that has
    ''' attachments, and otherwise its submenu is emptied.
    ''' </summary>
    Private Sub UpdateMenuItems()
        Select Case Me.MessageList.SelectedItems.Count
            Case 1
                Me.SeparatorMenuItem3.Enabled = True
                Me.PrintMenuItem.Enabled = True

                Dim selectedItem As MessageListItem = CType(Me.MessageList.SelectedItems(0), MessageListItem)
                If selectedItem.Message.HasAttachments() Then
                    Me.AttachmentsMenuItem.Visible = True
                    Me.SeparatorMenuItem2.Visible = True
                Else
                    Me.AttachmentsMenuItem.MenuItems.Clear()
                    Me.AttachmentsMenuItem.Visible = False
                    Me.SeparatorMenuItem2.Visible = False
                End If

            Case Else
                Me.AttachmentsMenuItem.MenuItems.Clear()
                Me.AttachmentsMenuItem.Visible = False
                Me.SeparatorMenuItem2.Visible = False
                Me.SeparatorMenuItem3.Enabled = False
                Me.PrintMenuItem.Enabled = False
        End Select

        Me.DeleteMenuItem.Enabled = Me.MessageList.SelectedItems.Count > 0
        Me.ReplyMenuItem.Enabled = Me.MessageList.SelectedItems.Count = 1
    End Sub

#End Region

    ''' <summary>
    ''' lastColumn survives between calls. Clicking the same column twice sets Reverse and resets
    ''' lastColumn to -1, so a third click sorts without Reverse again. For example: Subject, then
    ''' Subject, then Subject gives normal, reversed, normal.
    ''' </summary>
    Private Sub MessageList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles MessageList.ColumnClick
        Dim sorter As New ColumnSorter(e.Column)
        Static lastColumn As Integer = -1

        If e.Column = lastColumn Then
            sorter.Reverse = True
            lastColumn = -1
        Else
            lastColumn = e.Column
        End If

        Select Case e.Column
            ' From and Subject sort ascending. Received date and the other columns sort
            ' descending, which puts the newest received first.
            Case FromColumn, SubjectColumn
                sorter.Direction = ColumnSorter.SortDirection.Ascending
            Case Else
                sorter.Direction = ColumnSorter.SortDirection.Descending
        End Select

        Me.MessageList.ListViewItemSorter = sorter
        Me.MessageList.Sort()
    End Sub

    Private Sub MessageListControl_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
    End Sub

    ''' <summary>
    ''' Saves the list height and column order that the Load handler reads back. Errors are ignored
    ''' because the control is already being torn down.
    ''' </summary>
    Private Sub MessageListControl_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Disposed
        'Make sure to save the settings for the user

        Try
            SaveSetting([Application].ProductName, "Preferences", "Splitter", Me.MessageList.Height.ToString)
            Me.MessageList.SaveColumnOrder()

        Catch exx As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Delete only raises DeleteRequested, and the host performs the deletion. F5 refetches the
    ''' whole list.
    ''' </summary>
    Private Sub MessageList_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MessageList.KeyUp
        Select Case e.KeyCode
            Case Keys.Delete
                RaiseEvent DeleteRequested()

            Case Keys.F5
                RefreshMessages()

        End Select
    End Sub

    ''' <summary>
    ''' Only absolute http, https and mailto links are passed to Process.Start. Any other scheme, an
    ''' unparseable link or a launch error does nothing.
    ''' </summary>
    Private Sub BodyTextBox_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles BodyTextBox.LinkClicked
        Try
            Dim target As Uri = Nothing
            If Not Uri.TryCreate(e.LinkText, UriKind.Absolute, target) Then Exit Sub
            If target.Scheme <> Uri.UriSchemeHttp AndAlso _
               target.Scheme <> Uri.UriSchemeHttps AndAlso _
               target.Scheme <> Uri.UriSchemeMailto Then Exit Sub

            System.Diagnostics.Process.Start(target.AbsoluteUri)
        Catch ex As Exception

        End Try

    End Sub

#Region " Open Message "
    ''' <summary>
    ''' Runs from the Print item. It needs exactly one selected message, and the wait cursor covers
    ''' building the report and viewer before the viewer is shown.
    ''' </summary>
    Private Sub OpenMessage(ByVal sender As Object, ByVal e As EventArgs) Handles PrintMenuItem.Click
        'exit if more than one message is selected
        If Me.MessageList.SelectedItems.Count <> 1 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim ia As MessageListItem = CType(Me.MessageList.SelectedItems(0), MessageListItem)
        Dim Message As RemotingObjects.Message2 = ia.Message

        Dim com As New MessageReport(Message)
        Dim sw As New ReportViewerForm(com)

        Me.Cursor = Cursors.Default
        sw.Show()

    End Sub
#End Region

End Class

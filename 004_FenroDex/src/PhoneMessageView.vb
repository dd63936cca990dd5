Imports RemotingObjects

''' <summary>
''' The list of the user's phone messages, shaped like MessageListControl: a row per message,
''' opened by a double click or Enter (which marks it read), deleted with the Delete key, and a
''' context menu for a new message, deleting the selected ones or printing one (PhoneMessageReport).
''' </summary>
Public Class PhoneMessageView
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub MessageAddedHandler(ByVal PhoneMessage As PhoneMessage2, ByVal UnreadMessageCount As Integer)
    Public Delegate Sub MessageHandler(ByVal PhoneMessage As PhoneMessage2)
    Public Delegate Sub RequestHandler()

    Public Event MessageAdded As MessageAddedHandler
    Public Event MessageRead As MessageHandler
    Public Event MessageSelected As MessageHandler
    Public Event DeleteRequested As RequestHandler
    Public Event NewRequested As RequestHandler

    Friend WithEvents MessageList As System.Windows.Forms.ListView
    Friend WithEvents MessageContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents NewMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.MenuItem

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.MessageList = New System.Windows.Forms.ListView
        Me.NewMenuItem = New System.Windows.Forms.MenuItem("New Phone Message...")
        Me.DeleteMenuItem = New System.Windows.Forms.MenuItem("Delete")
        Me.PrintMenuItem = New System.Windows.Forms.MenuItem("Print")
        Me.MessageContextMenu = New System.Windows.Forms.ContextMenu(New System.Windows.Forms.MenuItem() {Me.NewMenuItem, Me.DeleteMenuItem, Me.PrintMenuItem})
        With Me.MessageList
            .Dock = System.Windows.Forms.DockStyle.Fill
            .View = System.Windows.Forms.View.Details
            .FullRowSelect = True
            .HideSelection = False
            .BackColor = System.Drawing.Color.MediumBlue
            .ForeColor = System.Drawing.Color.White
            .ContextMenu = Me.MessageContextMenu
            .Columns.Add("Caller", 150, HorizontalAlignment.Left)
            .Columns.Add("Company", 120, HorizontalAlignment.Left)
            .Columns.Add("Phone", 100, HorizontalAlignment.Left)
            .Columns.Add("Date Sent", 130, HorizontalAlignment.Left)
            .Columns.Add("Taken By", 120, HorizontalAlignment.Left)
        End With
        Me.Controls.Add(Me.MessageList)
        Me.Size = New System.Drawing.Size(508, 244)
    End Sub

    Public Sub AddMessage(ByVal PhoneMessage As PhoneMessage2, Optional ByVal bTop As Boolean = False)
        'If its already in the list, don't add it
        For Each lstItem As DetailListItem In Me.MessageList.Items
            If lstItem.PhoneMessage.PhoneMessageID = PhoneMessage.PhoneMessageID Then Exit Sub
        Next

        If bTop Then
            Me.MessageList.Items.Insert(0, New DetailListItem(PhoneMessage))
            RaiseEvent MessageAdded(PhoneMessage, CountUnreadMessages())
        Else
            Me.MessageList.Items.Add(New DetailListItem(PhoneMessage))
        End If
    End Sub

    Public Function CountUnreadMessages() As Integer
        Dim UnreadNumber As Integer = 0
        For Each lstItem As DetailListItem In Me.MessageList.Items
            If IsUnread(lstItem.PhoneMessage) Then UnreadNumber += 1
        Next
        Return UnreadNumber
    End Function

    Public Function GetSelectedItems() As System.Windows.Forms.ListView.SelectedListViewItemCollection
        Return Me.MessageList.SelectedItems()
    End Function

    Private Shared Function IsUnread(ByVal PhoneMessage As PhoneMessage2) As Boolean
        Return String.IsNullOrEmpty(PhoneMessage.DateRead)
    End Function

    Private Sub OpenSelectedMessage()
        If Me.MessageList.SelectedItems.Count <> 1 Then Exit Sub
        Dim lstItem As DetailListItem = CType(Me.MessageList.SelectedItems(0), DetailListItem)

        If IsUnread(lstItem.PhoneMessage) Then
            'mark the message as read
            lstItem.PhoneMessage = AppState.EmployeeService.PhoneMessageRead(lstItem.PhoneMessage)
            RaiseEvent MessageRead(lstItem.PhoneMessage)
        End If

        RaiseEvent MessageSelected(lstItem.PhoneMessage)
    End Sub

    Private Sub MessageList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles MessageList.DoubleClick
        OpenSelectedMessage()
    End Sub

    Private Sub MessageList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MessageList.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                OpenSelectedMessage()
            Case Keys.Delete
                RaiseEvent DeleteRequested()
        End Select
    End Sub

    Private Sub MessageContextMenu_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles MessageContextMenu.Popup
        Me.DeleteMenuItem.Enabled = Me.MessageList.SelectedItems.Count > 0
        Me.PrintMenuItem.Enabled = Me.MessageList.SelectedItems.Count = 1
    End Sub

    Private Sub NewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewMenuItem.Click
        RaiseEvent NewRequested()
    End Sub

    Private Sub DeleteMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteMenuItem.Click
        RaiseEvent DeleteRequested()
    End Sub

    Private Sub PrintMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintMenuItem.Click
        If Me.MessageList.SelectedItems.Count <> 1 Then Exit Sub
        Dim Viewer As New ReportViewerForm(New PhoneMessageReport(CType(Me.MessageList.SelectedItems(0), DetailListItem).PhoneMessage))
        Viewer.Show()
    End Sub

End Class

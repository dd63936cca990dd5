' Holds the form's controls, menus, image lists and tray icon as Friend WithEvents fields inside
' the designer region, so that methods elsewhere in the MainForm class can bind to their events
' with Handles clauses.
Partial Public Class MainForm
    Inherits TitleBarForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' An ImageList only supplies images that other controls look up by index or key; it draws
    ''' nothing itself.
    ''' </summary>
    Friend WithEvents UserImageList As System.Windows.Forms.ImageList
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents QuitButton As FenroDex.SkinnedButton
    Friend WithEvents UpdateStatusButton As FenroDex.SkinnedButton
    Friend WithEvents DueBackComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These three lists are CBListView.ReorderableListView controls rather than the standard
    ''' ListView.
    ''' </summary>
    Friend WithEvents EmployeeList As CBListView.ReorderableListView
    Friend WithEvents AlertList As CBListView.ReorderableListView
    Friend WithEvents UsersTab As System.Windows.Forms.TabPage
    Friend WithEvents TransfersTab As System.Windows.Forms.TabPage
    Friend WithEvents TransferList As CBListView.ReorderableListView
    Friend WithEvents TabImageList As System.Windows.Forms.ImageList
    Friend WithEvents AddMenuItem As FenroDex.IconMenuItem
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ToolsOptionsMenu As FenroDex.IconMenuItem
    Friend WithEvents MessageViewPanel As FenroDex.MessageListControl
    Friend WithEvents ReminderTab As System.Windows.Forms.TabPage
    Friend WithEvents ReminderViewPanel As FenroDex.ReminderPanel
    Friend WithEvents ButtonTwo As FenroDex.SkinnedButton
    Friend WithEvents ButtonOne As FenroDex.SkinnedButton
    Friend WithEvents ButtonFour As FenroDex.SkinnedButton
    Friend WithEvents ButtonThree As FenroDex.SkinnedButton
    Friend WithEvents ButtonFive As FenroDex.SkinnedButton
    ''' <summary>
    ''' A NotifyIcon stays in the notification area while Visible is True, so it must be hidden or
    ''' disposed before the process exits.
    ''' </summary>
    Friend WithEvents SysTrayIcon As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' This uses the classic ContextMenu and MenuItem types, not ContextMenuStrip.
    ''' </summary>
    Friend WithEvents SysTrayMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents SysTrayOpenMenu As System.Windows.Forms.MenuItem
    Friend WithEvents DepartmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PhoneMessagesTab As System.Windows.Forms.TabPage
    Friend WithEvents MenuBar As FenroDex.MenuBarPanel

#End Region

End Class

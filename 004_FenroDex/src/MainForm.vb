' Holds the main window's state as one part of a partial class derived from TitleBarForm. That
' state covers the child views and chat client it holds with event wiring, private helper objects
' and flags, integer codes for view, sort and filter modes, and the designer-managed controls and
' menus. The Dispose override releases the designer's component container before handing off to
' the base form, so anything owned by that container goes away with the window. Fields declared
' WithEvents can be handled through Handles clauses anywhere in the class, and reassigning such a
' field moves those handlers to the new object.
#Region " Imports "

Imports RemotingObjects
Imports Microsoft.Win32

#End Region

Partial Public Class MainForm
	Inherits TitleBarForm

#Region " Private Member Variables "
    ''' <summary>
    ''' Declared WithEvents, so assigning a new instance to any of these four fields detaches
    ''' handlers from the old object and attaches them to the new one, while Nothing leaves no
    ''' handler attached.
    ''' </summary>
    Friend WithEvents messageView As MessageListControl
    Friend WithEvents reminderView As ReminderPanel
    Friend WithEvents ListContainer As PhoneMessageView
    Friend WithEvents Client As ChatClient
    ''' <summary>
    ''' Plain private references without WithEvents, so no Handles clause can name them; they stay
    ''' Nothing until assigned.
    ''' </summary>
    Private _alertForm As AlertForm
    Private _reminderScheduler As ReminderScheduler
    ''' <summary>
    ''' Both flags start False because Visual Basic zero-initialises Boolean fields, and nothing in
    ''' these declarations sets them.
    ''' </summary>
    Private _isClosing As Boolean
    Private _contextMenuOpened As Boolean

    ''' <summary>
    ''' Seven view state codes run contiguously from 0 through 6, with 0 as the no-view value; any
    ''' integer outside that range matches none of them.
    ''' </summary>
    Private Const ViewStateNone As Integer = 0
    Private Const ViewStateFirst As Integer = 1
    Private Const ViewStateSecond As Integer = 2
    Private Const ViewStateThird As Integer = 3
    Private Const ViewStateFourth As Integer = 4
    Private Const ViewStateFifth As Integer = 5
    Private Const ViewStateSixth As Integer = 6

    ''' <summary>
    ''' Sort and filter codes each use 0 as the none value, which is also the default of an Integer
    ''' field, so a variable that is never set reads as no sort or no filter.
    ''' </summary>
    Private Const SortNone As Integer = 0
    Private Const SortAscending As Integer = 1
    Private Const SortDescending As Integer = 2

    ''' <summary>
    ''' Filter codes span 0 to 2 just like the sort codes, so a sort code and a filter code cannot
    ''' be told apart by value alone and must be kept in separate variables.
    ''' </summary>
    Private Const FilterNone As Integer = 0
    Private Const FilterActive As Integer = 1
    Private Const FilterArchived As Integer = 2
#End Region

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Container the designer can hand components to; it may remain Nothing, which is why Dispose
    ''' checks it before use.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on the finalizer path managed
        ' objects may already be collected, so the container is touched only in the True case.
        If disposing Then
            If _components IsNot Nothing Then
                _components.Dispose()
            End If
        End If
        ' Runs on both paths and last, so the base form releases its own resources after the
        ' components held here are gone.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Designer-declared controls and menus; being WithEvents, their events can be bound with
    ''' Handles clauses in the rest of the class.
    ''' </summary>
    Friend WithEvents ilTabs As System.Windows.Forms.ImageList
    Friend WithEvents editMenu As System.Windows.Forms.MenuItem
    Friend WithEvents ReportsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents sysTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents actionsMenu As System.Windows.Forms.MenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents commentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents helpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents SendFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents fileHideMenu As System.Windows.Forms.MenuItem
    Friend WithEvents helpMenuButton As MenuButton
    Friend WithEvents mnuBtnTools As MenuButton
    Friend WithEvents mnuBtnReports As MenuButton
    Friend WithEvents editMenuButton As MenuButton
    Friend WithEvents fileMenuButton As MenuButton
    Friend WithEvents actionsMenuButton As MenuButton
    Friend WithEvents ctxSysTray As System.Windows.Forms.ContextMenu
    Friend WithEvents ilUsers As System.Windows.Forms.ImageList
    Friend WithEvents fileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents fileExitMenu As IconMenuItem
    Friend WithEvents alertImageList As System.Windows.Forms.ImageList
    Friend WithEvents menuBarPanel As MenuBarPanel
    Friend WithEvents headerLabel As System.Windows.Forms.Label
    Friend WithEvents departmentLabel As System.Windows.Forms.Label
    Friend WithEvents cboDepartmentList As System.Windows.Forms.ComboBox
    Friend WithEvents btnQuit As SkinnedButton
    Friend WithEvents mainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnOne As SkinnedButton
    Friend WithEvents btnTwo As SkinnedButton
    Friend WithEvents btnThree As SkinnedButton
    Friend WithEvents btnFour As SkinnedButton
    Friend WithEvents btnFive As SkinnedButton
    Friend WithEvents HelpRegisterMenuItem As IconMenuItem
    Friend WithEvents SendFileMenuItem As IconMenuItem
    Friend WithEvents OfferFileMenuItem As IconMenuItem
    Friend WithEvents HelpContentsMenuItem As IconMenuItem
    Friend WithEvents mnuToolsOptions As IconMenuItem
    Friend WithEvents mnuSysTrayOpen As System.Windows.Forms.MenuItem
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ChatMenuItem As IconMenuItem
    Friend WithEvents NewUserMenuItem As IconMenuItem
    Friend WithEvents UserSep1MenuItem As IconMenuItem
    Friend WithEvents RefreshMenuItem As IconMenuItem
    Friend WithEvents SendPhoneMessageMenuItem As IconMenuItem
    Friend WithEvents ChatMenuItem2 As IconMenuItem
    Friend WithEvents EditUserMenuItem As IconMenuItem
    Friend WithEvents UserSep2MenuItem As IconMenuItem
    Friend WithEvents NewAlertMenuItem As IconMenuItem
    Friend WithEvents AlertSep1MenuItem As IconMenuItem
    Friend WithEvents EditAlertMenuItem As IconMenuItem
    Friend WithEvents DeleteAlertMenuItem As IconMenuItem
    Friend WithEvents CancelTransferMenuItem As IconMenuItem
    Friend WithEvents editEmployeeStatusMenu As IconMenuItem
    Friend WithEvents editDepartmentsMenu As IconMenuItem
    Friend WithEvents fileSeparatorMenu As IconMenuItem
    Friend WithEvents ReportMessageQuotaMenuItem As IconMenuItem
    Friend WithEvents ReportPhoneMessageQuotaMenuItem As IconMenuItem
    Friend WithEvents TimeSheetMenuItem As IconMenuItem
    Friend WithEvents HelpSep1MenuItem As IconMenuItem
    Friend WithEvents mainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents pagUsers As System.Windows.Forms.TabPage
    Friend WithEvents cboDueBack As System.Windows.Forms.ComboBox
    Friend WithEvents btnUpdateStatus As SkinnedButton
    Friend WithEvents dueBackLabel As System.Windows.Forms.Label
    Friend WithEvents messageTab As System.Windows.Forms.TabPage
    Friend WithEvents UsersContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents pagReminder As System.Windows.Forms.TabPage
    Friend WithEvents pagPhoneMessages As System.Windows.Forms.TabPage
    Friend WithEvents alertsTab As System.Windows.Forms.TabPage
    Friend WithEvents pagTransfers As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Unlike the surrounding Friend fields, which the rest of the assembly can reach, these
    ''' context menus are Private and visible only inside MainForm.
    ''' </summary>
    Private WithEvents EmployeeMenu As System.Windows.Forms.ContextMenu
    Private WithEvents HelpContextMenu As System.Windows.Forms.ContextMenu
    Private WithEvents DepartmentMenu As System.Windows.Forms.ContextMenu
    Private WithEvents ReportsContextMenu As System.Windows.Forms.ContextMenu
    Private WithEvents ContactMenu As System.Windows.Forms.ContextMenu
    Private WithEvents ActionsContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents FilesContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents AlertsContextMenu As System.Windows.Forms.ContextMenu
#End Region

End Class

Partial Public Class MainForm
    Inherits TitleBarForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.MenuBar = New MenuBarPanel
        Me.FileMenuButton = New MenuButton
        Me.EditMenuButton = New MenuButton
        Me.mnuBtnTools = New MenuButton
        Me.ActionsMenuButton = New MenuButton
        Me.mnuBtnReports = New MenuButton
        Me.helpMenuButton = New MenuButton
        Me.EmployeeMenu = New System.Windows.Forms.ContextMenu
        Me.DepartmentMenu = New System.Windows.Forms.ContextMenu
        Me.ContactMenu = New System.Windows.Forms.ContextMenu
        Me.UsersContextMenu = New System.Windows.Forms.ContextMenu
        Me.ReportsContextMenu = New System.Windows.Forms.ContextMenu
        Me.HelpContextMenu = New System.Windows.Forms.ContextMenu
        Me.FilesContextMenu = New System.Windows.Forms.ContextMenu
        Me.AlertsContextMenu = New System.Windows.Forms.ContextMenu
        Me.mainTabControl = New System.Windows.Forms.TabControl
        Me.UsersTab = New System.Windows.Forms.TabPage
        Me.messageTab = New System.Windows.Forms.TabPage
        Me.PhoneMessagesTab = New System.Windows.Forms.TabPage
        Me.ReminderTab = New System.Windows.Forms.TabPage
        Me.alertsTab = New System.Windows.Forms.TabPage
        Me.TransfersTab = New System.Windows.Forms.TabPage
        Me.departmentLabel = New System.Windows.Forms.Label
        Me.DepartmentComboBox = New System.Windows.Forms.ComboBox
        Me.EmployeeList = New CBListView.ReorderableListView
        Me.UserImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.MessageViewPanel = New MessageListControl
        Me.ListContainer = New PhoneMessageView
        Me.ReminderViewPanel = New ReminderPanel
        Me.AlertList = New CBListView.ReorderableListView
        Me.TransferList = New CBListView.ReorderableListView
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.StatusComboBox = New System.Windows.Forms.ComboBox
        Me.dueBackLabel = New System.Windows.Forms.Label
        Me.DueBackComboBox = New System.Windows.Forms.ComboBox
        Me.headerLabel = New System.Windows.Forms.Label
        Me.commentTextBox = New System.Windows.Forms.TextBox
        Me.UpdateStatusButton = New SkinnedButton
        Me.QuitButton = New SkinnedButton
        Me.SysTrayOpenMenu = New System.Windows.Forms.MenuItem
        Me.SysTrayMenu = New System.Windows.Forms.ContextMenu
        Me.SysTrayIcon = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.SendFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.MenuBar.SuspendLayout()
        Me.mainTabControl.SuspendLayout()
        Me.UsersTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuBar: each button drops its menu; the texts come from InitializeMenus
        '
        Me.MenuBar.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.MenuBar.BackColor = System.Drawing.Color.MediumBlue
        Me.MenuBar.Location = New System.Drawing.Point(0, 40)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(640, 26)
        Me.MenuBar.Controls.AddRange(New System.Windows.Forms.Control() {Me.FileMenuButton, Me.EditMenuButton, Me.mnuBtnTools, Me.ActionsMenuButton, Me.mnuBtnReports, Me.helpMenuButton})
        Me.FileMenuButton.ContextMenu = Me.EmployeeMenu
        Me.EditMenuButton.ContextMenu = Me.DepartmentMenu
        Me.mnuBtnTools.ContextMenu = Me.ContactMenu
        Me.ActionsMenuButton.ContextMenu = Me.UsersContextMenu
        Me.mnuBtnReports.ContextMenu = Me.ReportsContextMenu
        Me.helpMenuButton.ContextMenu = Me.HelpContextMenu
        For iButton As Integer = 0 To Me.MenuBar.Controls.Count - 1
            With Me.MenuBar.Controls(iButton)
                .ForeColor = System.Drawing.Color.White
                .Location = New System.Drawing.Point(2 + iButton * 82, 1)
                .Size = New System.Drawing.Size(80, 24)
            End With
        Next
        '
        'mainTabControl
        '
        Me.mainTabControl.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.mainTabControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.UsersTab, Me.messageTab, Me.PhoneMessagesTab, Me.ReminderTab, Me.alertsTab, Me.TransfersTab})
        Me.mainTabControl.Location = New System.Drawing.Point(4, 70)
        Me.mainTabControl.Name = "mainTabControl"
        Me.mainTabControl.SelectedIndex = 0
        Me.mainTabControl.Size = New System.Drawing.Size(632, 336)
        Me.mainTabControl.TabIndex = 0
        Me.UsersTab.Text = "In/Out Board"
        Me.messageTab.Text = "Messages"
        Me.PhoneMessagesTab.Text = "Phone Messages"
        Me.ReminderTab.Text = "Reminders"
        Me.alertsTab.Text = "Alerts"
        Me.TransfersTab.Text = "Transfers"
        '
        'UsersTab: the department filter over the in/out board
        '
        Me.UsersTab.Controls.Add(Me.departmentLabel)
        Me.UsersTab.Controls.Add(Me.DepartmentComboBox)
        Me.UsersTab.Controls.Add(Me.EmployeeList)
        Me.departmentLabel.AutoSize = True
        Me.departmentLabel.Location = New System.Drawing.Point(6, 8)
        Me.departmentLabel.Text = "Department:"
        Me.DepartmentComboBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DepartmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepartmentComboBox.ForeColor = System.Drawing.Color.White
        Me.DepartmentComboBox.Location = New System.Drawing.Point(96, 4)
        Me.DepartmentComboBox.Name = "DepartmentComboBox"
        Me.DepartmentComboBox.Size = New System.Drawing.Size(220, 21)
        '
        'UserImageList: 0 = off line, 1 = on line
        '
        Me.UserImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.UserImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.UserImageList.Images.Add(StateImage(System.Drawing.Color.Gray))
        Me.UserImageList.Images.Add(StateImage(System.Drawing.Color.LimeGreen))
        '
        'EmployeeList: the in/out board, one EmployeeListItem per employee
        '
        Me.EmployeeList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.EmployeeList.Location = New System.Drawing.Point(0, 30)
        Me.EmployeeList.Name = "EmployeeList"
        Me.EmployeeList.Size = New System.Drawing.Size(624, 280)
        Me.EmployeeList.SmallImageList = Me.UserImageList
        Me.EmployeeList.StateImageList = Me.UserImageList
        Me.EmployeeList.ContextMenu = Me.UsersContextMenu
        Me.EmployeeList.Columns.Add("Name", 140, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Department", 100, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Status", 90, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Due Back", 90, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Schedule", 70, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Comment", 130, HorizontalAlignment.Left)
        Me.EmployeeList.Columns.Add("Location", 90, HorizontalAlignment.Left)
        '
        'The other tabs: messages, phone messages, reminders, alerts, transfers
        '
        Me.messageTab.Controls.Add(Me.MessageViewPanel)
        Me.MessageViewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PhoneMessagesTab.Controls.Add(Me.ListContainer)
        Me.ListContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReminderTab.Controls.Add(Me.ReminderViewPanel)
        Me.ReminderViewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.alertsTab.Controls.Add(Me.AlertList)
        Me.AlertList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlertList.Name = "AlertList"
        Me.AlertList.ContextMenu = Me.AlertsContextMenu
        Me.AlertList.Columns.Add("Employee", 160, HorizontalAlignment.Left)
        Me.AlertList.Columns.Add("Status", 120, HorizontalAlignment.Left)
        Me.AlertList.Columns.Add("Alert", 300, HorizontalAlignment.Left)
        Me.TransfersTab.Controls.Add(Me.TransferList)
        Me.TransferList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TransferList.Name = "TransferList"
        Me.TransferList.ContextMenu = Me.FilesContextMenu
        Me.TransferList.Columns.Add("User", 160, HorizontalAlignment.Left)
        Me.TransferList.Columns.Add("File", 300, HorizontalAlignment.Left)
        Me.TransferList.Columns.Add("Percent", 80, HorizontalAlignment.Right)
        For Each oList As ListView In New ListView() {Me.EmployeeList, Me.AlertList, Me.TransferList}
            oList.BackColor = System.Drawing.Color.MediumBlue
            oList.ForeColor = System.Drawing.Color.White
            oList.FullRowSelect = True
            oList.HideSelection = False
            oList.View = System.Windows.Forms.View.Details
        Next
        '
        'My status: status, due back, comment, update
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(8, 412)
        Me.StatusLabel.Text = "My Status:"
        Me.StatusComboBox.Location = New System.Drawing.Point(8, 430)
        Me.StatusComboBox.Size = New System.Drawing.Size(150, 21)
        Me.StatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.dueBackLabel.AutoSize = True
        Me.dueBackLabel.Location = New System.Drawing.Point(164, 412)
        Me.dueBackLabel.Text = "Due Back:"
        Me.DueBackComboBox.Location = New System.Drawing.Point(164, 430)
        Me.DueBackComboBox.Size = New System.Drawing.Size(110, 21)
        Me.headerLabel.AutoSize = True
        Me.headerLabel.Location = New System.Drawing.Point(280, 412)
        Me.headerLabel.Text = "Comment:"
        Me.commentTextBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.commentTextBox.Location = New System.Drawing.Point(280, 430)
        Me.commentTextBox.Size = New System.Drawing.Size(194, 21)
        For Each oControl As Control In New Control() {Me.StatusLabel, Me.StatusComboBox, Me.dueBackLabel, Me.DueBackComboBox, Me.headerLabel}
            oControl.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Next
        For Each oControl As Control In New Control() {Me.StatusComboBox, Me.DueBackComboBox, Me.commentTextBox}
            oControl.BackColor = System.Drawing.Color.MediumBlue
            oControl.ForeColor = System.Drawing.Color.White
        Next
        For Each oControl As Control In New Control() {Me.StatusLabel, Me.dueBackLabel, Me.headerLabel, Me.departmentLabel}
            oControl.BackColor = System.Drawing.Color.Transparent
        Next
        Me.UpdateStatusButton.Location = New System.Drawing.Point(480, 420)
        Me.UpdateStatusButton.Name = "UpdateStatusButton"
        Me.UpdateStatusButton.Text = "Update"
        Me.QuitButton.Location = New System.Drawing.Point(560, 420)
        Me.QuitButton.Name = "QuitButton"
        Me.QuitButton.Text = "Quit"
        For Each oButton As SkinnedButton In New SkinnedButton() {Me.UpdateStatusButton, Me.QuitButton}
            oButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
            oButton.BackColor = System.Drawing.Color.White
            oButton.Cursor = System.Windows.Forms.Cursors.Hand
            oButton.ForeColor = System.Drawing.Color.Yellow
            oButton.Size = New System.Drawing.Size(72, 38)
            oButton.Alignment = SkinnedButton.TextAlignment.Center
            oButton.DisabledColor = System.Drawing.Color.DimGray
            oButton.FocusColor = System.Drawing.Color.Red
            oButton.NormalColor = System.Drawing.Color.White
            oButton.MiddleWidth = 60
            oButton.LeftWidth = 20
            oButton.RightWidth = 20
        Next
        '
        'SysTrayIcon: shown while the window is hidden to the tray
        '
        Me.SysTrayOpenMenu.Text = "&Open"
        Me.SysTrayMenu.MenuItems.Add(Me.SysTrayOpenMenu)
        Me.SysTrayIcon.ContextMenu = Me.SysTrayMenu
        Me.SysTrayIcon.Icon = Me.Icon
        Me.SysTrayIcon.Text = "FenroDex"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ClientSize = New System.Drawing.Size(640, 466)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.MenuBar, Me.mainTabControl, Me.StatusLabel, Me.StatusComboBox, Me.dueBackLabel, Me.DueBackComboBox, Me.headerLabel, Me.commentTextBox, Me.UpdateStatusButton, Me.QuitButton})
        Me.MinimumSize = New System.Drawing.Size(560, 360)
        Me.Name = "MainForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.All
        Me.Caption = "FenroDex"
        Me.CloseVisible = True
        Me.MinimizeVisible = True
        Me.MaximizeVisible = True
        Me.MenuBar.ResumeLayout(False)
        Me.UsersTab.ResumeLayout(False)
        Me.mainTabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ' A round on-line/off-line mark for the board's rows.
    Private Shared Function StateImage(ByVal StateColor As System.Drawing.Color) As System.Drawing.Bitmap
        StateImage = New System.Drawing.Bitmap(16, 16)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(StateImage), b As New System.Drawing.SolidBrush(StateColor)
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.FillEllipse(b, 3, 3, 10, 10)
        End Using
    End Function

End Class

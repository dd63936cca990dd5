Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm

    Friend WithEvents LogonTab As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Builds the four option tabs (system, logon, appearance, sounds) from the controls this form
    ''' declares. Each setting is a row: its label, its field and, where it names a file, folder or
    ''' colour, a browse button.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.MainTabControl = New System.Windows.Forms.TabControl
        Me.SystemOptionsTab = New System.Windows.Forms.TabPage("System")
        Me.LogonTab = New System.Windows.Forms.TabPage("Logon")
        Me.AppearanceTab = New System.Windows.Forms.TabPage("Appearance")
        Me.SoundsTab = New System.Windows.Forms.TabPage("Sounds")
        Me.FileOptionsGroup = New System.Windows.Forms.GroupBox
        Me.ServerOptionsGroup = New System.Windows.Forms.GroupBox
        Me.OkButton = New SkinnedButton
        Me.CancelButton = New SkinnedButton
        Me.TabImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.FileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()

        'System
        Me.AllowChatCheckBox = NewCheck("Allow chat")
        Me.AllowFileTransfersCheckBox = NewCheck("Allow file transfers")
        Me.ChunkSizeLabel = NewLabel("Transfer chunk size:")
        Me.ChunkSizeComboBox = New System.Windows.Forms.ComboBox
        Me.MaximumAttachmentSizeLabel = NewLabel("Maximum attachment size:")
        Me.MaximumAttachmentSizeComboBox = New System.Windows.Forms.ComboBox
        Me.DownLoadPathLabel = NewLabel("Download folder:")
        Me.DownLoadPathTextBox = New System.Windows.Forms.TextBox
        Me.FolderButton = NewBrowse()
        Me.InboxWarningLimitLabel = NewLabel("Inbox warning limit:")
        Me.InboxWarningLimitComboBox = New System.Windows.Forms.ComboBox
        Me.AnnounceServerCheckBox = NewCheck("Announce this server")
        Me.Label2 = NewLabel("Server description:")
        Me.ServerDescriptionTextBox = New System.Windows.Forms.TextBox
        Me.FileOptionsGroup.Text = "File Transfers"
        Me.FileOptionsGroup.SetBounds(8, 36, 470, 130)
        AddRow(Me.FileOptionsGroup, 20, Me.AllowFileTransfersCheckBox)
        AddRow(Me.FileOptionsGroup, 46, Me.ChunkSizeLabel, Me.ChunkSizeComboBox)
        AddRow(Me.FileOptionsGroup, 72, Me.MaximumAttachmentSizeLabel, Me.MaximumAttachmentSizeComboBox)
        AddRow(Me.FileOptionsGroup, 98, Me.DownLoadPathLabel, Me.DownLoadPathTextBox, Me.FolderButton)
        Me.ServerOptionsGroup.Text = "Server"
        Me.ServerOptionsGroup.SetBounds(8, 204, 470, 78)
        AddRow(Me.ServerOptionsGroup, 20, Me.AnnounceServerCheckBox)
        AddRow(Me.ServerOptionsGroup, 46, Me.Label2, Me.ServerDescriptionTextBox)
        AddRow(Me.SystemOptionsTab, 8, Me.AllowChatCheckBox)
        AddRow(Me.SystemOptionsTab, 174, Me.InboxWarningLimitLabel, Me.InboxWarningLimitComboBox)
        Me.SystemOptionsTab.Controls.Add(Me.FileOptionsGroup)
        Me.SystemOptionsTab.Controls.Add(Me.ServerOptionsGroup)

        'Logon
        Me.AutoLogonCheckBox = NewCheck("Log on automatically")
        Me.AutoSetStatusCheckBox = NewCheck("Set my status when I log on and off")
        Me.EmployeeStatusInLabel = NewLabel("Status on log on:")
        Me.EmployeeStatusInComboBox = New System.Windows.Forms.ComboBox
        Me.EmployeeStatusOutLabel = NewLabel("Status on log off:")
        Me.EmployeeStatusOutComboBox = New System.Windows.Forms.ComboBox
        Me.SignOutCommentLabel = NewLabel("Log off comment:")
        Me.SignOutCommentTextBox = New System.Windows.Forms.TextBox
        AddRow(Me.LogonTab, 8, Me.AutoLogonCheckBox)
        AddRow(Me.LogonTab, 34, Me.AutoSetStatusCheckBox)
        AddRow(Me.LogonTab, 60, Me.EmployeeStatusInLabel, Me.EmployeeStatusInComboBox)
        AddRow(Me.LogonTab, 86, Me.EmployeeStatusOutLabel, Me.EmployeeStatusOutComboBox)
        AddRow(Me.LogonTab, 112, Me.SignOutCommentLabel, Me.SignOutCommentTextBox)

        'Appearance: colours
        Me.TitleBarStartColorLabel = NewLabel("Title bar start:")
        Me.TitleBarStartColorPanel = New System.Windows.Forms.Panel
        Me.TitleBarStartColorButton = NewBrowse()
        Me.TitleBarEndColorLabel = NewLabel("Title bar end:")
        Me.TitleBarEndColorPanel = New System.Windows.Forms.Panel
        Me.TitleBarEndColorButton = NewBrowse()
        Me.TitleBarForeColorLabel = NewLabel("Title bar text:")
        Me.TitleBarForeColorPanel = New System.Windows.Forms.Panel
        Me.TitleBarForeColorButton = NewBrowse()
        Me.LabelForeColorLabel = NewLabel("Label text:")
        Me.LabelForeColorPanel = New System.Windows.Forms.Panel
        Me.LabelForeColorButton = NewBrowse()
        Me.TextForeColorLabel = NewLabel("Text:")
        Me.TextForeColorPanel = New System.Windows.Forms.Panel
        Me.TextForeColorButton = NewBrowse()
        Me.TextBackColorLabel = NewLabel("Text background:")
        Me.TextBackColorPanel = New System.Windows.Forms.Panel
        Me.TextBackColorButton = NewBrowse()
        Me.AvailableStatusColorLabel = NewLabel("Available status:")
        Me.AvailableStatusColorPanel = New System.Windows.Forms.Panel
        Me.AvailableStatusColorButton = NewBrowse()
        Me.StatusColorTitleLabel = NewLabel("Unavailable status:")
        Me.UnAvailableStatusColorPanel = New System.Windows.Forms.Panel
        Me.UnAvailableStatusColorButton = NewBrowse()
        Me.NormalButtonTextColorLabel = NewLabel("Button text:")
        Me.NormalButtonTextColorPanel = New System.Windows.Forms.Panel
        Me.NormalButtonTextColorButton = NewBrowse()
        Me.HoverButtonTextColorLabel = NewLabel("Hover button text:")
        Me.HoverButtonTextColorPanel = New System.Windows.Forms.Panel
        Me.HoverButtonTextColorButton = NewBrowse()
        Me.DisabledButtonTextColorLabel = NewLabel("Disabled button text:")
        Me.DisabledButtonTextColorPanel = New System.Windows.Forms.Panel
        Me.DisabledButtonTextColorButton = NewBrowse()
        AddRow(Me.AppearanceTab, 8, Me.TitleBarStartColorLabel, Me.TitleBarStartColorPanel, Me.TitleBarStartColorButton)
        AddRow(Me.AppearanceTab, 34, Me.TitleBarEndColorLabel, Me.TitleBarEndColorPanel, Me.TitleBarEndColorButton)
        AddRow(Me.AppearanceTab, 60, Me.TitleBarForeColorLabel, Me.TitleBarForeColorPanel, Me.TitleBarForeColorButton)
        AddRow(Me.AppearanceTab, 86, Me.LabelForeColorLabel, Me.LabelForeColorPanel, Me.LabelForeColorButton)
        AddRow(Me.AppearanceTab, 112, Me.TextForeColorLabel, Me.TextForeColorPanel, Me.TextForeColorButton)
        AddRow(Me.AppearanceTab, 138, Me.TextBackColorLabel, Me.TextBackColorPanel, Me.TextBackColorButton)
        AddRow(Me.AppearanceTab, 164, Me.AvailableStatusColorLabel, Me.AvailableStatusColorPanel, Me.AvailableStatusColorButton)
        AddRow(Me.AppearanceTab, 190, Me.StatusColorTitleLabel, Me.UnAvailableStatusColorPanel, Me.UnAvailableStatusColorButton)
        AddRow(Me.AppearanceTab, 216, Me.NormalButtonTextColorLabel, Me.NormalButtonTextColorPanel, Me.NormalButtonTextColorButton)
        AddRow(Me.AppearanceTab, 242, Me.HoverButtonTextColorLabel, Me.HoverButtonTextColorPanel, Me.HoverButtonTextColorButton)
        AddRow(Me.AppearanceTab, 268, Me.DisabledButtonTextColorLabel, Me.DisabledButtonTextColorPanel, Me.DisabledButtonTextColorButton)

        'Appearance: images
        Me.Label1 = NewLabel("Images")
        Me.NormalButtonImageLabel = NewLabel("Button:")
        Me.NormalButtonImageTextBox = New System.Windows.Forms.TextBox
        Me.NormalButtonImageButton = NewBrowse()
        Me.HoverButtonImageTextBox = New System.Windows.Forms.TextBox
        Me.HoverButtonImageButton = NewBrowse()
        Me.PressedButtonImageLabel = NewLabel("Pressed button:")
        Me.PressedButtonImageTextBox = New System.Windows.Forms.TextBox
        Me.PressedButtonImageButton = NewBrowse()
        Me.DisabledButtonImageLabel = NewLabel("Disabled button:")
        Me.DisabledButtonImageTextBox = New System.Windows.Forms.TextBox
        Me.DisabledButtonImageButton = NewBrowse()
        Me.BackgroundImageLabel = NewLabel("Background:")
        Me.BackgroundImageTextBox = New System.Windows.Forms.TextBox
        Me.BackgroundImageButton = NewBrowse()
        AddRow(Me.AppearanceTab, 300, Me.Label1)
        AddRow(Me.AppearanceTab, 326, Me.NormalButtonImageLabel, Me.NormalButtonImageTextBox, Me.NormalButtonImageButton)
        AddRow(Me.AppearanceTab, 352, NewLabel("Hover button:"), Me.HoverButtonImageTextBox, Me.HoverButtonImageButton)
        AddRow(Me.AppearanceTab, 378, Me.PressedButtonImageLabel, Me.PressedButtonImageTextBox, Me.PressedButtonImageButton)
        AddRow(Me.AppearanceTab, 404, Me.DisabledButtonImageLabel, Me.DisabledButtonImageTextBox, Me.DisabledButtonImageButton)
        AddRow(Me.AppearanceTab, 430, Me.BackgroundImageLabel, Me.BackgroundImageTextBox, Me.BackgroundImageButton)
        Me.AppearanceTab.AutoScroll = True

        'Sounds
        Me.PlaySoundsCheckBox = NewCheck("Play sounds")
        Me.UserLoggedOnPictureBox = New System.Windows.Forms.PictureBox
        Me.UserLoggedOnLabel = NewLabel("User logged on:")
        Me.UserLoggedOnTextBox = New System.Windows.Forms.TextBox
        Me.UserLoggedOnButton = NewBrowse()
        Me.UserLoggedOffPictureBox = New System.Windows.Forms.PictureBox
        Me.UserLoggedOffLabel = NewLabel("User logged off:")
        Me.UserLoggedOffTextBox = New System.Windows.Forms.TextBox
        Me.UserLoggedOffButton = NewBrowse()
        Me.NewMessagePictureBox = New System.Windows.Forms.PictureBox
        Me.NewMessageArrivalLabel = NewLabel("New message:")
        Me.NewMessageArrivalTextBox = New System.Windows.Forms.TextBox
        Me.NewMessageArrivalButton = NewBrowse()
        Me.AlertPictureBox = New System.Windows.Forms.PictureBox
        Me.AlertEventLabel = NewLabel("Alert:")
        Me.AlertEventTextBox = New System.Windows.Forms.TextBox
        Me.AlertEventButton = NewBrowse()
        Me.ReminderPictureBox = New System.Windows.Forms.PictureBox
        Me.ReminderEventLabel = NewLabel("Reminder:")
        Me.ReminderEventTextBox = New System.Windows.Forms.TextBox
        Me.ReminderEventButton = NewBrowse()
        Me.IncomingChatPictureBox = New System.Windows.Forms.PictureBox
        Me.ChatMessageReceivedLabel = NewLabel("Chat message:")
        Me.ChatMessageReceivedTextBox = New System.Windows.Forms.TextBox
        Me.ChatMessageReceivedButton = NewBrowse()
        Me.PhoneMessageReceivedPictureBox = New System.Windows.Forms.PictureBox
        Me.PhoneMessageReceivedLabel = NewLabel("Phone message:")
        Me.PhoneMessageReceivedTextBox = New System.Windows.Forms.TextBox
        Me.PhoneMessageReceivedButton = NewBrowse()
        AddRow(Me.SoundsTab, 8, Me.PlaySoundsCheckBox)
        AddRow(Me.SoundsTab, 34, Me.UserLoggedOnPictureBox, Me.UserLoggedOnLabel, Me.UserLoggedOnTextBox, Me.UserLoggedOnButton)
        AddRow(Me.SoundsTab, 60, Me.UserLoggedOffPictureBox, Me.UserLoggedOffLabel, Me.UserLoggedOffTextBox, Me.UserLoggedOffButton)
        AddRow(Me.SoundsTab, 86, Me.NewMessagePictureBox, Me.NewMessageArrivalLabel, Me.NewMessageArrivalTextBox, Me.NewMessageArrivalButton)
        AddRow(Me.SoundsTab, 112, Me.AlertPictureBox, Me.AlertEventLabel, Me.AlertEventTextBox, Me.AlertEventButton)
        AddRow(Me.SoundsTab, 138, Me.ReminderPictureBox, Me.ReminderEventLabel, Me.ReminderEventTextBox, Me.ReminderEventButton)
        AddRow(Me.SoundsTab, 164, Me.IncomingChatPictureBox, Me.ChatMessageReceivedLabel, Me.ChatMessageReceivedTextBox, Me.ChatMessageReceivedButton)
        AddRow(Me.SoundsTab, 190, Me.PhoneMessageReceivedPictureBox, Me.PhoneMessageReceivedLabel, Me.PhoneMessageReceivedTextBox, Me.PhoneMessageReceivedButton)


        'MainTabControl
        Me.MainTabControl.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.SystemOptionsTab, Me.LogonTab, Me.AppearanceTab, Me.SoundsTab})
        Me.MainTabControl.ImageList = Me.TabImageList
        Me.MainTabControl.SetBounds(8, 48, 500, 340)
        Me.MainTabControl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AddHandler Me.MainTabControl.SelectedIndexChanged, AddressOf Me.OnTabSelectionChanged

        'OkButton / CancelButton
        Me.OkButton.Text = "&OK"
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.SetBounds(308, 398, 96, 36)
        Me.OkButton.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.SetBounds(412, 398, 96, 36)
        Me.CancelButton.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

        'AutoLogonOptionsPage
        Me.ClientSize = New System.Drawing.Size(516, 444)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelButton)
        MyBase.AcceptButton = Me.OkButton
        MyBase.CancelButton = Me.CancelButton
        Me.Caption = "Options"
        Me.CloseVisible = True
        Me.Name = "AutoLogonOptionsPage"
        Me.ResumeLayout(False)
    End Sub

    Private Shared Function NewLabel(ByVal Text As String) As System.Windows.Forms.Label
        Dim lbl As New System.Windows.Forms.Label
        lbl.Text = Text
        lbl.BackColor = System.Drawing.Color.Transparent
        Return lbl
    End Function

    Private Shared Function NewCheck(ByVal Text As String) As System.Windows.Forms.CheckBox
        Dim chk As New System.Windows.Forms.CheckBox
        chk.Text = Text
        chk.Width = 300
        Return chk
    End Function

    Private Shared Function NewBrowse() As System.Windows.Forms.Button
        Dim btn As New System.Windows.Forms.Button
        btn.Text = "..."
        btn.Width = 28
        Return btn
    End Function

    ''' <summary>
    ''' Puts the controls side by side at height y: pictures 20 wide, labels 150, colour panels 40,
    ''' boxes and lists 200, the rest as wide as they are.
    ''' </summary>
    Private Shared Sub AddRow(ByVal Parent As System.Windows.Forms.Control, ByVal y As Integer, ByVal ParamArray Items() As System.Windows.Forms.Control)
        Dim x As Integer = 8
        For Each ctl As System.Windows.Forms.Control In Items
            If TypeOf ctl Is System.Windows.Forms.PictureBox Then
                ctl.Width = 20
            ElseIf TypeOf ctl Is System.Windows.Forms.Label Then
                ctl.Width = 150
            ElseIf TypeOf ctl Is System.Windows.Forms.Panel Then
                ctl.Width = 40
                ctl.BackColor = System.Drawing.Color.White
                CType(ctl, System.Windows.Forms.Panel).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            ElseIf TypeOf ctl Is System.Windows.Forms.TextBox OrElse TypeOf ctl Is System.Windows.Forms.ComboBox Then
                ctl.Width = 200
            End If
            ctl.SetBounds(x, y, ctl.Width, 22)
            Parent.Controls.Add(ctl)
            x += ctl.Width + 6
        Next
    End Sub

End Class

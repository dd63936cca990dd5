Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm

    Private Sub OnTabSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        HelpProvider.SetHelpNavigator(Me.MainTabControl.SelectedTab, HelpNavigator.Topic)
        HelpProvider.SetHelpNavigator(Me, HelpNavigator.Topic)
        If MainTabControl.SelectedTab Is SystemOptionsTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#1353838065")
            HelpProvider.SetHelpKeyword(Me, "#1255174830")
        ElseIf MainTabControl.SelectedTab Is LogonTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#555775092")
            HelpProvider.SetHelpKeyword(Me, "#1040959048")
        ElseIf MainTabControl.SelectedTab Is AppearanceTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#1340210447")
            HelpProvider.SetHelpKeyword(Me, "#2017756346")
        End If
    End Sub
End Class

Partial Public Class AutoLogonOptionsPage

    Private Sub AutoLogonOptionsPage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AllowChatCheckBox.Checked = AppSettings.LogEnabled
        AllowFileTransfersCheckBox.Checked = AppSettings.ShowHints
        ChunkSizeComboBox.Text = AppSettings.MaxCacheSize.ToString
        MaximumAttachmentSizeComboBox.Text = AppSettings.MaxMemoryBytes.ToString
        DownLoadPathTextBox.Text = AppSettings.DocumentsFolder
        InboxWarningLimitComboBox.Text = AppSettings.MinMemoryBytes.ToString
        AnnounceServerCheckBox.Checked = AppSettings.RememberWindow
        ServerDescriptionTextBox.Text = AppSettings.TimeFormat

        AutoLogonCheckBox.Checked = AppSettings.AutoRefresh
        AutoSetStatusCheckBox.Checked = AppSettings.UseCompression
        For Each Status As RemotingObjects.EmployeeStatus In AppState.EmployeeService.GetEmployeeStatuses("")
            EmployeeStatusInComboBox.Items.Add(Status)
            EmployeeStatusOutComboBox.Items.Add(Status)
        Next
        StaffHelpers.SelectItemByKey(EmployeeStatusInComboBox, AppSettings.ColumnCount)
        StaffHelpers.SelectItemByKey(EmployeeStatusOutComboBox, AppSettings.LineSpacing)
        SignOutCommentTextBox.Text = AppSettings.DateFormat

        TitleBarStartColorPanel.BackColor = AppSettings.BorderColor
        TitleBarEndColorPanel.BackColor = AppSettings.AccentColor
        TitleBarForeColorPanel.BackColor = AppSettings.CaptionColor
        LabelForeColorPanel.BackColor = AppSettings.LabelColor
        TextForeColorPanel.BackColor = AppSettings.TextColor
        TextBackColorPanel.BackColor = AppSettings.HeaderColor
        AvailableStatusColorPanel.BackColor = AppSettings.BackColor
        UnAvailableStatusColorPanel.BackColor = AppSettings.HighlightColor
        NormalButtonTextColorPanel.BackColor = AppSettings.SelectionColor
        HoverButtonTextColorPanel.BackColor = AppSettings.ErrorColor
        DisabledButtonTextColorPanel.BackColor = AppSettings.DisabledColor
        NormalButtonImageTextBox.Text = AppSettings.ThemeName
        HoverButtonImageTextBox.Text = AppSettings.DefaultTemplate
        PressedButtonImageTextBox.Text = AppSettings.Signature
        DisabledButtonImageTextBox.Text = AppSettings.FooterText
        BackgroundImageTextBox.Text = AppSettings.FontName

        PlaySoundsCheckBox.Checked = AppSettings.HighContrast
        UserLoggedOnTextBox.Text = AppSettings.TitleText
        UserLoggedOffTextBox.Text = AppSettings.SubtitleText
        NewMessageArrivalTextBox.Text = AppSettings.ReportTitle
        AlertEventTextBox.Text = AppSettings.ExportPath
        ReminderEventTextBox.Text = AppSettings.SortOrder
        ChatMessageReceivedTextBox.Text = AppSettings.FilterExpression
        PhoneMessageReceivedTextBox.Text = AppSettings.ExportFormat
    End Sub

    ' OK puts the changes into the settings and tells the open windows once; Cancel just closes
    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        AppSettings._suppressNotify = True
        AppSettings.LogEnabled = AllowChatCheckBox.Checked
        AppSettings.ShowHints = AllowFileTransfersCheckBox.Checked
        AppSettings.MaxCacheSize = CInt(Val(ChunkSizeComboBox.Text))
        AppSettings.MaxMemoryBytes = CLng(Val(MaximumAttachmentSizeComboBox.Text))
        AppSettings.DocumentsFolder = DownLoadPathTextBox.Text
        AppSettings.MinMemoryBytes = CLng(Val(InboxWarningLimitComboBox.Text))
        AppSettings.RememberWindow = AnnounceServerCheckBox.Checked
        AppSettings.TimeFormat = ServerDescriptionTextBox.Text

        AppSettings.AutoRefresh = AutoLogonCheckBox.Checked
        AppSettings.UseCompression = AutoSetStatusCheckBox.Checked
        If Not EmployeeStatusInComboBox.SelectedItem Is Nothing Then AppSettings.ColumnCount = StaffHelpers.GetSelectedKey(EmployeeStatusInComboBox)
        If Not EmployeeStatusOutComboBox.SelectedItem Is Nothing Then AppSettings.LineSpacing = StaffHelpers.GetSelectedKey(EmployeeStatusOutComboBox)
        AppSettings.DateFormat = SignOutCommentTextBox.Text

        AppSettings.BorderColor = TitleBarStartColorPanel.BackColor
        AppSettings.AccentColor = TitleBarEndColorPanel.BackColor
        AppSettings.CaptionColor = TitleBarForeColorPanel.BackColor
        AppSettings.LabelColor = LabelForeColorPanel.BackColor
        AppSettings.TextColor = TextForeColorPanel.BackColor
        AppSettings.HeaderColor = TextBackColorPanel.BackColor
        AppSettings.BackColor = AvailableStatusColorPanel.BackColor
        AppSettings.SelectionColor = NormalButtonTextColorPanel.BackColor
        AppSettings.ErrorColor = HoverButtonTextColorPanel.BackColor
        AppSettings.DisabledColor = DisabledButtonTextColorPanel.BackColor
        AppSettings.ThemeName = NormalButtonImageTextBox.Text
        AppSettings.DefaultTemplate = HoverButtonImageTextBox.Text
        AppSettings.Signature = PressedButtonImageTextBox.Text
        AppSettings.FooterText = DisabledButtonImageTextBox.Text
        AppSettings.FontName = BackgroundImageTextBox.Text

        AppSettings.HighContrast = PlaySoundsCheckBox.Checked
        AppSettings.TitleText = UserLoggedOnTextBox.Text
        AppSettings.SubtitleText = UserLoggedOffTextBox.Text
        AppSettings.ReportTitle = NewMessageArrivalTextBox.Text
        AppSettings.ExportPath = AlertEventTextBox.Text
        AppSettings.SortOrder = ReminderEventTextBox.Text
        AppSettings.FilterExpression = ChatMessageReceivedTextBox.Text
        AppSettings.ExportFormat = PhoneMessageReceivedTextBox.Text
        AppSettings._suppressNotify = False
        AppSettings.HighlightColor = UnAvailableStatusColorPanel.BackColor

        ' The server answers the search for servers as the settings now say
        If AppSettings.StartupEnabled Then RemotingBootstrap.ReloadConnection()
    End Sub

    Private Sub OnColorButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles TitleBarStartColorButton.Click, TitleBarEndColorButton.Click, TitleBarForeColorButton.Click, LabelForeColorButton.Click, TextForeColorButton.Click, TextBackColorButton.Click, AvailableStatusColorButton.Click, UnAvailableStatusColorButton.Click, NormalButtonTextColorButton.Click, HoverButtonTextColorButton.Click, DisabledButtonTextColorButton.Click
        Dim Swatch As Control = BrowsedControl(sender)
        ColorDialog.Color = Swatch.BackColor
        If ColorDialog.ShowDialog(Me) = DialogResult.OK Then Swatch.BackColor = ColorDialog.Color
    End Sub

    Private Sub OnFileButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles NormalButtonImageButton.Click, HoverButtonImageButton.Click, PressedButtonImageButton.Click, DisabledButtonImageButton.Click, BackgroundImageButton.Click, UserLoggedOnButton.Click, UserLoggedOffButton.Click, NewMessageArrivalButton.Click, AlertEventButton.Click, ReminderEventButton.Click, ChatMessageReceivedButton.Click, PhoneMessageReceivedButton.Click
        Dim Box As Control = BrowsedControl(sender)
        FileDialog.FileName = Box.Text
        If FileDialog.ShowDialog(Me) = DialogResult.OK Then Box.Text = FileDialog.FileName
    End Sub

    Private Sub FolderButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FolderButton.Click
        FolderDialog.SelectedPath = DownLoadPathTextBox.Text
        If FolderDialog.ShowDialog(Me) = DialogResult.OK Then DownLoadPathTextBox.Text = FolderDialog.SelectedPath
    End Sub

    ' The field a browse button fills: the control just before it on its row
    Private Function BrowsedControl(ByVal Button As Control) As Control
        Return Button.Parent.Controls(Button.Parent.Controls.GetChildIndex(Button) - 1)
    End Function

End Class

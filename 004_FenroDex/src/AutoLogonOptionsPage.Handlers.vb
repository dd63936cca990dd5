' Shows application settings on three tabs and writes them back to the settings object. On load,
' each control is filled from a setting. OK writes the same control-to-setting pairs back, with
' notification held off until the last write, and restarts the remoting connection when this
' instance is a server. The browse buttons share one colour dialog, one file dialog and one folder
' dialog. Each button finds the control it edits by its position among its siblings. Changing tabs
' moves the help target to a topic keyword for the new tab.
Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm

    Private Sub OnTabSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Both the selected tab and the form get the Topic navigator before their keywords change,
        ' so F1 opens a keyword as a topic. If the selected tab is none of the three known tabs,
        ' the navigator still changes but the earlier keywords stay in place.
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
        ' Each control is paired with one setting here, and OkButton_Click writes the same pairs
        ' back. A control that is added or renamed must be changed in both places.
        AllowChatCheckBox.Checked = AppSettings.ChatEnabled
        AllowFileTransfersCheckBox.Checked = AppSettings.TransfersEnabled
        ChunkSizeComboBox.Text = AppSettings.ChunkSize.ToString
        MaximumAttachmentSizeComboBox.Text = AppSettings.MaximumAttachmentSize.ToString
        DownLoadPathTextBox.Text = AppSettings.DocumentsFolder
        InboxWarningLimitComboBox.Text = AppSettings.MinMemoryBytes.ToString
        AnnounceServerCheckBox.Checked = AppSettings.AnnounceServer
        ServerDescriptionTextBox.Text = AppSettings.ServerDescription

        AutoLogonCheckBox.Checked = AppSettings.AutoLogonEnabled
        AutoSetStatusCheckBox.Checked = AppSettings.AutoSetStatus
        ' Both status lists get the same objects from one call with an empty argument. The lists
        ' must be filled before the stored IDs are selected below, because a selection can only
        ' match an item that is already in the list.
        For Each Status As RemotingObjects.EmployeeStatus In AppState.EmployeeService.GetEmployeeStatuses("")
            EmployeeStatusInComboBox.Items.Add(Status)
            EmployeeStatusOutComboBox.Items.Add(Status)
        Next
        ' The selection is made by key rather than by index, so the order in which the service
        ' returns statuses does not matter.
        StaffHelpers.SelectItemByKey(EmployeeStatusInComboBox, AppSettings.EmployeeStatusInID)
        StaffHelpers.SelectItemByKey(EmployeeStatusOutComboBox, AppSettings.EmployeeStatusOutID)
        SignOutCommentTextBox.Text = AppSettings.SignOutComment

        TitleBarStartColorPanel.BackColor = AppSettings.TitleBarStartColor
        TitleBarEndColorPanel.BackColor = AppSettings.TitleBarEndColor
        TitleBarForeColorPanel.BackColor = AppSettings.CaptionColor
        LabelForeColorPanel.BackColor = AppSettings.LabelColor
        TextForeColorPanel.BackColor = AppSettings.TextColor
        TextBackColorPanel.BackColor = AppSettings.HeaderColor
        AvailableStatusColorPanel.BackColor = AppSettings.AvailableStatusColor
        UnAvailableStatusColorPanel.BackColor = AppSettings.UnavailableStatusColor
        NormalButtonTextColorPanel.BackColor = AppSettings.SelectionColor
        HoverButtonTextColorPanel.BackColor = AppSettings.ErrorColor
        DisabledButtonTextColorPanel.BackColor = AppSettings.DisabledColor
        NormalButtonImageTextBox.Text = AppSettings.ThemeName
        HoverButtonImageTextBox.Text = AppSettings.DefaultTemplate
        PressedButtonImageTextBox.Text = AppSettings.Signature
        DisabledButtonImageTextBox.Text = AppSettings.FooterText
        BackgroundImageTextBox.Text = AppSettings.BackgroundImage

        PlaySoundsCheckBox.Checked = AppSettings.PlaySounds
        UserLoggedOnTextBox.Text = AppSettings.UserLoggedOnSound
        UserLoggedOffTextBox.Text = AppSettings.UserLoggedOffSound
        NewMessageArrivalTextBox.Text = AppSettings.NewMessageSound
        AlertEventTextBox.Text = AppSettings.AlertSound
        ReminderEventTextBox.Text = AppSettings.ReminderSound
        ChatMessageReceivedTextBox.Text = AppSettings.ChatMessageSound
        PhoneMessageReceivedTextBox.Text = AppSettings.ExportFormat
    End Sub

    ' OK puts the changes into the settings and tells the open windows once; Cancel just closes
    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
        ' Every write between here and the reset to False happens while _suppressNotify is True.
        AppSettings._suppressNotify = True
        AppSettings.ChatEnabled = AllowChatCheckBox.Checked
        AppSettings.TransfersEnabled = AllowFileTransfersCheckBox.Checked
        ' Val reads the leading number and ignores the rest, so "64 KB" gives 64 and text that is
        ' not a number gives 0. CInt then rounds the value and throws an OverflowException when it
        ' is outside the Integer range, for example "1e10".
        AppSettings.ChunkSize = CInt(Val(ChunkSizeComboBox.Text))
        AppSettings.MaximumAttachmentSize = CLng(Val(MaximumAttachmentSizeComboBox.Text))
        AppSettings.DocumentsFolder = DownLoadPathTextBox.Text
        AppSettings.MinMemoryBytes = CLng(Val(InboxWarningLimitComboBox.Text))
        AppSettings.AnnounceServer = AnnounceServerCheckBox.Checked
        AppSettings.ServerDescription = ServerDescriptionTextBox.Text

        AppSettings.AutoLogonEnabled = AutoLogonCheckBox.Checked
        AppSettings.AutoSetStatus = AutoSetStatusCheckBox.Checked
        ' When no status is selected, the stored ID is left as it was instead of being cleared.
        If Not EmployeeStatusInComboBox.SelectedItem Is Nothing Then AppSettings.EmployeeStatusInID = StaffHelpers.GetSelectedKey(EmployeeStatusInComboBox)
        If Not EmployeeStatusOutComboBox.SelectedItem Is Nothing Then AppSettings.EmployeeStatusOutID = StaffHelpers.GetSelectedKey(EmployeeStatusOutComboBox)
        AppSettings.SignOutComment = SignOutCommentTextBox.Text

        AppSettings.TitleBarStartColor = TitleBarStartColorPanel.BackColor
        AppSettings.TitleBarEndColor = TitleBarEndColorPanel.BackColor
        AppSettings.CaptionColor = TitleBarForeColorPanel.BackColor
        AppSettings.LabelColor = LabelForeColorPanel.BackColor
        AppSettings.TextColor = TextForeColorPanel.BackColor
        AppSettings.HeaderColor = TextBackColorPanel.BackColor
        AppSettings.AvailableStatusColor = AvailableStatusColorPanel.BackColor
        AppSettings.SelectionColor = NormalButtonTextColorPanel.BackColor
        AppSettings.ErrorColor = HoverButtonTextColorPanel.BackColor
        AppSettings.DisabledColor = DisabledButtonTextColorPanel.BackColor
        AppSettings.ThemeName = NormalButtonImageTextBox.Text
        AppSettings.DefaultTemplate = HoverButtonImageTextBox.Text
        AppSettings.Signature = PressedButtonImageTextBox.Text
        AppSettings.FooterText = DisabledButtonImageTextBox.Text
        AppSettings.BackgroundImage = BackgroundImageTextBox.Text

        AppSettings.PlaySounds = PlaySoundsCheckBox.Checked
        AppSettings.UserLoggedOnSound = UserLoggedOnTextBox.Text
        AppSettings.UserLoggedOffSound = UserLoggedOffTextBox.Text
        AppSettings.NewMessageSound = NewMessageArrivalTextBox.Text
        AppSettings.AlertSound = AlertEventTextBox.Text
        AppSettings.ReminderSound = ReminderEventTextBox.Text
        AppSettings.ChatMessageSound = ChatMessageReceivedTextBox.Text
        AppSettings.ExportFormat = PhoneMessageReceivedTextBox.Text
        ' UnavailableStatusColor is written after the flag goes back to False, so it is the only
        ' assignment in this method made with notification allowed. If it is moved above this
        ' line, every write in the method will be suppressed.
        AppSettings._suppressNotify = False
        AppSettings.UnavailableStatusColor = UnAvailableStatusColorPanel.BackColor

        ' The server answers the search for servers as the settings now say
        If AppSettings.IsServer Then RemotingBootstrap.ReloadConnection()
    End Sub

    Private Sub OnColorButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles TitleBarStartColorButton.Click, TitleBarEndColorButton.Click, TitleBarForeColorButton.Click, LabelForeColorButton.Click, TextForeColorButton.Click, TextBackColorButton.Click, AvailableStatusColorButton.Click, UnAvailableStatusColorButton.Click, NormalButtonTextColorButton.Click, HoverButtonTextColorButton.Click, DisabledButtonTextColorButton.Click
        ' The dialog opens with the swatch's current colour. The panel's BackColor is the only
        ' place the chosen colour is kept until OK saves it.
        Dim Swatch As Control = BrowsedControl(sender)
        ColorDialog.Color = Swatch.BackColor
        ' Cancel leaves the swatch as it was.
        If ColorDialog.ShowDialog(Me) = DialogResult.OK Then Swatch.BackColor = ColorDialog.Color
    End Sub

    Private Sub OnFileButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles NormalButtonImageButton.Click, HoverButtonImageButton.Click, PressedButtonImageButton.Click, DisabledButtonImageButton.Click, BackgroundImageButton.Click, UserLoggedOnButton.Click, UserLoggedOffButton.Click, NewMessageArrivalButton.Click, AlertEventButton.Click, ReminderEventButton.Click, ChatMessageReceivedButton.Click, PhoneMessageReceivedButton.Click
        Dim Box As Control = BrowsedControl(sender)
        ' Setting FileName first makes the dialog open on the current path, and Cancel keeps the
        ' existing text.
        FileDialog.FileName = Box.Text
        If FileDialog.ShowDialog(Me) = DialogResult.OK Then Box.Text = FileDialog.FileName
    End Sub

    Private Sub FolderButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FolderButton.Click
        ' The folder dialog opens at the current download path, and the text box only changes on
        ' OK.
        FolderDialog.SelectedPath = DownLoadPathTextBox.Text
        If FolderDialog.ShowDialog(Me) = DialogResult.OK Then DownLoadPathTextBox.Text = FolderDialog.SelectedPath
    End Sub

    ' The field a browse button fills: the control just before it on its row
    Private Function BrowsedControl(ByVal Button As Control) As Control
        ' GetChildIndex gives the button's position in its parent's Controls collection, and the
        ' control one place before it is returned. For example, a button at index 3 returns the
        ' control at index 2. The button must not be at index 0, because index -1 makes the
        ' collection throw.
        Return Button.Parent.Controls(Button.Parent.Controls.GetChildIndex(Button) - 1)
    End Function

End Class

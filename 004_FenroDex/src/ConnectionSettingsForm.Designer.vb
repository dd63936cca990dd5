Partial Class ConnectionSettingsForm
    Inherits TitleBarForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ConnectionSettingsForm))
        Me.PortLabel = New System.Windows.Forms.Label
        Me.ServerPortBox = New PortTextBox
        Me.ServerLabel = New System.Windows.Forms.Label
        Me.ServerNameBox = New System.Windows.Forms.TextBox
        Me.IsServerCheck = New System.Windows.Forms.CheckBox
        Me.ClientPortBox = New PortTextBox
        Me.ClientPortLabel = New System.Windows.Forms.Label
        Me.RouterIpBox = New System.Windows.Forms.TextBox
        Me.RouterIpLabel = New System.Windows.Forms.Label
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AutoConnectCheck = New System.Windows.Forms.CheckBox
        Me.CancelBtn = New SkinnedButton
        Me.OkButton = New SkinnedButton
        Me.LocateServersButton = New SkinnedButton
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.HintLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.BackColor = System.Drawing.Color.Transparent
        Me.PortLabel.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 1248208216), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PortLabel.Location = New System.Drawing.Point(12, 148)
        Me.PortLabel.Name = TextDecoder.DecodeText("", 243833195)
        Me.PortLabel.Size = New System.Drawing.Size(73, 17)
        Me.PortLabel.TabIndex = 5
        Me.PortLabel.Text = TextDecoder.DecodeText("", 1582180877)
        Me.PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ServerPortBox
        '
        Me.ServerPortBox.BackColor = System.Drawing.Color.MediumBlue
        Me.ServerPortBox.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 12665449), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerPortBox.ForeColor = System.Drawing.Color.White
        Me.ServerPortBox.Location = New System.Drawing.Point(12, 164)
        Me.ServerPortBox.Maximum = 65000
        Me.ServerPortBox.MaxLength = 5
        Me.ServerPortBox.Minimum = 0
        Me.ServerPortBox.Name = "txtServerPort"
        Me.ServerPortBox.TabIndex = 6
        Me.ServerPortBox.Text = ""
        Me.ServerPortBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MainToolTip.SetToolTip(Me.ServerPortBox, TextDecoder.DecodeText("", 1428265907))
        '
        'ServerLabel
        '
        Me.ServerLabel.AutoSize = True
        Me.ServerLabel.BackColor = System.Drawing.Color.Transparent
        Me.ServerLabel.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 1055828384), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ServerLabel.Location = New System.Drawing.Point(12, 60)
        Me.ServerLabel.Name = TextDecoder.DecodeText("", 535275147)
        Me.ServerLabel.Size = New System.Drawing.Size(45, 17)
        Me.ServerLabel.TabIndex = 1
        Me.ServerLabel.Text = TextDecoder.DecodeText("", 818043234)
        Me.ServerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ServerNameBox
        '
        Me.ServerNameBox.BackColor = System.Drawing.Color.MediumBlue
        Me.ServerNameBox.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 226368880), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerNameBox.ForeColor = System.Drawing.Color.White
        Me.ServerNameBox.Location = New System.Drawing.Point(12, 76)
        Me.ServerNameBox.MaxLength = 30
        Me.ServerNameBox.Name = TextDecoder.DecodeText("", 534593155)
        Me.ServerNameBox.Size = New System.Drawing.Size(212, 21)
        Me.ServerNameBox.TabIndex = 2
        Me.ServerNameBox.Text = TextDecoder.DecodeText("", 1419116862)
        Me.MainToolTip.SetToolTip(Me.ServerNameBox, TextDecoder.DecodeText("", 105669606))
        '
        'IsServerCheck
        '
        Me.IsServerCheck.BackColor = System.Drawing.Color.Transparent
        Me.IsServerCheck.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsServerCheck.ForeColor = System.Drawing.Color.Black
        Me.IsServerCheck.Location = New System.Drawing.Point(100, 56)
        Me.IsServerCheck.Name = "chkIsServer"
        Me.IsServerCheck.Size = New System.Drawing.Size(124, 15)
        Me.IsServerCheck.TabIndex = 0
        Me.IsServerCheck.Text = " Start as Server (On Startup Only)"
        Me.IsServerCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MainToolTip.SetToolTip(Me.IsServerCheck, "Disconnects from server then starts in server mode only at application startup wh" & _
                "en this option is checked on")
        '
        'ClientPortBox
        '
        Me.ClientPortBox.BackColor = System.Drawing.Color.MediumBlue
        Me.ClientPortBox.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 414691901), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientPortBox.ForeColor = System.Drawing.Color.White
        Me.ClientPortBox.Location = New System.Drawing.Point(124, 164)
        Me.ClientPortBox.Maximum = 65000
        Me.ClientPortBox.MaxLength = 5
        Me.ClientPortBox.Minimum = 0
        Me.ClientPortBox.Name = "txtClientPort"
        Me.ClientPortBox.TabIndex = 8
        Me.ClientPortBox.Text = ""
        Me.ClientPortBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MainToolTip.SetToolTip(Me.ClientPortBox, TextDecoder.DecodeText("", 904381468))
        '
        'ClientPortLabel
        '
        Me.ClientPortLabel.AutoSize = True
        Me.ClientPortLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClientPortLabel.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 953550258), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientPortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClientPortLabel.Location = New System.Drawing.Point(124, 148)
        Me.ClientPortLabel.Name = TextDecoder.DecodeText("", 1840407968)
        Me.ClientPortLabel.Size = New System.Drawing.Size(69, 17)
        Me.ClientPortLabel.TabIndex = 7
        Me.ClientPortLabel.Text = TextDecoder.DecodeText("", 767714946)
        Me.ClientPortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RouterIpBox
        '
        Me.RouterIpBox.BackColor = System.Drawing.Color.MediumBlue
        Me.RouterIpBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouterIpBox.ForeColor = System.Drawing.Color.White
        Me.RouterIpBox.Location = New System.Drawing.Point(12, 120)
        Me.RouterIpBox.MaxLength = 30
        Me.RouterIpBox.Name = "txtRouterIP"
        Me.RouterIpBox.Size = New System.Drawing.Size(212, 21)
        Me.RouterIpBox.TabIndex = 4
        Me.RouterIpBox.Text = ""
        Me.MainToolTip.SetToolTip(Me.RouterIpBox, "The server name or i-p address where the server is started. Note: to enter an ip " & _
                "address the form Server//Port must be valid 000.000.000.000")
        '
        'RouterIpLabel
        '
        Me.RouterIpLabel.AutoSize = True
        Me.RouterIpLabel.BackColor = System.Drawing.Color.Transparent
        Me.RouterIpLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouterIpLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RouterIpLabel.Location = New System.Drawing.Point(12, 104)
        Me.RouterIpLabel.Name = "lblRouterIP"
        Me.RouterIpLabel.Size = New System.Drawing.Size(107, 17)
        Me.RouterIpLabel.TabIndex = 3
        Me.RouterIpLabel.Text = "Server IP Address:"
        Me.RouterIpLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AutoConnectCheck
        '
        Me.AutoConnectCheck.BackColor = System.Drawing.Color.Transparent
        Me.AutoConnectCheck.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoConnectCheck.ForeColor = System.Drawing.Color.Black
        Me.AutoConnectCheck.Location = New System.Drawing.Point(16, 196)
        Me.AutoConnectCheck.Name = "chkAutoConnect"
        Me.AutoConnectCheck.Size = New System.Drawing.Size(148, 15)
        Me.AutoConnectCheck.TabIndex = 9
        Me.AutoConnectCheck.Text = "AutoConnect"
        Me.AutoConnectCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MainToolTip.SetToolTip(Me.AutoConnectCheck, "When checked automatically client will connect to server. Otherwise only open your" & _
                " client. ")
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelBtn.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelBtn.BackgroundImage = CType(resources.GetObject(TextDecoder.DecodeText("", 149625262)), System.Drawing.Image)
        Me.CancelBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelBtn.ForeColor = System.Drawing.Color.White
        Me.ContextHelp.SetHelpKeyword(Me.CancelBtn, "49848")
        Me.ContextHelp.SetHelpNavigator(Me.CancelBtn, System.Windows.Forms.HelpNavigator.Topic)
        Me.CancelBtn.Location = New System.Drawing.Point(125, 220)
        Me.CancelBtn.Name = "btnCancel"
        Me.CancelBtn.NormalImage = CType(resources.GetObject(TextDecoder.DecodeText("", 1657890516)), System.Drawing.Bitmap)
        Me.CancelBtn.PressedImage = CType(resources.GetObject(TextDecoder.DecodeText("", 280054699)), System.Drawing.Bitmap)
        Me.ContextHelp.SetShowHelp(Me.CancelBtn, True)
        Me.CancelBtn.Size = New System.Drawing.Size(88, 38)
        Me.CancelBtn.TabIndex = 11
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelBtn.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelBtn.FocusColor = System.Drawing.Color.Red
        Me.CancelBtn.NormalColor = System.Drawing.Color.White
        Me.CancelBtn.MiddleWidth = 60
        Me.CancelBtn.LeftWidth = 20
        Me.CancelBtn.RightWidth = 20
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OkButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.OkButton.BackgroundImage = CType(resources.GetObject(TextDecoder.DecodeText("", 1493364795)), System.Drawing.Image)
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.White
        Me.ContextHelp.SetHelpKeyword(Me.OkButton, "49819")
        Me.ContextHelp.SetHelpNavigator(Me.OkButton, System.Windows.Forms.HelpNavigator.Topic)
        Me.OkButton.Location = New System.Drawing.Point(25, 220)
        Me.OkButton.Name = "btnOk"
        Me.OkButton.NormalImage = CType(resources.GetObject(TextDecoder.DecodeText("", 188939897)), System.Drawing.Bitmap)
        Me.OkButton.PressedImage = CType(resources.GetObject(TextDecoder.DecodeText("", 25062023)), System.Drawing.Bitmap)
        Me.ContextHelp.SetShowHelp(Me.OkButton, True)
        Me.OkButton.Size = New System.Drawing.Size(88, 38)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = "OK"
        Me.OkButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.OkButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OkButton.FocusColor = System.Drawing.Color.Red
        Me.OkButton.NormalColor = System.Drawing.Color.White
        Me.OkButton.MiddleWidth = 60
        Me.OkButton.LeftWidth = 20
        Me.OkButton.RightWidth = 20
        '
        'LocateServersButton
        '
        Me.LocateServersButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LocateServersButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.LocateServersButton.BackgroundImage = CType(resources.GetObject(TextDecoder.DecodeText("", 1524934329)), System.Drawing.Image)
        Me.LocateServersButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LocateServersButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.LocateServersButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocateServersButton.ForeColor = System.Drawing.Color.White
        Me.ContextHelp.SetHelpKeyword(Me.LocateServersButton, "46194")
        Me.ContextHelp.SetHelpNavigator(Me.LocateServersButton, System.Windows.Forms.HelpNavigator.Topic)
        Me.LocateServersButton.Location = New System.Drawing.Point(49, 264)
        Me.LocateServersButton.Name = TextDecoder.DecodeText("", 277246271)
        Me.LocateServersButton.NormalImage = CType(resources.GetObject(TextDecoder.DecodeText("", 1030969309)), System.Drawing.Bitmap)
        Me.LocateServersButton.PressedImage = CType(resources.GetObject(TextDecoder.DecodeText("", 1022286291)), System.Drawing.Bitmap)
        Me.ContextHelp.SetShowHelp(Me.LocateServersButton, True)
        Me.LocateServersButton.Size = New System.Drawing.Size(140, 38)
        Me.LocateServersButton.TabIndex = 12
        Me.LocateServersButton.Text = TextDecoder.DecodeText("", 1670555966)
        Me.LocateServersButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.LocateServersButton.DisabledColor = System.Drawing.Color.DimGray
        Me.LocateServersButton.FocusColor = System.Drawing.Color.Red
        Me.LocateServersButton.NormalColor = System.Drawing.Color.White
        Me.LocateServersButton.MiddleWidth = 60
        Me.LocateServersButton.LeftWidth = 20
        Me.LocateServersButton.RightWidth = 20
        '
        'ContextHelp
        '
        Me.ContextHelp.HelpNamespace = "Markets.chm"
        '
        'HintLabel
        '
        Me.HintLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.HintLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HintLabel.Location = New System.Drawing.Point(68, 312)
        Me.HintLabel.Name = "Label1"
        Me.HintLabel.Size = New System.Drawing.Size(99, 17)
        Me.HintLabel.TabIndex = 17
        Me.HintLabel.Text = "Ok - To Connect"
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ConnectionSettingsForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(238, 332)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.AutoConnectCheck)
        Me.Controls.Add(Me.LocateServersButton)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.RouterIpBox)
        Me.Controls.Add(Me.RouterIpLabel)
        Me.Controls.Add(Me.ClientPortBox)
        Me.Controls.Add(Me.ClientPortLabel)
        Me.Controls.Add(Me.ServerPortBox)
        Me.Controls.Add(Me.ServerNameBox)
        Me.Controls.Add(Me.ServerLabel)
        Me.Controls.Add(Me.PortLabel)
        Me.Controls.Add(Me.IsServerCheck)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.ContextHelp.SetHelpKeyword(Me, "44225")
        Me.ContextHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "ConnectionSettingsForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.CloseVisible = False
        Me.ContextHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Server"
        Me.Caption = TextDecoder.DecodeText("", 917340208)
        Me.TitleImage = CType(resources.GetObject(TextDecoder.DecodeText("", 629596219)), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.IsServerCheck, 0)
        Me.Controls.SetChildIndex(Me.PortLabel, 0)
        Me.Controls.SetChildIndex(Me.ServerLabel, 0)
        Me.Controls.SetChildIndex(Me.ServerNameBox, 0)
        Me.Controls.SetChildIndex(Me.ServerPortBox, 0)
        Me.Controls.SetChildIndex(Me.ClientPortLabel, 0)
        Me.Controls.SetChildIndex(Me.ClientPortBox, 0)
        Me.Controls.SetChildIndex(Me.RouterIpLabel, 0)
        Me.Controls.SetChildIndex(Me.RouterIpBox, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.LocateServersButton, 0)
        Me.Controls.SetChildIndex(Me.AutoConnectCheck, 0)
        Me.Controls.SetChildIndex(Me.HintLabel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServerLabel As System.Windows.Forms.Label
    Friend WithEvents ServerNameBox As System.Windows.Forms.TextBox
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents ServerPortBox As PortTextBox
    Friend WithEvents IsServerCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientPortBox As PortTextBox
    Friend WithEvents ClientPortLabel As System.Windows.Forms.Label
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents RouterIpBox As System.Windows.Forms.TextBox
    Friend WithEvents RouterIpLabel As System.Windows.Forms.Label
    Friend WithEvents CancelBtn As SkinnedButton
    Friend WithEvents OkButton As SkinnedButton
    Friend WithEvents LocateServersButton As SkinnedButton
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents AutoConnectCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
End Class

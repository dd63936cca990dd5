Partial Class RegistrationForm
    Inherits TitleBarForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents RegistrationKeyBox As System.Windows.Forms.TextBox
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents SubmitButton As SkinnedButton
    Friend WithEvents MachineIdLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents OkButton As SkinnedButton
    Friend WithEvents EmailBox As System.Windows.Forms.TextBox
    Friend WithEvents MachineIdBox As System.Windows.Forms.TextBox
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents RegistrationKeyLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RegistrationForm))
        Me.RegistrationKeyBox = New System.Windows.Forms.TextBox()
        Me.MachineIdBox = New System.Windows.Forms.TextBox()
        Me.CancelButton = New SkinnedButton()
        Me.OkButton = New SkinnedButton()
        Me.RegistrationKeyLabel = New System.Windows.Forms.Label()
        Me.MachineIdLabel = New System.Windows.Forms.Label()
        Me.EmailBox = New System.Windows.Forms.TextBox()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.SubmitButton = New SkinnedButton()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RegistrationKeyBox
        '
        Me.RegistrationKeyBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegistrationKeyBox.BackColor = System.Drawing.Color.MediumBlue
        Me.RegistrationKeyBox.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationKeyBox.ForeColor = System.Drawing.Color.White
        Me.RegistrationKeyBox.Location = New System.Drawing.Point(16, 144)
        Me.RegistrationKeyBox.MaxLength = 30
        Me.RegistrationKeyBox.Name = "txtRegistrationKey"
        Me.RegistrationKeyBox.Size = New System.Drawing.Size(222, 21)
        Me.RegistrationKeyBox.TabIndex = 5
        Me.RegistrationKeyBox.Text = ""
        '
        'MachineIdBox
        '
        Me.MachineIdBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MachineIdBox.BackColor = System.Drawing.Color.MediumBlue
        Me.MachineIdBox.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MachineIdBox.ForeColor = System.Drawing.Color.White
        Me.MachineIdBox.Location = New System.Drawing.Point(16, 64)
        Me.MachineIdBox.MaxLength = 30
        Me.MachineIdBox.Name = "txtMachineID"
        Me.MachineIdBox.ReadOnly = True
        Me.MachineIdBox.Size = New System.Drawing.Size(222, 21)
        Me.MachineIdBox.TabIndex = 1
        Me.MachineIdBox.Text = ""
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.White
        Me.CancelButton.Location = New System.Drawing.Point(133, 297)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(88, 38)
        Me.CancelButton.TabIndex = 8
        Me.CancelButton.Text = "取消"
        Me.CancelButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OkButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.OkButton.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.White
        Me.OkButton.Location = New System.Drawing.Point(29, 297)
        Me.OkButton.Name = "btnOk"
        Me.OkButton.NormalImage = CType(resources.GetObject("btnOk.NormalImage"), System.Drawing.Bitmap)
        Me.OkButton.PressedImage = CType(resources.GetObject("btnOk.PressedImage"), System.Drawing.Bitmap)
        Me.OkButton.Size = New System.Drawing.Size(88, 38)
        Me.OkButton.TabIndex = 7
        Me.OkButton.Text = "更新"
        Me.OkButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.OkButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OkButton.FocusColor = System.Drawing.Color.Red
        Me.OkButton.NormalColor = System.Drawing.Color.White
        Me.OkButton.MiddleWidth = 60
        Me.OkButton.LeftWidth = 20
        Me.OkButton.RightWidth = 20
        '
        'RegistrationKeyLabel
        '
        Me.RegistrationKeyLabel.AutoSize = True
        Me.RegistrationKeyLabel.BackColor = System.Drawing.Color.Transparent
        Me.RegistrationKeyLabel.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationKeyLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RegistrationKeyLabel.Location = New System.Drawing.Point(16, 128)
        Me.RegistrationKeyLabel.Name = "lblRegistrationKey"
        Me.RegistrationKeyLabel.Size = New System.Drawing.Size(197, 17)
        Me.RegistrationKeyLabel.TabIndex = 4
        Me.RegistrationKeyLabel.Text = "注册码: "
        '
        'MachineIdLabel
        '
        Me.MachineIdLabel.AutoSize = True
        Me.MachineIdLabel.BackColor = System.Drawing.Color.Transparent
        Me.MachineIdLabel.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MachineIdLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MachineIdLabel.Location = New System.Drawing.Point(16, 48)
        Me.MachineIdLabel.Name = "lblMachineID"
        Me.MachineIdLabel.Size = New System.Drawing.Size(70, 17)
        Me.MachineIdLabel.TabIndex = 0
        Me.MachineIdLabel.Text = "机器编号:"
        '
        'EmailBox
        '
        Me.EmailBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailBox.BackColor = System.Drawing.Color.MediumBlue
        Me.EmailBox.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailBox.ForeColor = System.Drawing.Color.White
        Me.EmailBox.Location = New System.Drawing.Point(16, 104)
        Me.EmailBox.MaxLength = 30
        Me.EmailBox.Name = "txtEmail"
        Me.EmailBox.Size = New System.Drawing.Size(222, 21)
        Me.EmailBox.TabIndex = 3
        Me.EmailBox.Text = ""
        '
        'EmailLabel
        '
        Me.EmailLabel.AutoSize = True
        Me.EmailLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmailLabel.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailLabel.Location = New System.Drawing.Point(16, 88)
        Me.EmailLabel.Name = "lblEmail"
        Me.EmailLabel.Size = New System.Drawing.Size(36, 17)
        Me.EmailLabel.TabIndex = 2
        Me.EmailLabel.Text = "邮箱:"
        '
        'SubmitButton
        '
        Me.SubmitButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SubmitButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.SubmitButton.BackgroundImage = CType(resources.GetObject("btnSubmit.BackgroundImage"), System.Drawing.Image)
        Me.SubmitButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubmitButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SubmitButton.Font = New System.Drawing.Font("微软雅黑", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubmitButton.ForeColor = System.Drawing.Color.White
        Me.SubmitButton.Location = New System.Drawing.Point(16, 176)
        Me.SubmitButton.Name = "btnSubmit"
        Me.SubmitButton.NormalImage = CType(resources.GetObject("btnSubmit.NormalImage"), System.Drawing.Bitmap)
        Me.SubmitButton.PressedImage = CType(resources.GetObject("btnSubmit.PressedImage"), System.Drawing.Bitmap)
        Me.SubmitButton.Size = New System.Drawing.Size(224, 38)
        Me.SubmitButton.TabIndex = 6
        Me.SubmitButton.Text = "申请注册码"
        Me.SubmitButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.SubmitButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SubmitButton.FocusColor = System.Drawing.Color.Red
        Me.SubmitButton.NormalColor = System.Drawing.Color.White
        Me.SubmitButton.MiddleWidth = 60
        Me.SubmitButton.LeftWidth = 20
        Me.SubmitButton.RightWidth = 20
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "urchin.chm"
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.Transparent
        Me.InfoLabel.Font = New System.Drawing.Font("微软雅黑", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Location = New System.Drawing.Point(8, 224)
        Me.InfoLabel.Name = "lblInfo"
        Me.InfoLabel.Size = New System.Drawing.Size(240, 64)
        Me.InfoLabel.TabIndex = 17
        Me.InfoLabel.Text = "请向开发者申请注册码.开发者联系方式在主页面的帮助菜单中."
        '
        'RegistrationForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(250, 338)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.SubmitButton)
        Me.Controls.Add(Me.EmailBox)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.RegistrationKeyBox)
        Me.Controls.Add(Me.MachineIdBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.RegistrationKeyLabel)
        Me.Controls.Add(Me.MachineIdLabel)
        Me.HelpProvider.SetHelpKeyword(Me, "occf_permit.htm")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "RegistrationForm"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Caption = "软件注册"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.MachineIdLabel, 0)
        Me.Controls.SetChildIndex(Me.RegistrationKeyLabel, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.MachineIdBox, 0)
        Me.Controls.SetChildIndex(Me.RegistrationKeyBox, 0)
        Me.Controls.SetChildIndex(Me.EmailLabel, 0)
        Me.Controls.SetChildIndex(Me.EmailBox, 0)
        Me.Controls.SetChildIndex(Me.SubmitButton, 0)
        Me.Controls.SetChildIndex(Me.InfoLabel, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

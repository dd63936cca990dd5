Partial Class LoginForm
    Inherits FenroDex.TitleBarForm

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As FenroDex.SkinnedButton
    Friend Shadows WithEvents CancelButton As FenroDex.SkinnedButton
    Friend WithEvents UserNameBox As System.Windows.Forms.TextBox
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label

    'USER INTERFACE DESIGN CODE
    '//////////////////////////////////////////////////////////////////////

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LoginForm))
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.OkButton = New FenroDex.SkinnedButton
        Me.CancelButton = New FenroDex.SkinnedButton
        Me.UserNameBox = New System.Windows.Forms.TextBox
        Me.PasswordBox = New System.Windows.Forms.TextBox
        Me.UserNameLabel = New System.Windows.Forms.Label
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.StatusLabel.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Black
        Me.StatusLabel.Location = New System.Drawing.Point(8, 128)
        Me.StatusLabel.Name = "lblStatus"
        Me.StatusLabel.Size = New System.Drawing.Size(204, 36)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "Please wait..."
        Me.StatusLabel.Visible = False
        '
        'btnOk
        '
        Me.OkButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.OkButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.OkButton.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.White
        Me.OkButton.Location = New System.Drawing.Point(13, 172)
        Me.OkButton.Name = "btnOk"
        Me.OkButton.NormalImage = CType(resources.GetObject("btnOk.NormalImage"), System.Drawing.Bitmap)
        Me.OkButton.PressedImage = CType(resources.GetObject("btnOk.PressedImage"), System.Drawing.Bitmap)
        Me.OkButton.Size = New System.Drawing.Size(88, 38)
        Me.OkButton.TabIndex = 4
        Me.OkButton.Text = "OK"
        Me.OkButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.OkButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OkButton.FocusColor = System.Drawing.Color.Red
        Me.OkButton.NormalColor = System.Drawing.Color.White
        Me.OkButton.MiddleWidth = 60
        Me.OkButton.LeftWidth = 20
        Me.OkButton.RightWidth = 20
        '
        'btnCancel
        '
        Me.CancelButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.CancelButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.White
        Me.CancelButton.Location = New System.Drawing.Point(121, 172)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(88, 38)
        Me.CancelButton.TabIndex = 5
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'txtUserName
        '
        Me.UserNameBox.Anchor = ((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.UserNameBox.BackColor = System.Drawing.Color.MediumBlue
        Me.UserNameBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameBox.ForeColor = System.Drawing.Color.White
        Me.UserNameBox.Location = New System.Drawing.Point(8, 60)
        Me.UserNameBox.MaxLength = 30
        Me.UserNameBox.Name = "txtUserName"
        Me.UserNameBox.Size = New System.Drawing.Size(204, 21)
        Me.UserNameBox.TabIndex = 1
        Me.UserNameBox.Text = ""
        '
        'txtPassWord
        '
        Me.PasswordBox.Anchor = ((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.PasswordBox.BackColor = System.Drawing.Color.MediumBlue
        Me.PasswordBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordBox.ForeColor = System.Drawing.Color.White
        Me.PasswordBox.Location = New System.Drawing.Point(8, 104)
        Me.PasswordBox.MaxLength = 30
        Me.PasswordBox.Name = "txtPassWord"
        Me.PasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordBox.Size = New System.Drawing.Size(204, 21)
        Me.PasswordBox.TabIndex = 3
        Me.PasswordBox.Text = ""
        '
        'lblUserName
        '
        Me.UserNameLabel.AutoSize = True
        Me.UserNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.UserNameLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserNameLabel.Location = New System.Drawing.Point(8, 44)
        Me.UserNameLabel.Name = "lblUserName"
        Me.UserNameLabel.Size = New System.Drawing.Size(66, 17)
        Me.UserNameLabel.TabIndex = 0
        Me.UserNameLabel.Text = "User Name:"
        '
        'Label1
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(8, 88)
        Me.PasswordLabel.Name = "Label1"
        Me.PasswordLabel.Size = New System.Drawing.Size(63, 17)
        Me.PasswordLabel.TabIndex = 2
        Me.PasswordLabel.Text = "Password:"
        '
        'hlpProvider
        '
        Me.HelpProvider.HelpNamespace = "FenroDex.chm"
        '
        'Label2
        '
        Me.CaptionLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.CaptionLabel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CaptionLabel.Location = New System.Drawing.Point(56, 220)
        Me.CaptionLabel.Name = "Label2"
        Me.CaptionLabel.Size = New System.Drawing.Size(99, 17)
        Me.CaptionLabel.TabIndex = 18
        Me.CaptionLabel.Text = "Click for customer support"
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LoginForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(222, 240)
        Me.Controls.Add(Me.CaptionLabel)
        Me.Controls.Add(Me.PasswordBox)
        Me.Controls.Add(Me.UserNameBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UserNameLabel)
        Me.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Navy
        Me.HelpProvider.SetHelpKeyword(Me, "")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginForm"
        Me.CloseVisible = False
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login Form"
        Me.Controls.SetChildIndex(Me.UserNameLabel, 0)
        Me.Controls.SetChildIndex(Me.PasswordLabel, 0)
        Me.Controls.SetChildIndex(Me.StatusLabel, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.UserNameBox, 0)
        Me.Controls.SetChildIndex(Me.PasswordBox, 0)
        Me.Controls.SetChildIndex(Me.CaptionLabel, 0)
        Me.ResumeLayout(False)

    End Sub

    'END OF USER INTERFACE DESIGN CODE
    '/////////////////////////////////////////////////////////////////////

End Class

Partial Class PasswordForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents SetFormButton As FenroDex.SkinnedButton
    Friend WithEvents CancelFormButton As FenroDex.SkinnedButton
    Friend WithEvents PasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents VerifyPasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents VerifyPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PasswordForm))
        Me.PasswordBox = New System.Windows.Forms.TextBox
        Me.CancelFormButton = New FenroDex.SkinnedButton
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.SetFormButton = New FenroDex.SkinnedButton
        Me.VerifyPasswordBox = New System.Windows.Forms.TextBox
        Me.VerifyPasswordLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtPassWord
        '
        Me.PasswordBox.BackColor = System.Drawing.Color.MediumBlue
        Me.PasswordBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordBox.ForeColor = System.Drawing.Color.White
        Me.PasswordBox.Location = New System.Drawing.Point(8, 64)
        Me.PasswordBox.MaxLength = 20
        Me.PasswordBox.Name = "txtPassWord"
        Me.PasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordBox.Size = New System.Drawing.Size(224, 21)
        Me.PasswordBox.TabIndex = 1
        Me.PasswordBox.Text = ""
        '
        'btnCancel
        '
        Me.CancelFormButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelFormButton.BackColor = System.Drawing.Color.White
        Me.CancelFormButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelFormButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelFormButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelFormButton.ForeColor = System.Drawing.Color.Yellow
        Me.CancelFormButton.Location = New System.Drawing.Point(127, 142)
        Me.CancelFormButton.Name = "btnCancel"
        Me.CancelFormButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
        Me.CancelFormButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelFormButton.Size = New System.Drawing.Size(96, 38)
        Me.CancelFormButton.TabIndex = 5
        Me.CancelFormButton.Text = "Cancel"
        Me.CancelFormButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.CancelFormButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelFormButton.FocusColor = System.Drawing.Color.Red
        Me.CancelFormButton.NormalColor = System.Drawing.Color.White
        Me.CancelFormButton.MiddleWidth = 60
        Me.CancelFormButton.LeftWidth = 20
        Me.CancelFormButton.RightWidth = 20
        '
        'lblPassWord
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.PasswordLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PasswordLabel.Location = New System.Drawing.Point(8, 48)
        Me.PasswordLabel.Name = "lblPassWord"
        Me.PasswordLabel.Size = New System.Drawing.Size(63, 17)
        Me.PasswordLabel.TabIndex = 0
        Me.PasswordLabel.Text = "Password"
        '
        'btnSet
        '
        Me.SetFormButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SetFormButton.BackColor = System.Drawing.Color.White
        Me.SetFormButton.BackgroundImage = CType(resources.GetObject("btnSet.BackgroundImage"), System.Drawing.Image)
        Me.SetFormButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SetFormButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SetFormButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetFormButton.ForeColor = System.Drawing.Color.Yellow
        Me.SetFormButton.Location = New System.Drawing.Point(19, 142)
        Me.SetFormButton.Name = "btnSet"
        Me.SetFormButton.NormalImage = CType(resources.GetObject("btnSet.NormalImage"), System.Drawing.Bitmap)
        Me.SetFormButton.PressedImage = CType(resources.GetObject("btnSet.PressedImage"), System.Drawing.Bitmap)
        Me.SetFormButton.Size = New System.Drawing.Size(96, 38)
        Me.SetFormButton.TabIndex = 4
        Me.SetFormButton.Text = "Set"
        Me.SetFormButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.SetFormButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SetFormButton.FocusColor = System.Drawing.Color.Red
        Me.SetFormButton.NormalColor = System.Drawing.Color.White
        Me.SetFormButton.MiddleWidth = 60
        Me.SetFormButton.LeftWidth = 20
        Me.SetFormButton.RightWidth = 20
        '
        'txtVerifyPassWord
        '
        Me.VerifyPasswordBox.BackColor = System.Drawing.Color.MediumBlue
        Me.VerifyPasswordBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerifyPasswordBox.ForeColor = System.Drawing.Color.White
        Me.VerifyPasswordBox.Location = New System.Drawing.Point(8, 104)
        Me.VerifyPasswordBox.MaxLength = 20
        Me.VerifyPasswordBox.Name = "txtVerifyPassWord"
        Me.VerifyPasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.VerifyPasswordBox.Size = New System.Drawing.Size(224, 21)
        Me.VerifyPasswordBox.TabIndex = 3
        Me.VerifyPasswordBox.Text = ""
        '
        'lblVerifyPassWord
        '
        Me.VerifyPasswordLabel.AutoSize = True
        Me.VerifyPasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.VerifyPasswordLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerifyPasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VerifyPasswordLabel.Location = New System.Drawing.Point(8, 88)
        Me.VerifyPasswordLabel.Name = "lblVerifyPassWord"
        Me.VerifyPasswordLabel.TabIndex = 2
        Me.VerifyPasswordLabel.Text = "Verify Password"
        '
        'PasswordBox
        '
        Me.AcceptButton = Me.SetFormButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.CancelFormButton
        Me.ClientSize = New System.Drawing.Size(242, 191)
        Me.Controls.Add(Me.VerifyPasswordBox)
        Me.Controls.Add(Me.VerifyPasswordLabel)
        Me.Controls.Add(Me.PasswordBox)
        Me.Controls.Add(Me.CancelFormButton)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.SetFormButton)
        Me.Name = "PasswordBox"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set New Password"
        Me.Caption = "Set New Password"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.SetFormButton, 0)
        Me.Controls.SetChildIndex(Me.PasswordLabel, 0)
        Me.Controls.SetChildIndex(Me.CancelFormButton, 0)
        Me.Controls.SetChildIndex(Me.PasswordBox, 0)
        Me.Controls.SetChildIndex(Me.VerifyPasswordLabel, 0)
        Me.Controls.SetChildIndex(Me.VerifyPasswordBox, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

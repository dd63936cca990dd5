Partial Public Class CountdownForm
	Inherits TitleBarForm

#Region " Windows Form Designer generated code "

	Friend WithEvents CancelButton As SkinnedButton
	Friend WithEvents InfoLabel As System.Windows.Forms.Label
	Friend WithEvents CountdownTimer As System.Windows.Forms.Timer
	Private components As System.ComponentModel.IContainer

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CountdownForm))
		Me.CancelButton = New SkinnedButton
		Me.InfoLabel = New System.Windows.Forms.Label
		Me.CountdownTimer = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'btnCancel
		'
		Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.CancelButton.BackColor = System.Drawing.Color.MidnightBlue
		Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
		Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelButton.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelButton.ForeColor = System.Drawing.Color.White
		Me.CancelButton.Location = New System.Drawing.Point(58, 88)
		Me.CancelButton.Name = "btnCancel"
		Me.CancelButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
		Me.CancelButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
		Me.CancelButton.Size = New System.Drawing.Size(195, 38)
		Me.CancelButton.TabIndex = 17
		Me.CancelButton.Text = "C&ancel"
		Me.CancelButton.Alignment = SkinnedButton.TextAlignment.Center
		Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
		Me.CancelButton.FocusColor = System.Drawing.Color.Red
		Me.CancelButton.NormalColor = System.Drawing.Color.White
		Me.CancelButton.MiddleWidth = 60
		Me.CancelButton.LeftWidth = 20
		Me.CancelButton.RightWidth = 20
		'
		'lblInfo
		'
		Me.InfoLabel.BackColor = System.Drawing.Color.Transparent
		Me.InfoLabel.Location = New System.Drawing.Point(8, 48)
		Me.InfoLabel.Name = "lblInfo"
		Me.InfoLabel.Size = New System.Drawing.Size(292, 32)
		Me.InfoLabel.TabIndex = 18
		Me.InfoLabel.Text = "Logging in. Please wait while Zentrova Rostering performs various security ch" & _
		"ecks."
		Me.InfoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'tmrCancel
		'
		Me.CountdownTimer.Enabled = True
		Me.CountdownTimer.Interval = 1000
		'
		'CountdownForm
		'
		Me.AcceptButton = Me.CancelButton
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(310, 134)
		Me.Controls.Add(Me.InfoLabel)
		Me.Controls.Add(Me.CancelButton)
		Me.Name = "CountdownForm"
		Me.CloseVisible = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Caption = ""
		Me.TitleImage = CType(resources.GetObject(""), System.Drawing.Image)
		Me.Controls.SetChildIndex(Me.CancelButton, 0)
		Me.Controls.SetChildIndex(Me.InfoLabel, 0)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class

Imports System.ComponentModel

Partial Public Class SplashScreen
	Inherits TitleBarForm

#Region "Windows Form Designer generated code "

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
           Me.components = New System.ComponentModel.Container
           Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SplashScreen))
           Me.MessageLabel = New System.Windows.Forms.Label
           Me.ShutdownTimer = New System.Windows.Forms.Timer(Me.components)
           Me.CloseButton2 = New SkinnedButton
           Me.SuspendLayout()
           '
           'MessageLabel
           '
           Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
           Me.MessageLabel.Location = New System.Drawing.Point(8, 48)
           Me.MessageLabel.Name = "MessageLabel"
           Me.MessageLabel.Size = New System.Drawing.Size(280, 120)
           Me.MessageLabel.TabIndex = 14
           '
           'ShutdownTimer
           '
           Me.ShutdownTimer.Interval = 20000
           '
           'CloseButton2
           '
           Me.CloseButton2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
           Me.CloseButton2.BackColor = System.Drawing.Color.MidnightBlue
           Me.CloseButton2.BackgroundImage = CType(resources.GetObject("CloseButton2.BackgroundImage"), System.Drawing.Image)
           Me.CloseButton2.Cursor = System.Windows.Forms.Cursors.Hand
           Me.CloseButton2.DialogResult = System.Windows.Forms.DialogResult.None
           Me.CloseButton2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
           Me.CloseButton2.ForeColor = System.Drawing.Color.White
           Me.CloseButton2.Location = New System.Drawing.Point(66, 192)
           Me.CloseButton2.Name = "CloseButton2"
           Me.CloseButton2.NormalImage = CType(resources.GetObject("CloseButton2.NormalImage"), System.Drawing.Bitmap)
           Me.CloseButton2.PressedImage = CType(resources.GetObject("CloseButton2.PressedImage"), System.Drawing.Bitmap)
           Me.CloseButton2.Size = New System.Drawing.Size(160, 38)
           Me.CloseButton2.TabIndex = 15
           Me.CloseButton2.Text = "Close"
           Me.CloseButton2.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
           Me.CloseButton2.DisabledColor = System.Drawing.Color.DimGray
           Me.CloseButton2.FocusColor = System.Drawing.Color.Red
           Me.CloseButton2.NormalColor = System.Drawing.Color.White
           Me.CloseButton2.MiddleWidth = 60
           Me.CloseButton2.LeftWidth = 20
           Me.CloseButton2.RightWidth = 20
           '
           'SplashScreen
           '
           Me.AcceptButton = Me.CloseButton2
           Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
           Me.BackgroundImage = Nothing
           Me.ClientSize = New System.Drawing.Size(292, 239)
           Me.Controls.Add(Me.CloseButton2)
           Me.Controls.Add(Me.MessageLabel)
           Me.Name = "SplashScreen"
           Me.SaveFlags = TitleBarForm.WindowSaveFlags.None
           Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
           Me.Text = "FenroDex Install/Upgrade"
           Me.Caption = "FenroDex Install/Upgrade"
           Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
           Me.Controls.SetChildIndex(Me.MessageLabel, 0)
           Me.Controls.SetChildIndex(Me.CloseButton2, 0)
           Me.ResumeLayout(False)

       End Sub


#End Region

#Region "Members"
       
       Friend WithEvents MessageLabel As Label

	Friend WithEvents ShutdownTimer As Timer

       Friend WithEvents CloseButton2 As SkinnedButton

	Private components As IContainer             'Required by the Windows Form Designer

#End Region

End Class

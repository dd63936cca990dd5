Partial Class ServerSelectForm
	Inherits TitleBarForm

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents SelectButton As FenroDex.SkinnedButton
	Friend Shadows WithEvents CancelButton As FenroDex.SkinnedButton
	Friend WithEvents ServerList As System.Windows.Forms.ListBox
	Friend WithEvents ServersLabel As System.Windows.Forms.Label
	Friend WithEvents TitleLabel As System.Windows.Forms.Label
	Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
	Friend WithEvents ServerPortBox As System.Windows.Forms.TextBox
	Friend WithEvents ServerPortLabel As System.Windows.Forms.Label
	Friend WithEvents RefreshButton As FenroDex.SkinnedButton
	Friend WithEvents Help As System.Windows.Forms.HelpProvider
	'	beware, the InitializeComponent() procedure is required by the Windows Form Designer
	'	and must be modified using the form editor only.
	'	Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ServerSelectForm))
		Me.SelectButton = New FenroDex.SkinnedButton
		Me.CancelButton = New FenroDex.SkinnedButton
		Me.ServerList = New System.Windows.Forms.ListBox
		Me.ServersLabel = New System.Windows.Forms.Label
		Me.TitleLabel = New System.Windows.Forms.Label
		Me.DescriptionBox = New System.Windows.Forms.TextBox
		Me.ServerPortBox = New System.Windows.Forms.TextBox
		Me.ServerPortLabel = New System.Windows.Forms.Label
		Me.RefreshButton = New FenroDex.SkinnedButton
		Me.Help = New System.Windows.Forms.HelpProvider
		Me.SuspendLayout()
		'
		'btnSelect
		'
		Me.SelectButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.SelectButton.BackColor = System.Drawing.Color.White
		Me.SelectButton.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
		Me.SelectButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SelectButton.DialogResult = System.Windows.Forms.DialogResult.None
		Me.SelectButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SelectButton.ForeColor = System.Drawing.Color.Yellow
		Me.SelectButton.Location = New System.Drawing.Point(17, 339)
		Me.SelectButton.Name = "btnSelect"
		Me.SelectButton.NormalImage = CType(resources.GetObject("btnSelect.NormalImage"), System.Drawing.Bitmap)
		Me.SelectButton.PressedImage = CType(resources.GetObject("btnSelect.PressedImage"), System.Drawing.Bitmap)
		Me.SelectButton.Size = New System.Drawing.Size(100, 38)
		Me.SelectButton.TabIndex = 6
		Me.SelectButton.Text = "&Select"
		Me.SelectButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
		Me.SelectButton.DisabledColor = System.Drawing.Color.DimGray
		Me.SelectButton.FocusColor = System.Drawing.Color.Red
		Me.SelectButton.NormalColor = System.Drawing.Color.White
		Me.SelectButton.MiddleWidth = 60
		Me.SelectButton.LeftWidth = 20
		Me.SelectButton.RightWidth = 20
		'
		'btnCancel
		'
		Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.CancelButton.BackColor = System.Drawing.Color.White
		Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
		Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelButton.ForeColor = System.Drawing.Color.Yellow
		Me.CancelButton.Location = New System.Drawing.Point(137, 339)
		Me.CancelButton.Name = "btnCancel"
		Me.CancelButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
		Me.CancelButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
		Me.CancelButton.Size = New System.Drawing.Size(100, 38)
		Me.CancelButton.TabIndex = 7
		Me.CancelButton.Text = "&Cancel"
		Me.CancelButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
		Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
		Me.CancelButton.FocusColor = System.Drawing.Color.Red
		Me.CancelButton.NormalColor = System.Drawing.Color.White
		Me.CancelButton.MiddleWidth = 60
		Me.CancelButton.LeftWidth = 20
		Me.CancelButton.RightWidth = 20
		'
		'lstServers
		'
		Me.ServerList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ServerList.Location = New System.Drawing.Point(8, 64)
		Me.ServerList.Name = "lstServers"
		Me.ServerList.Size = New System.Drawing.Size(358, 95)
		Me.ServerList.TabIndex = 1
		'
		'lblServers
		'
		Me.ServersLabel.AutoSize = True
		Me.ServersLabel.BackColor = System.Drawing.Color.Transparent
		Me.ServersLabel.Location = New System.Drawing.Point(8, 48)
		Me.ServersLabel.Name = "lblServers"
		Me.ServersLabel.Size = New System.Drawing.Size(90, 17)
		Me.ServersLabel.TabIndex = 0
		Me.ServersLabel.Text = "Available Servers:"
		'
		'Label1
		'
		Me.TitleLabel.AutoSize = True
		Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
		Me.TitleLabel.Location = New System.Drawing.Point(8, 168)
		Me.TitleLabel.Name = "Label1"
		Me.TitleLabel.Size = New System.Drawing.Size(73, 17)
		Me.TitleLabel.TabIndex = 2
		Me.TitleLabel.Text = "Description:"
		'
		'txtDescription
		'
		Me.DescriptionBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DescriptionBox.Location = New System.Drawing.Point(8, 184)
		Me.DescriptionBox.Multiline = True
		Me.DescriptionBox.Name = "txtDescription"
		Me.DescriptionBox.ReadOnly = True
		Me.DescriptionBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.DescriptionBox.Size = New System.Drawing.Size(358, 96)
		Me.DescriptionBox.TabIndex = 3
		Me.DescriptionBox.Text = ""
		'
		'txtServerPort
		'
		Me.ServerPortBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ServerPortBox.Location = New System.Drawing.Point(8, 304)
		Me.ServerPortBox.Name = "txtServerPort"
		Me.ServerPortBox.ReadOnly = True
		Me.ServerPortBox.Size = New System.Drawing.Size(80, 21)
		Me.ServerPortBox.TabIndex = 5
		Me.ServerPortBox.Text = ""
		Me.ServerPortBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblServerPort
		'
		Me.ServerPortLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.ServerPortLabel.AutoSize = True
		Me.ServerPortLabel.BackColor = System.Drawing.Color.Transparent
		Me.ServerPortLabel.Location = New System.Drawing.Point(8, 288)
		Me.ServerPortLabel.Name = "lblServerPort"
		Me.ServerPortLabel.Size = New System.Drawing.Size(73, 17)
		Me.ServerPortLabel.TabIndex = 4
		Me.ServerPortLabel.Text = "Server Port:"
		'
		'btnRefresh
		'
		Me.RefreshButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.RefreshButton.BackColor = System.Drawing.Color.White
		Me.RefreshButton.BackgroundImage = CType(resources.GetObject("btnRefresh.BackgroundImage"), System.Drawing.Image)
		Me.RefreshButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.RefreshButton.DialogResult = System.Windows.Forms.DialogResult.None
		Me.RefreshButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RefreshButton.ForeColor = System.Drawing.Color.Yellow
		Me.RefreshButton.Location = New System.Drawing.Point(257, 339)
		Me.RefreshButton.Name = "btnRefresh"
		Me.RefreshButton.NormalImage = CType(resources.GetObject("btnRefresh.NormalImage"), System.Drawing.Bitmap)
		Me.RefreshButton.PressedImage = CType(resources.GetObject("btnRefresh.PressedImage"), System.Drawing.Bitmap)
		Me.RefreshButton.Size = New System.Drawing.Size(100, 38)
		Me.RefreshButton.TabIndex = 14
		Me.RefreshButton.Text = "&Refresh"
		Me.RefreshButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
		Me.RefreshButton.DisabledColor = System.Drawing.Color.DimGray
		Me.RefreshButton.FocusColor = System.Drawing.Color.Red
		Me.RefreshButton.NormalColor = System.Drawing.Color.White
		Me.RefreshButton.MiddleWidth = 60
		Me.RefreshButton.LeftWidth = 20
		Me.RefreshButton.RightWidth = 20
		'
		'ServerSelectForm
		'
		Me.Help.HelpNamespace = "messageboardhelp.chm"
		Me.AcceptButton = Me.SelectButton
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		MyBase.CancelButton = Me.CancelButton
		Me.ClientSize = New System.Drawing.Size(376, 389)
		Me.Controls.Add(Me.RefreshButton)
		Me.Controls.Add(Me.ServerPortBox)
		Me.Controls.Add(Me.ServerPortLabel)
		Me.Controls.Add(Me.DescriptionBox)
		Me.Controls.Add(Me.TitleLabel)
		Me.Controls.Add(Me.ServerList)
		Me.Controls.Add(Me.SelectButton)
		Me.Controls.Add(Me.CancelButton)
		Me.Controls.Add(Me.ServersLabel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.Help.SetHelpKeyword(Me, "html/Messageboardselectserver.htm")
		Me.Help.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
		Me.MinimumSize = New System.Drawing.Size(384, 360)
		Me.Name = "ServerSelectForm"
		Me.SaveFlags = TitleBarForm.WindowSaveFlags.All
		Me.Help.SetShowHelp(Me, True)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Servers"
		Me.Caption = "Servers"
		Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
		Me.Controls.SetChildIndex(Me.ServersLabel, 0)
		Me.Controls.SetChildIndex(Me.CancelButton, 0)
		Me.Controls.SetChildIndex(Me.SelectButton, 0)
		Me.Controls.SetChildIndex(Me.ServerList, 0)
		Me.Controls.SetChildIndex(Me.TitleLabel, 0)
		Me.Controls.SetChildIndex(Me.DescriptionBox, 0)
		Me.Controls.SetChildIndex(Me.ServerPortLabel, 0)
		Me.Controls.SetChildIndex(Me.ServerPortBox, 0)
		Me.Controls.SetChildIndex(Me.RefreshButton, 0)
		Me.ResumeLayout(False)

	End Sub

End Class

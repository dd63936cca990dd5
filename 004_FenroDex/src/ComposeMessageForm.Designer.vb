Partial Class ComposeMessageForm
	Inherits FenroDex.TitleBarForm

#Region " Windows Form Designer generated code "

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents SubjectLabel As System.Windows.Forms.Label
	Friend WithEvents BodyLabel As System.Windows.Forms.Label
	Friend WithEvents CloseButton3 As FenroDex.SkinnedButton
	Friend WithEvents SendButton As FenroDex.SkinnedButton
	Friend WithEvents ReadReceiptCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents SubjectBox As System.Windows.Forms.TextBox
	Friend WithEvents AttachmentsList As System.Windows.Forms.ListBox
	Friend WithEvents AttachmentsLabel As System.Windows.Forms.Label
	Friend WithEvents AddFileButton As System.Windows.Forms.Button
	Friend WithEvents RemoveFileButton As System.Windows.Forms.Button
	Friend WithEvents UploadProgressBar As System.Windows.Forms.ProgressBar
	Friend WithEvents UsersTree As System.Windows.Forms.TreeView
	Friend WithEvents BodyBox As FenroDex.RichTextEditor
	Friend WithEvents HelpLinks As System.Windows.Forms.HelpProvider

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ComposeMessageForm))
		Me.SubjectBox = New System.Windows.Forms.TextBox
		Me.SubjectLabel = New System.Windows.Forms.Label
		Me.BodyLabel = New System.Windows.Forms.Label
		Me.CloseButton3 = New FenroDex.SkinnedButton
		Me.SendButton = New FenroDex.SkinnedButton
		Me.ReadReceiptCheckBox = New System.Windows.Forms.CheckBox
		Me.AttachmentsList = New System.Windows.Forms.ListBox
		Me.AttachmentsLabel = New System.Windows.Forms.Label
		Me.AddFileButton = New System.Windows.Forms.Button
		Me.RemoveFileButton = New System.Windows.Forms.Button
		Me.UploadProgressBar = New System.Windows.Forms.ProgressBar
		Me.UsersTree = New System.Windows.Forms.TreeView
		Me.BodyBox = New FenroDex.RichTextEditor
		Me.HelpLinks = New System.Windows.Forms.HelpProvider
		Me.SuspendLayout()
		'
		'SubjectBox
		'
		Me.SubjectBox.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.SubjectBox.BackColor = System.Drawing.Color.MediumBlue
		Me.SubjectBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SubjectBox.ForeColor = System.Drawing.Color.White
		Me.SubjectBox.Location = New System.Drawing.Point(232, 64)
		Me.SubjectBox.MaxLength = 100
		Me.SubjectBox.Name = "SubjectBox"
		Me.SubjectBox.Size = New System.Drawing.Size(432, 21)
		Me.SubjectBox.TabIndex = 1
		Me.SubjectBox.Text = ""
		'
		'SubjectLabel
		'
		Me.SubjectLabel.AutoSize = True
		Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
		Me.SubjectLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SubjectLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SubjectLabel.Location = New System.Drawing.Point(232, 48)
		Me.SubjectLabel.Name = "SubjectLabel"
		Me.SubjectLabel.Size = New System.Drawing.Size(51, 17)
		Me.SubjectLabel.TabIndex = 0
		Me.SubjectLabel.Text = "Subject"
		'
		'BodyLabel
		'
		Me.BodyLabel.AutoSize = True
		Me.BodyLabel.BackColor = System.Drawing.Color.Transparent
		Me.BodyLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BodyLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BodyLabel.Location = New System.Drawing.Point(232, 88)
		Me.BodyLabel.Name = "BodyLabel"
		Me.BodyLabel.Size = New System.Drawing.Size(57, 17)
		Me.BodyLabel.TabIndex = 2
		Me.BodyLabel.Text = "Message"
		'
		'CloseButton3
		'
		Me.CloseButton3.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.CloseButton3.BackColor = System.Drawing.Color.MidnightBlue
		Me.CloseButton3.BackgroundImage = CType(resources.GetObject("CloseButton3.BackgroundImage"), System.Drawing.Image)
		Me.CloseButton3.Cursor = System.Windows.Forms.Cursors.Hand
		Me.CloseButton3.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CloseButton3.ForeColor = System.Drawing.Color.White
		Me.CloseButton3.Location = New System.Drawing.Point(574, 348)
		Me.CloseButton3.Name = "CloseButton3"
		Me.CloseButton3.NormalImage = CType(resources.GetObject("CloseButton3.NormalImage"), System.Drawing.Bitmap)
		Me.CloseButton3.PressedImage = CType(resources.GetObject("CloseButton3.PressedImage"), System.Drawing.Bitmap)
		Me.CloseButton3.Size = New System.Drawing.Size(88, 38)
		Me.CloseButton3.TabIndex = 10
		Me.CloseButton3.Text = "Cancel"
		Me.CloseButton3.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
		Me.CloseButton3.DisabledColor = System.Drawing.Color.DimGray
		Me.CloseButton3.FocusColor = System.Drawing.Color.Red
		Me.CloseButton3.NormalColor = System.Drawing.Color.White
		Me.CloseButton3.MiddleWidth = 60
		Me.CloseButton3.LeftWidth = 20
		Me.CloseButton3.RightWidth = 20
		'
		'SendButton
		'
		Me.SendButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.SendButton.BackColor = System.Drawing.Color.MidnightBlue
		Me.SendButton.BackgroundImage = CType(resources.GetObject("SendButton.BackgroundImage"), System.Drawing.Image)
		Me.SendButton.Cursor = System.Windows.Forms.Cursors.Hand
		Me.SendButton.DialogResult = System.Windows.Forms.DialogResult.None
		Me.SendButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SendButton.ForeColor = System.Drawing.Color.White
		Me.SendButton.Location = New System.Drawing.Point(576, 300)
		Me.SendButton.Name = "SendButton"
		Me.SendButton.NormalImage = CType(resources.GetObject("SendButton.NormalImage"), System.Drawing.Bitmap)
		Me.SendButton.PressedImage = CType(resources.GetObject("SendButton.PressedImage"), System.Drawing.Bitmap)
		Me.SendButton.Size = New System.Drawing.Size(88, 38)
		Me.SendButton.TabIndex = 9
		Me.SendButton.Text = "Send"
		Me.SendButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
		Me.SendButton.DisabledColor = System.Drawing.Color.DimGray
		Me.SendButton.FocusColor = System.Drawing.Color.Red
		Me.SendButton.NormalColor = System.Drawing.Color.White
		Me.SendButton.MiddleWidth = 60
		Me.SendButton.LeftWidth = 20
		Me.SendButton.RightWidth = 20
		'
		'ReadReceiptCheckBox
		'
		Me.ReadReceiptCheckBox.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.ReadReceiptCheckBox.BackColor = System.Drawing.Color.Transparent
		Me.ReadReceiptCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ReadReceiptCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ReadReceiptCheckBox.Location = New System.Drawing.Point(232, 276)
		Me.ReadReceiptCheckBox.Name = "ReadReceiptCheckBox"
		Me.ReadReceiptCheckBox.Size = New System.Drawing.Size(156, 16)
		Me.ReadReceiptCheckBox.TabIndex = 4
		Me.ReadReceiptCheckBox.Text = "Return Read Receipt"
		'
		'AttachmentsList
		'
		Me.AttachmentsList.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.AttachmentsList.Location = New System.Drawing.Point(8, 300)
		Me.AttachmentsList.Name = "AttachmentsList"
		Me.AttachmentsList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.AttachmentsList.Size = New System.Drawing.Size(520, 82)
		Me.AttachmentsList.TabIndex = 6
		'
		'AttachmentsLabel
		'
		Me.AttachmentsLabel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.AttachmentsLabel.AutoSize = True
		Me.AttachmentsLabel.BackColor = System.Drawing.Color.Transparent
		Me.AttachmentsLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AttachmentsLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AttachmentsLabel.Location = New System.Drawing.Point(8, 280)
		Me.AttachmentsLabel.Name = "AttachmentsLabel"
		Me.AttachmentsLabel.Size = New System.Drawing.Size(81, 17)
		Me.AttachmentsLabel.TabIndex = 5
		Me.AttachmentsLabel.Text = ""
		'
		'AddFileButton
		'
		Me.AddFileButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.AddFileButton.Location = New System.Drawing.Point(532, 300)
		Me.AddFileButton.Name = "AddFileButton"
		Me.AddFileButton.Size = New System.Drawing.Size(28, 23)
		Me.AddFileButton.TabIndex = 7
		Me.AddFileButton.Text = "..."
		'
		'RemoveFileButton
		'
		Me.RemoveFileButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.RemoveFileButton.Location = New System.Drawing.Point(532, 332)
		Me.RemoveFileButton.Name = "RemoveFileButton"
		Me.RemoveFileButton.Size = New System.Drawing.Size(28, 23)
		Me.RemoveFileButton.TabIndex = 8
		Me.RemoveFileButton.Text = "..."
		'
		'UploadProgressBar
		'
		Me.UploadProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.UploadProgressBar.Location = New System.Drawing.Point(0, 397)
		Me.UploadProgressBar.Name = "UploadProgressBar"
		Me.UploadProgressBar.Size = New System.Drawing.Size(672, 16)
		Me.UploadProgressBar.TabIndex = 12
		'
		'UsersTree
		'
		Me.UsersTree.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.UsersTree.CheckBoxes = True
		Me.UsersTree.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UsersTree.ImageIndex = -1
		Me.UsersTree.Location = New System.Drawing.Point(8, 48)
		Me.UsersTree.Name = "UsersTree"
		Me.UsersTree.SelectedImageIndex = -1
		Me.UsersTree.Size = New System.Drawing.Size(216, 220)
		Me.UsersTree.TabIndex = 11
		'
		'BodyBox
		'
		Me.BodyBox.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.BodyBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BodyBox.Location = New System.Drawing.Point(232, 104)
		Me.BodyBox.Name = "BodyBox"
		Me.BodyBox.IsReadOnly = False
		Me.BodyBox.RtfContent = ""
		Me.BodyBox.SelectedRtfContent = ""
		Me.BodyBox.Size = New System.Drawing.Size(432, 164)
		Me.BodyBox.TabIndex = 3
		'
		'HelpLinks
		'
		Me.HelpLinks.HelpNamespace = "manual/FenroDex Help.chm"
		'
		'ComposeMessageForm
		'
		Me.AcceptButton = Me.SendButton
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.CancelButton = Me.CloseButton3
		Me.ClientSize = New System.Drawing.Size(672, 413)
		Me.Controls.Add(Me.BodyBox)
		Me.Controls.Add(Me.UsersTree)
		Me.Controls.Add(Me.UploadProgressBar)
		Me.Controls.Add(Me.RemoveFileButton)
		Me.Controls.Add(Me.AddFileButton)
		Me.Controls.Add(Me.AttachmentsLabel)
		Me.Controls.Add(Me.AttachmentsList)
		Me.Controls.Add(Me.ReadReceiptCheckBox)
		Me.Controls.Add(Me.CloseButton3)
		Me.Controls.Add(Me.SendButton)
		Me.Controls.Add(Me.BodyLabel)
		Me.Controls.Add(Me.SubjectBox)
		Me.Controls.Add(Me.SubjectLabel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.HelpLinks.SetHelpKeyword(Me, "manual/Default.htm")
		Me.HelpLinks.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
		Me.Name = "ComposeMessageForm"
		Me.SaveFlags = FenroDex.TitleBarForm.WindowSaveFlags.All
		Me.HelpLinks.SetShowHelp(Me, True)
		Me.Text = "Send Mail"
		Me.Caption = ""
		Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
		Me.Controls.SetChildIndex(Me.SubjectLabel, 0)
		Me.Controls.SetChildIndex(Me.SubjectBox, 0)
		Me.Controls.SetChildIndex(Me.BodyLabel, 0)
		Me.Controls.SetChildIndex(Me.SendButton, 0)
		Me.Controls.SetChildIndex(Me.CloseButton3, 0)
		Me.Controls.SetChildIndex(Me.ReadReceiptCheckBox, 0)
		Me.Controls.SetChildIndex(Me.AttachmentsList, 0)
		Me.Controls.SetChildIndex(Me.AttachmentsLabel, 0)
		Me.Controls.SetChildIndex(Me.AddFileButton, 0)
		Me.Controls.SetChildIndex(Me.RemoveFileButton, 0)
		Me.Controls.SetChildIndex(Me.UploadProgressBar, 0)
		Me.Controls.SetChildIndex(Me.UsersTree, 0)
		Me.Controls.SetChildIndex(Me.BodyBox, 0)
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class

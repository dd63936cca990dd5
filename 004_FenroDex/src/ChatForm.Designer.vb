Partial Class ChatForm
    Inherits TitleBarForm

#Region " Windows Form Designer generated code "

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
    Friend WithEvents UserList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CancelBtn As SkinnedButton
    Friend WithEvents OkBtn As SkinnedButton
    Friend WithEvents TypingTimer As System.Windows.Forms.Timer
    Friend WithEvents TypingLabel As System.Windows.Forms.Label
    Friend WithEvents UserPanel As System.Windows.Forms.Panel
    Friend WithEvents VerticalSplitter As System.Windows.Forms.Splitter
    Friend WithEvents HorizontalSplitter As System.Windows.Forms.Splitter
    Friend WithEvents IncomingTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents OutgoingTextBox As RichTextEditor
    Friend WithEvents HelpSource As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ChatForm))
        Me.UserList = New System.Windows.Forms.CheckedListBox
        Me.CancelBtn = New SkinnedButton
        Me.OkBtn = New SkinnedButton
        Me.TypingTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TypingLabel = New System.Windows.Forms.Label
        Me.UserPanel = New System.Windows.Forms.Panel
        Me.OutgoingTextBox = New RichTextEditor
        Me.HorizontalSplitter = New System.Windows.Forms.Splitter
        Me.IncomingTextBox = New System.Windows.Forms.RichTextBox
        Me.VerticalSplitter = New System.Windows.Forms.Splitter
        Me.HelpSource = New System.Windows.Forms.HelpProvider
        Me.UserPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserList
        '
        Me.UserList.BackColor = System.Drawing.Color.MediumBlue
        Me.UserList.CheckOnClick = True
        Me.UserList.Dock = System.Windows.Forms.DockStyle.Left
        Me.UserList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserList.ForeColor = System.Drawing.Color.White
        Me.UserList.Location = New System.Drawing.Point(0, 0)
        Me.UserList.Name = "lstUsers"
        Me.UserList.Size = New System.Drawing.Size(164, 308)
        Me.UserList.TabIndex = 1
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.BackColor = System.Drawing.Color.White
        Me.CancelBtn.BackgroundImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.CancelBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelBtn.ForeColor = System.Drawing.Color.Yellow
        Me.CancelBtn.Location = New System.Drawing.Point(524, 364)
        Me.CancelBtn.Name = "cmdCancel"
        Me.CancelBtn.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelBtn.PressedImage = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Bitmap)
        Me.CancelBtn.Size = New System.Drawing.Size(100, 38)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Close"
        Me.CancelBtn.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelBtn.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelBtn.FocusColor = System.Drawing.Color.Red
        Me.CancelBtn.NormalColor = System.Drawing.Color.White
        Me.CancelBtn.MiddleWidth = 60
        Me.CancelBtn.LeftWidth = 20
        Me.CancelBtn.RightWidth = 20
        '
        'OkBtn
        '
        Me.OkBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkBtn.BackColor = System.Drawing.Color.White
        Me.OkBtn.BackgroundImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.OkBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkBtn.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkBtn.ForeColor = System.Drawing.Color.Yellow
        Me.OkBtn.Location = New System.Drawing.Point(420, 364)
        Me.OkBtn.Name = "cmdSend"
        Me.OkBtn.NormalImage = CType(resources.GetObject("cmdSend.Image"), System.Drawing.Bitmap)
        Me.OkBtn.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.OkBtn.Size = New System.Drawing.Size(100, 38)
        Me.OkBtn.TabIndex = 1
        Me.OkBtn.Text = "Send"
        Me.OkBtn.Alignment = SkinnedButton.TextAlignment.Center
        Me.OkBtn.DisabledColor = System.Drawing.Color.DimGray
        Me.OkBtn.FocusColor = System.Drawing.Color.Red
        Me.OkBtn.NormalColor = System.Drawing.Color.White
        Me.OkBtn.MiddleWidth = 60
        Me.OkBtn.LeftWidth = 20
        Me.OkBtn.RightWidth = 20
        '
        'TypingTimer
        '
        Me.TypingTimer.Interval = 3000
        '
        'TypingLabel
        '
        Me.TypingLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TypingLabel.BackColor = System.Drawing.Color.Transparent
        Me.TypingLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TypingLabel.Location = New System.Drawing.Point(12, 364)
        Me.TypingLabel.Name = "lblTyping"
        Me.TypingLabel.Size = New System.Drawing.Size(404, 40)
        Me.TypingLabel.TabIndex = 5
        '
        'UserPanel
        '
        Me.UserPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserPanel.BackColor = System.Drawing.SystemColors.Control
        Me.UserPanel.Controls.Add(Me.OutgoingTextBox)
        Me.UserPanel.Controls.Add(Me.HorizontalSplitter)
        Me.UserPanel.Controls.Add(Me.IncomingTextBox)
        Me.UserPanel.Controls.Add(Me.VerticalSplitter)
        Me.UserPanel.Controls.Add(Me.UserList)
        Me.UserPanel.Location = New System.Drawing.Point(4, 44)
        Me.UserPanel.Name = "pnlToPnl"
        Me.UserPanel.Size = New System.Drawing.Size(620, 312)
        Me.UserPanel.TabIndex = 0
        '
        'OutgoingTextBox
        '
        Me.OutgoingTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutgoingTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutgoingTextBox.Location = New System.Drawing.Point(167, 107)
        Me.OutgoingTextBox.Name = "rtbOutGoing"
        Me.OutgoingTextBox.IsReadOnly = False
        Me.OutgoingTextBox.RtfContent = ""
        Me.OutgoingTextBox.SelectedRtfContent = ""
        Me.OutgoingTextBox.Size = New System.Drawing.Size(453, 205)
        Me.OutgoingTextBox.TabIndex = 0
        '
        'HorizontalSplitter
        '
        Me.HorizontalSplitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.HorizontalSplitter.Location = New System.Drawing.Point(167, 104)
        Me.HorizontalSplitter.MinExtra = 75
        Me.HorizontalSplitter.MinSize = 75
        Me.HorizontalSplitter.Name = "hSplitter"
        Me.HorizontalSplitter.Size = New System.Drawing.Size(453, 3)
        Me.HorizontalSplitter.TabIndex = 5
        Me.HorizontalSplitter.TabStop = False
        '
        'IncomingTextBox
        '
        Me.IncomingTextBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.IncomingTextBox.Location = New System.Drawing.Point(167, 0)
        Me.IncomingTextBox.Name = "rtbIncoming"
        Me.IncomingTextBox.ReadOnly = True
        Me.IncomingTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.IncomingTextBox.Size = New System.Drawing.Size(453, 104)
        Me.IncomingTextBox.TabIndex = 2
        Me.IncomingTextBox.Text = ""
        '
        'VerticalSplitter
        '
        Me.VerticalSplitter.Location = New System.Drawing.Point(164, 0)
        Me.VerticalSplitter.Name = "Splitter1"
        Me.VerticalSplitter.Size = New System.Drawing.Size(3, 312)
        Me.VerticalSplitter.TabIndex = 4
        Me.VerticalSplitter.TabStop = False
        '
        'HelpSource
        '
        Me.HelpSource.HelpNamespace = ""
        '
        'ChatForm
        '
        Me.AcceptButton = Me.OkBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(628, 408)
        Me.Controls.Add(Me.UserPanel)
        Me.Controls.Add(Me.TypingLabel)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.ForeColor = System.Drawing.Color.Yellow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.HelpSource.SetHelpKeyword(Me, "Staff_Messenger.htm")
        Me.HelpSource.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MinimumSize = New System.Drawing.Size(436, 392)
        Me.Name = "frmStaffMessenger"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.All
        Me.HelpSource.SetShowHelp(Me, True)
        Me.Text = ""
        Me.Caption = ""
        Me.TitleImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.CancelBtn, 0)
        Me.Controls.SetChildIndex(Me.OkBtn, 0)
        Me.Controls.SetChildIndex(Me.TypingLabel, 0)
        Me.Controls.SetChildIndex(Me.UserPanel, 0)
        Me.UserPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

Partial Class ReminderForm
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

    Friend WithEvents LblSubject As System.Windows.Forms.Label
    Friend WithEvents BtnOk As SkinnedButton
    Friend WithEvents LblReminderDate As System.Windows.Forms.Label
    Friend WithEvents OptSnooze As System.Windows.Forms.RadioButton
    Friend WithEvents RtbBody As System.Windows.Forms.RichTextBox
    Friend WithEvents OptDelete As System.Windows.Forms.RadioButton
    Friend WithEvents CboSnooze As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReminderForm))
        Me.LblSubject = New System.Windows.Forms.Label
        Me.BtnOk = New SkinnedButton
        Me.LblReminderDate = New System.Windows.Forms.Label
        Me.OptSnooze = New System.Windows.Forms.RadioButton
        Me.OptDelete = New System.Windows.Forms.RadioButton
        Me.CboSnooze = New System.Windows.Forms.ComboBox
        Me.RtbBody = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'LblSubject
        '
        Me.LblSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSubject.BackColor = System.Drawing.Color.Transparent
        Me.LblSubject.Location = New System.Drawing.Point(8, 64)
        Me.LblSubject.Name = "LblSubject"
        Me.LblSubject.Size = New System.Drawing.Size(332, 44)
        Me.LblSubject.TabIndex = 5
        Me.LblSubject.Text = ""
        '
        'BtnOk
        '
        Me.BtnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnOk.BackColor = System.Drawing.Color.MidnightBlue
        Me.BtnOk.BackgroundImage = CType(resources.GetObject("BtnOk.BackgroundImage"), System.Drawing.Image)
        Me.BtnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnOk.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOk.ForeColor = System.Drawing.Color.White
        Me.BtnOk.Location = New System.Drawing.Point(78, 276)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.NormalImage = CType(resources.GetObject("BtnOk.NormalImage"), System.Drawing.Bitmap)
        Me.BtnOk.PressedImage = CType(resources.GetObject("BtnOk.PressedImage"), System.Drawing.Bitmap)
        Me.BtnOk.Size = New System.Drawing.Size(192, 38)
        Me.BtnOk.TabIndex = 3
        Me.BtnOk.Text = ""
        Me.BtnOk.Alignment = SkinnedButton.TextAlignment.Center
        Me.BtnOk.DisabledColor = System.Drawing.Color.DimGray
        Me.BtnOk.FocusColor = System.Drawing.Color.Red
        Me.BtnOk.NormalColor = System.Drawing.Color.White
        Me.BtnOk.MiddleWidth = 60
        Me.BtnOk.LeftWidth = 20
        Me.BtnOk.RightWidth = 20
        '
        'LblReminderDate
        '
        Me.LblReminderDate.AutoSize = True
        Me.LblReminderDate.BackColor = System.Drawing.Color.Transparent
        Me.LblReminderDate.Location = New System.Drawing.Point(8, 44)
        Me.LblReminderDate.Name = "LblReminderDate"
        Me.LblReminderDate.Size = New System.Drawing.Size(90, 17)
        Me.LblReminderDate.TabIndex = 4
        Me.LblReminderDate.Text = ""
        '
        'OptSnooze
        '
        Me.OptSnooze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OptSnooze.BackColor = System.Drawing.Color.Transparent
        Me.OptSnooze.Checked = True
        Me.OptSnooze.Location = New System.Drawing.Point(12, 223)
        Me.OptSnooze.Name = "OptSnooze"
        Me.OptSnooze.Size = New System.Drawing.Size(76, 24)
        Me.OptSnooze.TabIndex = 0
        Me.OptSnooze.TabStop = True
        Me.OptSnooze.Text = ""
        '
        'OptDelete
        '
        Me.OptDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OptDelete.BackColor = System.Drawing.Color.Transparent
        Me.OptDelete.Location = New System.Drawing.Point(12, 247)
        Me.OptDelete.Name = "OptDelete"
        Me.OptDelete.Size = New System.Drawing.Size(76, 24)
        Me.OptDelete.TabIndex = 1
        Me.OptDelete.Text = ""
        '
        'CboSnooze
        '
        Me.CboSnooze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CboSnooze.BackColor = System.Drawing.Color.MediumBlue
        Me.CboSnooze.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSnooze.ForeColor = System.Drawing.Color.White
        Me.CboSnooze.Location = New System.Drawing.Point(96, 227)
        Me.CboSnooze.Name = "CboSnooze"
        Me.CboSnooze.Size = New System.Drawing.Size(244, 21)
        Me.CboSnooze.TabIndex = 2
        '
        'RtbBody
        '
        Me.RtbBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtbBody.Location = New System.Drawing.Point(8, 116)
        Me.RtbBody.Name = "RtbBody"
        Me.RtbBody.ReadOnly = True
        Me.RtbBody.Size = New System.Drawing.Size(332, 99)
        Me.RtbBody.TabIndex = 6
        Me.RtbBody.Text = ""
        '
        'ReminderForm
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(348, 317)
        Me.Controls.Add(Me.RtbBody)
        Me.Controls.Add(Me.CboSnooze)
        Me.Controls.Add(Me.LblReminderDate)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.LblSubject)
        Me.Controls.Add(Me.OptDelete)
        Me.Controls.Add(Me.OptSnooze)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "ReminderForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.All
        Me.Text = ""
        Me.Caption = ""
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.OptSnooze, 0)
        Me.Controls.SetChildIndex(Me.OptDelete, 0)
        Me.Controls.SetChildIndex(Me.LblSubject, 0)
        Me.Controls.SetChildIndex(Me.BtnOk, 0)
        Me.Controls.SetChildIndex(Me.LblReminderDate, 0)
        Me.Controls.SetChildIndex(Me.CboSnooze, 0)
        Me.Controls.SetChildIndex(Me.RtbBody, 0)
        Me.ResumeLayout(False)
    End Sub

End Class

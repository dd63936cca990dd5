Partial Public Class PhoneMessageForm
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
    Friend WithEvents DateSentBox As System.Windows.Forms.TextBox
    Friend WithEvents DateSentLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CompanyLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents WillCallBackCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ReturnedCallCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PhonedCheck As System.Windows.Forms.CheckBox
    Friend WithEvents UrgentCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WantsToSeeYouCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CallBackCheck As System.Windows.Forms.CheckBox
    Friend WithEvents TakenByLabel As System.Windows.Forms.Label
    Friend WithEvents CancelActionButton As SkinnedButton
    Friend WithEvents DateReadBox As System.Windows.Forms.TextBox
    Friend WithEvents DateReadLabel As System.Windows.Forms.Label
    Friend WithEvents CallerBox As System.Windows.Forms.TextBox
    Friend WithEvents CallerLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents BodyLabel As System.Windows.Forms.Label
    Friend WithEvents OkActionButton As SkinnedButton
    Friend WithEvents PhoneBox As System.Windows.Forms.TextBox
    Friend WithEvents ToEmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents RichEditor As RichTextEditor
    Friend WithEvents HelpSource As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PhoneMessageForm))
        Me.DateSentBox = New System.Windows.Forms.TextBox
        Me.CancelActionButton = New FenroDex.SkinnedButton
        Me.DateSentLabel = New System.Windows.Forms.Label
        Me.EmployeeLabel = New System.Windows.Forms.Label
        Me.EmployeeCombo = New System.Windows.Forms.ComboBox
        Me.DateReadBox = New System.Windows.Forms.TextBox
        Me.DateReadLabel = New System.Windows.Forms.Label
        Me.CallerBox = New System.Windows.Forms.TextBox
        Me.CallerLabel = New System.Windows.Forms.Label
        Me.CompanyBox = New System.Windows.Forms.TextBox
        Me.CompanyLabel = New System.Windows.Forms.Label
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.WillCallBackCheck = New System.Windows.Forms.CheckBox
        Me.ReturnedCallCheck = New System.Windows.Forms.CheckBox
        Me.PhonedCheck = New System.Windows.Forms.CheckBox
        Me.UrgentCheck = New System.Windows.Forms.CheckBox
        Me.WantsToSeeYouCheck = New System.Windows.Forms.CheckBox
        Me.CallBackCheck = New System.Windows.Forms.CheckBox
        Me.TakenByLabel = New System.Windows.Forms.Label
        Me.PhoneBox = New System.Windows.Forms.TextBox
        Me.PhoneLabel = New System.Windows.Forms.Label
        Me.BodyLabel = New System.Windows.Forms.Label
        Me.OkActionButton = New FenroDex.SkinnedButton
        Me.ToEmployeeLabel = New System.Windows.Forms.Label
        Me.RichEditor = New FenroDex.RichTextEditor
        Me.HelpSource = New System.Windows.Forms.HelpProvider
        Me.OptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateSentBox
        '
        Me.DateSentBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DateSentBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateSentBox.ForeColor = System.Drawing.Color.White
        Me.DateSentBox.Location = New System.Drawing.Point(8, 104)
        Me.DateSentBox.MaxLength = 30
        Me.DateSentBox.Name = "txtDateSent"
        Me.DateSentBox.ReadOnly = True
        Me.DateSentBox.Size = New System.Drawing.Size(168, 21)
        Me.DateSentBox.TabIndex = 4
        Me.DateSentBox.TabStop = False
        Me.DateSentBox.Text = ""
        '
        'CancelActionButton
        '
        Me.CancelActionButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelActionButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelActionButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelActionButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelActionButton.ForeColor = System.Drawing.Color.White
        Me.CancelActionButton.Location = New System.Drawing.Point(188, 470)
        Me.CancelActionButton.Name = "btnCancel"
        Me.CancelActionButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
        Me.CancelActionButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelActionButton.Size = New System.Drawing.Size(103, 38)
        Me.CancelActionButton.TabIndex = 18
        Me.CancelActionButton.Text = "&Cancel"
        Me.CancelActionButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.CancelActionButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelActionButton.FocusColor = System.Drawing.Color.Red
        Me.CancelActionButton.NormalColor = System.Drawing.Color.White
        Me.CancelActionButton.MiddleWidth = 60
        Me.CancelActionButton.LeftWidth = 20
        Me.CancelActionButton.RightWidth = 20
        '
        'DateSentLabel
        '
        Me.DateSentLabel.AutoSize = True
        Me.DateSentLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateSentLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateSentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateSentLabel.Location = New System.Drawing.Point(8, 88)
        Me.DateSentLabel.Name = "lblDateSent"
        Me.DateSentLabel.Size = New System.Drawing.Size(64, 17)
        Me.DateSentLabel.TabIndex = 3
        Me.DateSentLabel.Text = "D&ate"
        '
        'EmployeeLabel
        '
        Me.EmployeeLabel.AutoSize = True
        Me.EmployeeLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmployeeLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmployeeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmployeeLabel.Location = New System.Drawing.Point(8, 48)
        Me.EmployeeLabel.Name = "lblEmployee"
        Me.EmployeeLabel.Size = New System.Drawing.Size(22, 17)
        Me.EmployeeLabel.TabIndex = 0
        Me.EmployeeLabel.Text = "To &Employee"
        '
        'EmployeeCombo
        '
        Me.EmployeeCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmployeeCombo.BackColor = System.Drawing.Color.MediumBlue
        Me.EmployeeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployeeCombo.ForeColor = System.Drawing.Color.White
        Me.EmployeeCombo.Location = New System.Drawing.Point(8, 64)
        Me.EmployeeCombo.Name = "cboEmployee"
        Me.EmployeeCombo.Size = New System.Drawing.Size(344, 21)
        Me.EmployeeCombo.TabIndex = 2
        '
        'DateReadBox
        '
        Me.DateReadBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DateReadBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateReadBox.ForeColor = System.Drawing.Color.White
        Me.DateReadBox.Location = New System.Drawing.Point(184, 104)
        Me.DateReadBox.MaxLength = 30
        Me.DateReadBox.Name = "txtDateRead"
        Me.DateReadBox.ReadOnly = True
        Me.DateReadBox.Size = New System.Drawing.Size(168, 21)
        Me.DateReadBox.TabIndex = 6
        Me.DateReadBox.TabStop = False
        Me.DateReadBox.Text = ""
        '
        'DateReadLabel
        '
        Me.DateReadLabel.AutoSize = True
        Me.DateReadLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateReadLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateReadLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateReadLabel.Location = New System.Drawing.Point(184, 88)
        Me.DateReadLabel.Name = "lblDateRead"
        Me.DateReadLabel.Size = New System.Drawing.Size(67, 17)
        Me.DateReadLabel.TabIndex = 5
        Me.DateReadLabel.Text = "&Date Read"
        '
        'CallerBox
        '
        Me.CallerBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CallerBox.BackColor = System.Drawing.Color.MediumBlue
        Me.CallerBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CallerBox.ForeColor = System.Drawing.Color.White
        Me.CallerBox.Location = New System.Drawing.Point(8, 144)
        Me.CallerBox.MaxLength = 50
        Me.CallerBox.Name = "txtCaller"
        Me.CallerBox.Size = New System.Drawing.Size(344, 21)
        Me.CallerBox.TabIndex = 8
        Me.CallerBox.Text = ""
        '
        'CallerLabel
        '
        Me.CallerLabel.AutoSize = True
        Me.CallerLabel.BackColor = System.Drawing.Color.Transparent
        Me.CallerLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CallerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CallerLabel.Location = New System.Drawing.Point(8, 128)
        Me.CallerLabel.Name = "lblCaller"
        Me.CallerLabel.Size = New System.Drawing.Size(41, 17)
        Me.CallerLabel.TabIndex = 7
        Me.CallerLabel.Text = "Call&er Name"
        '
        'CompanyBox
        '
        Me.CompanyBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompanyBox.BackColor = System.Drawing.Color.MediumBlue
        Me.CompanyBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyBox.ForeColor = System.Drawing.Color.White
        Me.CompanyBox.Location = New System.Drawing.Point(8, 184)
        Me.CompanyBox.MaxLength = 100
        Me.CompanyBox.Name = "txtCompany"
        Me.CompanyBox.Size = New System.Drawing.Size(344, 21)
        Me.CompanyBox.TabIndex = 10
        Me.CompanyBox.Text = ""
        '
        'CompanyLabel
        '
        Me.CompanyLabel.AutoSize = True
        Me.CompanyLabel.BackColor = System.Drawing.Color.Transparent
        Me.CompanyLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CompanyLabel.Location = New System.Drawing.Point(8, 168)
        Me.CompanyLabel.Name = "lblCompany"
        Me.CompanyLabel.Size = New System.Drawing.Size(21, 17)
        Me.CompanyLabel.TabIndex = 9
        Me.CompanyLabel.Text = "Co&mpany"
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.Color.Transparent
        Me.OptionsGroup.Controls.Add(Me.WillCallBackCheck)
        Me.OptionsGroup.Controls.Add(Me.ReturnedCallCheck)
        Me.OptionsGroup.Controls.Add(Me.PhonedCheck)
        Me.OptionsGroup.Controls.Add(Me.UrgentCheck)
        Me.OptionsGroup.Controls.Add(Me.WantsToSeeYouCheck)
        Me.OptionsGroup.Controls.Add(Me.CallBackCheck)
        Me.OptionsGroup.Location = New System.Drawing.Point(8, 248)
        Me.OptionsGroup.Name = "grpOptions"
        Me.OptionsGroup.Size = New System.Drawing.Size(344, 88)
        Me.OptionsGroup.TabIndex = 13
        Me.OptionsGroup.TabStop = False
        '
        'WillCallBackCheck
        '
        Me.WillCallBackCheck.BackColor = System.Drawing.Color.Transparent
        Me.WillCallBackCheck.Location = New System.Drawing.Point(184, 40)
        Me.WillCallBackCheck.Name = "chkWillCallBack"
        Me.WillCallBackCheck.Size = New System.Drawing.Size(132, 16)
        Me.WillCallBackCheck.TabIndex = 4
        Me.WillCallBackCheck.Text = "W&ill call back"
        '
        'ReturnedCallCheck
        '
        Me.ReturnedCallCheck.BackColor = System.Drawing.Color.Transparent
        Me.ReturnedCallCheck.Location = New System.Drawing.Point(184, 16)
        Me.ReturnedCallCheck.Name = "ChkReturnedCall"
        Me.ReturnedCallCheck.Size = New System.Drawing.Size(132, 16)
        Me.ReturnedCallCheck.TabIndex = 3
        Me.ReturnedCallCheck.Text = "Re&turned call"
        '
        'PhonedCheck
        '
        Me.PhonedCheck.BackColor = System.Drawing.Color.Transparent
        Me.PhonedCheck.Checked = True
        Me.PhonedCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PhonedCheck.Location = New System.Drawing.Point(16, 16)
        Me.PhonedCheck.Name = "chkPhoned"
        Me.PhonedCheck.Size = New System.Drawing.Size(132, 16)
        Me.PhonedCheck.TabIndex = 0
        Me.PhonedCheck.Text = "&Phoned"
        '
        'UrgentCheck
        '
        Me.UrgentCheck.BackColor = System.Drawing.Color.Transparent
        Me.UrgentCheck.Location = New System.Drawing.Point(16, 40)
        Me.UrgentCheck.Name = "chkUrgent"
        Me.UrgentCheck.Size = New System.Drawing.Size(132, 16)
        Me.UrgentCheck.TabIndex = 1
        Me.UrgentCheck.Text = "&Urgent"
        '
        'WantsToSeeYouCheck
        '
        Me.WantsToSeeYouCheck.BackColor = System.Drawing.Color.Transparent
        Me.WantsToSeeYouCheck.Location = New System.Drawing.Point(16, 64)
        Me.WantsToSeeYouCheck.Name = "chkWantsToSeeYou"
        Me.WantsToSeeYouCheck.Size = New System.Drawing.Size(132, 16)
        Me.WantsToSeeYouCheck.TabIndex = 2
        Me.WantsToSeeYouCheck.Text = "&Wants to see you"
        '
        'CallBackCheck
        '
        Me.CallBackCheck.BackColor = System.Drawing.Color.Transparent
        Me.CallBackCheck.Location = New System.Drawing.Point(184, 64)
        Me.CallBackCheck.Name = "chkCallBack"
        Me.CallBackCheck.Size = New System.Drawing.Size(132, 16)
        Me.CallBackCheck.TabIndex = 5
        Me.CallBackCheck.Text = "C&all Back"
        '
        'TakenByLabel
        '
        Me.TakenByLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TakenByLabel.AutoSize = True
        Me.TakenByLabel.BackColor = System.Drawing.Color.Transparent
        Me.TakenByLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TakenByLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TakenByLabel.Location = New System.Drawing.Point(8, 448)
        Me.TakenByLabel.Name = "lblTakenBy"
        Me.TakenByLabel.Size = New System.Drawing.Size(60, 17)
        Me.TakenByLabel.TabIndex = 16
        Me.TakenByLabel.Text = "Taken &by:"
        '
        'PhoneBox
        '
        Me.PhoneBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PhoneBox.BackColor = System.Drawing.Color.MediumBlue
        Me.PhoneBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PhoneBox.ForeColor = System.Drawing.Color.White
        Me.PhoneBox.Location = New System.Drawing.Point(8, 223)
        Me.PhoneBox.MaxLength = 30
        Me.PhoneBox.Name = "txtPhone"
        Me.PhoneBox.Size = New System.Drawing.Size(344, 21)
        Me.PhoneBox.TabIndex = 12
        Me.PhoneBox.Text = ""
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.BackColor = System.Drawing.Color.Transparent
        Me.PhoneLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PhoneLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PhoneLabel.Location = New System.Drawing.Point(8, 207)
        Me.PhoneLabel.Name = "lblPhone"
        Me.PhoneLabel.Size = New System.Drawing.Size(44, 17)
        Me.PhoneLabel.TabIndex = 11
        Me.PhoneLabel.Text = "&Phone"
        '
        'BodyLabel
        '
        Me.BodyLabel.AutoSize = True
        Me.BodyLabel.BackColor = System.Drawing.Color.Transparent
        Me.BodyLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BodyLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BodyLabel.Location = New System.Drawing.Point(8, 336)
        Me.BodyLabel.Name = "lblBody"
        Me.BodyLabel.Size = New System.Drawing.Size(57, 17)
        Me.BodyLabel.TabIndex = 14
        Me.BodyLabel.Text = "&Notes"
        '
        'OkActionButton
        '
        Me.OkActionButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OkActionButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.OkActionButton.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
        Me.OkActionButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkActionButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkActionButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkActionButton.ForeColor = System.Drawing.Color.White
        Me.OkActionButton.Location = New System.Drawing.Point(68, 470)
        Me.OkActionButton.Name = "btnOk"
        Me.OkActionButton.NormalImage = CType(resources.GetObject("btnOk.NormalImage"), System.Drawing.Bitmap)
        Me.OkActionButton.PressedImage = CType(resources.GetObject("btnOk.PressedImage"), System.Drawing.Bitmap)
        Me.OkActionButton.Size = New System.Drawing.Size(103, 38)
        Me.OkActionButton.TabIndex = 17
        Me.OkActionButton.Text = "&Send"
        Me.OkActionButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.OkActionButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OkActionButton.FocusColor = System.Drawing.Color.Red
        Me.OkActionButton.NormalColor = System.Drawing.Color.White
        Me.OkActionButton.MiddleWidth = 60
        Me.OkActionButton.LeftWidth = 20
        Me.OkActionButton.RightWidth = 20
        '
        'ToEmployeeLabel
        '
        Me.ToEmployeeLabel.AutoSize = True
        Me.ToEmployeeLabel.BackColor = System.Drawing.Color.Transparent
        Me.ToEmployeeLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToEmployeeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToEmployeeLabel.Location = New System.Drawing.Point(8, 64)
        Me.ToEmployeeLabel.Name = "LblToEmployee"
        Me.ToEmployeeLabel.Size = New System.Drawing.Size(79, 19)
        Me.ToEmployeeLabel.TabIndex = 1
        Me.ToEmployeeLabel.Text = "N/A"
        Me.ToEmployeeLabel.Visible = False
        '
        'RichEditor
        '
        Me.RichEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichEditor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichEditor.Location = New System.Drawing.Point(8, 352)
        Me.RichEditor.Name = "rtbEditor"
        Me.RichEditor.IsReadOnly = False
        Me.RichEditor.RtfContent = "Ctrl-I for Italic, Ctrl-B for Bold, Ctrl-U for Underline"
        Me.RichEditor.SelectedRtfContent = ""
        Me.RichEditor.Size = New System.Drawing.Size(344, 96)
        Me.RichEditor.TabIndex = 15
        '
        'HelpSource
        '
        Me.HelpSource.HelpNamespace = "PhoneMessages.htm"
        '
        'PhoneMessageForm
        '
        Me.AcceptButton = Me.OkActionButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.CancelActionButton
        Me.ClientSize = New System.Drawing.Size(360, 512)
        Me.Controls.Add(Me.RichEditor)
        Me.Controls.Add(Me.ToEmployeeLabel)
        Me.Controls.Add(Me.OkActionButton)
        Me.Controls.Add(Me.BodyLabel)
        Me.Controls.Add(Me.PhoneBox)
        Me.Controls.Add(Me.PhoneLabel)
        Me.Controls.Add(Me.TakenByLabel)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.CompanyBox)
        Me.Controls.Add(Me.CompanyLabel)
        Me.Controls.Add(Me.CallerBox)
        Me.Controls.Add(Me.CallerLabel)
        Me.Controls.Add(Me.DateReadBox)
        Me.Controls.Add(Me.DateReadLabel)
        Me.Controls.Add(Me.EmployeeCombo)
        Me.Controls.Add(Me.EmployeeLabel)
        Me.Controls.Add(Me.DateSentBox)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.DateSentLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.HelpSource.SetHelpKeyword(Me, "PhoneMessages.htm")
        Me.HelpSource.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximumSize = New System.Drawing.Size(368, 1600)
        Me.MinimumSize = New System.Drawing.Size(368, 520)
        Me.Name = "PhoneMessageForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.HelpSource.SetShowHelp(Me, True)
        Me.MaximizeVisible = False
        Me.MinimizeVisible = False
        Me.Caption = "Phone Message"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.DateSentLabel, 0)
        Me.Controls.SetChildIndex(Me.CancelActionButton, 0)
        Me.Controls.SetChildIndex(Me.DateSentBox, 0)
        Me.Controls.SetChildIndex(Me.EmployeeLabel, 0)
        Me.Controls.SetChildIndex(Me.EmployeeCombo, 0)
        Me.Controls.SetChildIndex(Me.DateReadLabel, 0)
        Me.Controls.SetChildIndex(Me.DateReadBox, 0)
        Me.Controls.SetChildIndex(Me.CallerLabel, 0)
        Me.Controls.SetChildIndex(Me.CallerBox, 0)
        Me.Controls.SetChildIndex(Me.CompanyLabel, 0)
        Me.Controls.SetChildIndex(Me.CompanyBox, 0)
        Me.Controls.SetChildIndex(Me.OptionsGroup, 0)
        Me.Controls.SetChildIndex(Me.TakenByLabel, 0)
        Me.Controls.SetChildIndex(Me.PhoneLabel, 0)
        Me.Controls.SetChildIndex(Me.PhoneBox, 0)
        Me.Controls.SetChildIndex(Me.BodyLabel, 0)
        Me.Controls.SetChildIndex(Me.OkActionButton, 0)
        Me.Controls.SetChildIndex(Me.ToEmployeeLabel, 0)
        Me.Controls.SetChildIndex(Me.RichEditor, 0)
        Me.OptionsGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

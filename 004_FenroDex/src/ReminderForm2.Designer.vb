Partial Class ReminderForm2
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

    Friend WithEvents SubjectTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents ReminderDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents OkButton As SkinnedButton
    Friend WithEvents ReminderDateLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents BodyEditor As RichTextEditor
    Friend WithEvents DisplayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ParametersLabel As System.Windows.Forms.Label
    Friend WithEvents CommandLineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CommandLineLabel As System.Windows.Forms.Label
    Friend WithEvents FindAppButton As System.Windows.Forms.Button
    Friend WithEvents ParametersTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EnabledCheckBox As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReminderForm2))
        Me.ReminderDateLabel = New System.Windows.Forms.Label()
        Me.SubjectTextBox = New System.Windows.Forms.TextBox()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.ReminderDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New SkinnedButton()
        Me.OkButton = New SkinnedButton()
        Me.BodyEditor = New RichTextEditor()
        Me.DisplayCheckBox = New System.Windows.Forms.CheckBox()
        Me.CommandLineTextBox = New System.Windows.Forms.TextBox()
        Me.CommandLineLabel = New System.Windows.Forms.Label()
        Me.FindAppButton = New System.Windows.Forms.Button()
        Me.ParametersTextBox = New System.Windows.Forms.TextBox()
        Me.ParametersLabel = New System.Windows.Forms.Label()
        Me.EnabledCheckBox = New System.Windows.Forms.CheckBox()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'ReminderDateLabel
        '
        Me.ReminderDateLabel.AutoSize = True
        Me.ReminderDateLabel.BackColor = System.Drawing.Color.Transparent
        Me.ReminderDateLabel.Location = New System.Drawing.Point(8, 48)
        Me.ReminderDateLabel.Name = "lblReminderDate"
        Me.ReminderDateLabel.Size = New System.Drawing.Size(94, 17)
        Me.ReminderDateLabel.TabIndex = 0
        Me.ReminderDateLabel.Text = "Reminder Date:"
        '
        'SubjectTextBox
        '
        Me.SubjectTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
         Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubjectTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.SubjectTextBox.ForeColor = System.Drawing.Color.White
        Me.SubjectTextBox.Location = New System.Drawing.Point(8, 108)
        Me.SubjectTextBox.MaxLength = 50
        Me.SubjectTextBox.Name = "txtSubject"
        Me.SubjectTextBox.Size = New System.Drawing.Size(352, 21)
        Me.SubjectTextBox.TabIndex = 3
        Me.SubjectTextBox.Text = ""
        '
        'SubjectLabel
        '
        Me.SubjectLabel.AutoSize = True
        Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubjectLabel.Location = New System.Drawing.Point(8, 92)
        Me.SubjectLabel.Name = "lblSubject"
        Me.SubjectLabel.Size = New System.Drawing.Size(51, 17)
        Me.SubjectLabel.TabIndex = 2
        Me.SubjectLabel.Text = "Subject:"
        '
        'ReminderDatePicker
        '
        Me.ReminderDatePicker.CustomFormat = ""
        Me.ReminderDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ReminderDatePicker.Location = New System.Drawing.Point(8, 64)
        Me.ReminderDatePicker.Name = ""
        Me.ReminderDatePicker.Size = New System.Drawing.Size(216, 21)
        Me.ReminderDatePicker.TabIndex = 1
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Location = New System.Drawing.Point(8, 132)
        Me.MessageLabel.Name = "lblMessage"
        Me.MessageLabel.Size = New System.Drawing.Size(57, 17)
        Me.MessageLabel.TabIndex = 4
        Me.MessageLabel.Text = "Message:"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelButton.BackgroundImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.White
        Me.CancelButton.Location = New System.Drawing.Point(193, 407)
        Me.CancelButton.Name = ""
        Me.CancelButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(101, 38)
        Me.CancelButton.TabIndex = 14
        Me.CancelButton.Text = ""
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
        Me.OkButton.BackgroundImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Font = New System.Drawing.Font("", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.White
        Me.OkButton.Location = New System.Drawing.Point(74, 407)
        Me.OkButton.Name = "btnOk"
        Me.OkButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.OkButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.OkButton.Size = New System.Drawing.Size(101, 38)
        Me.OkButton.TabIndex = 13
        Me.OkButton.Text = "      &OK"
        Me.OkButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.OkButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OkButton.FocusColor = System.Drawing.Color.Red
        Me.OkButton.NormalColor = System.Drawing.Color.White
        Me.OkButton.MiddleWidth = 60
        Me.OkButton.LeftWidth = 20
        Me.OkButton.RightWidth = 20
        '
        'BodyEditor
        '
        Me.BodyEditor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
         Or System.Windows.Forms.AnchorStyles.Left) _
         Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BodyEditor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BodyEditor.Location = New System.Drawing.Point(8, 148)
        Me.BodyEditor.Name = "rtbEditor"
        Me.BodyEditor.IsReadOnly = False
        Me.BodyEditor.RtfContent = ""
        Me.BodyEditor.SelectedRtfContent = ""
        Me.BodyEditor.Size = New System.Drawing.Size(352, 136)
        Me.BodyEditor.TabIndex = 5
        '
        'DisplayCheckBox
        '
        Me.DisplayCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DisplayCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DisplayCheckBox.Checked = True
        Me.DisplayCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayCheckBox.Location = New System.Drawing.Point(8, 296)
        Me.DisplayCheckBox.Name = "chkDisplay"
        Me.DisplayCheckBox.Size = New System.Drawing.Size(132, 16)
        Me.DisplayCheckBox.TabIndex = 6
        Me.DisplayCheckBox.Text = "Display this Reminder"
        '
        'CommandLineTextBox
        '
        Me.CommandLineTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
         Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommandLineTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.CommandLineTextBox.ForeColor = System.Drawing.Color.White
        Me.CommandLineTextBox.Location = New System.Drawing.Point(8, 336)
        Me.CommandLineTextBox.MaxLength = 255
        Me.CommandLineTextBox.Name = "txtCommandLine"
        Me.CommandLineTextBox.Size = New System.Drawing.Size(328, 21)
        Me.CommandLineTextBox.TabIndex = 9
        Me.CommandLineTextBox.Text = ""
        '
        'CommandLineLabel
        '
        Me.CommandLineLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CommandLineLabel.AutoSize = True
        Me.CommandLineLabel.BackColor = System.Drawing.Color.Transparent
        Me.CommandLineLabel.Location = New System.Drawing.Point(8, 320)
        Me.CommandLineLabel.Name = "lblCommandLine"
        Me.CommandLineLabel.Size = New System.Drawing.Size(95, 17)
        Me.CommandLineLabel.TabIndex = 8
        Me.CommandLineLabel.Text = "Command Line:"
        '
        'FindAppButton
        '
        Me.FindAppButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindAppButton.Location = New System.Drawing.Point(340, 336)
        Me.FindAppButton.Name = "btnFindApp"
        Me.FindAppButton.Size = New System.Drawing.Size(24, 21)
        Me.FindAppButton.TabIndex = 10
        Me.FindAppButton.Text = "..."
        '
        'ParametersTextBox
        '
        Me.ParametersTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
         Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParametersTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.ParametersTextBox.ForeColor = System.Drawing.Color.White
        Me.ParametersTextBox.Location = New System.Drawing.Point(8, 376)
        Me.ParametersTextBox.MaxLength = 255
        Me.ParametersTextBox.Name = "txtParameters"
        Me.ParametersTextBox.Size = New System.Drawing.Size(328, 21)
        Me.ParametersTextBox.TabIndex = 12
        Me.ParametersTextBox.Text = ""
        '
        'ParametersLabel
        '
        Me.ParametersLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ParametersLabel.AutoSize = True
        Me.ParametersLabel.BackColor = System.Drawing.Color.Transparent
        Me.ParametersLabel.Location = New System.Drawing.Point(8, 360)
        Me.ParametersLabel.Name = "lblParameters"
        Me.ParametersLabel.Size = New System.Drawing.Size(74, 17)
        Me.ParametersLabel.TabIndex = 11
        Me.ParametersLabel.Text = "Parameters:"
        '
        'EnabledCheckBox
        '
        Me.EnabledCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EnabledCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.EnabledCheckBox.Checked = True
        Me.EnabledCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnabledCheckBox.Location = New System.Drawing.Point(160, 296)
        Me.EnabledCheckBox.Name = "chkEnabled"
        Me.EnabledCheckBox.Size = New System.Drawing.Size(76, 16)
        Me.EnabledCheckBox.TabIndex = 7
        Me.EnabledCheckBox.Text = "Reminder is Enabled"
        '
        'ContextHelp
        '
        Me.ContextHelp.HelpNamespace = ""
        '
        'ReminderForm2
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(368, 449)
        Me.Controls.Add(Me.EnabledCheckBox)
        Me.Controls.Add(Me.ParametersTextBox)
        Me.Controls.Add(Me.ParametersLabel)
        Me.Controls.Add(Me.FindAppButton)
        Me.Controls.Add(Me.CommandLineTextBox)
        Me.Controls.Add(Me.CommandLineLabel)
        Me.Controls.Add(Me.DisplayCheckBox)
        Me.Controls.Add(Me.BodyEditor)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.ReminderDatePicker)
        Me.Controls.Add(Me.SubjectTextBox)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.ReminderDateLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ContextHelp.SetHelpKeyword(Me, "#MbxForms$initNewReminder.htm")
        Me.ContextHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MinimumSize = New System.Drawing.Size(348, 318)
        Me.Name = "NewReminder"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.All
        Me.ContextHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New/Edit Reminder"
        Me.Caption = ""
        Me.TitleImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.ReminderDateLabel, 0)
        Me.Controls.SetChildIndex(Me.SubjectLabel, 0)
        Me.Controls.SetChildIndex(Me.SubjectTextBox, 0)
        Me.Controls.SetChildIndex(Me.ReminderDatePicker, 0)
        Me.Controls.SetChildIndex(Me.MessageLabel, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.BodyEditor, 0)
        Me.Controls.SetChildIndex(Me.DisplayCheckBox, 0)
        Me.Controls.SetChildIndex(Me.CommandLineLabel, 0)
        Me.Controls.SetChildIndex(Me.CommandLineTextBox, 0)
        Me.Controls.SetChildIndex(Me.FindAppButton, 0)
        Me.Controls.SetChildIndex(Me.ParametersLabel, 0)
        Me.Controls.SetChildIndex(Me.ParametersTextBox, 0)
        Me.Controls.SetChildIndex(Me.EnabledCheckBox, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class EmployeeStatusForm
    Inherits TitleBarForm

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmployeeStatusForm))
        Me.EmployeeStatusLabel = New System.Windows.Forms.Label
        Me.EmployeeStatusComboBox = New System.Windows.Forms.ComboBox
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.NewButton = New SkinnedButton
        Me.CancelButton = New SkinnedButton
        Me.SaveButton = New SkinnedButton
        Me.DeleteButton = New SkinnedButton
        Me.AvailableCheckBox = New System.Windows.Forms.CheckBox
        Me.RequireDueBackTimeCheckBox = New System.Windows.Forms.CheckBox
        Me.ContextHelpProvider = New System.Windows.Forms.HelpProvider
        Me.RecordStatusCheckBox = New System.Windows.Forms.CheckBox
        Me.RecordAsInCheckBox = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'EmployeeStatusLabel
        '
        Me.EmployeeStatusLabel.AutoSize = True
        Me.EmployeeStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmployeeStatusLabel.Location = New System.Drawing.Point(8, 48)
        Me.EmployeeStatusLabel.Name = "lblEmployeeStatus"
        Me.EmployeeStatusLabel.TabIndex = 0
        Me.EmployeeStatusLabel.Text = "EmployeeStatus"
        '
        'EmployeeStatusComboBox
        '
        Me.EmployeeStatusComboBox.BackColor = System.Drawing.Color.MediumBlue
        Me.EmployeeStatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployeeStatusComboBox.ForeColor = System.Drawing.Color.White
        Me.EmployeeStatusComboBox.Location = New System.Drawing.Point(8, 64)
        Me.EmployeeStatusComboBox.Name = "cboEmployeeStatus"
        Me.EmployeeStatusComboBox.Size = New System.Drawing.Size(312, 21)
        Me.EmployeeStatusComboBox.TabIndex = 1
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DescriptionTextBox.ForeColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Location = New System.Drawing.Point(8, 112)
        Me.DescriptionTextBox.MaxLength = 50
        Me.DescriptionTextBox.Name = "txtDescription"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(312, 21)
        Me.DescriptionTextBox.TabIndex = 3
        Me.DescriptionTextBox.Text = ""
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Location = New System.Drawing.Point(8, 96)
        Me.DescriptionLabel.Name = "lblDescription"
        Me.DescriptionLabel.Size = New System.Drawing.Size(73, 17)
        Me.DescriptionLabel.TabIndex = 2
        Me.DescriptionLabel.Text = "Description"
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewButton.BackColor = System.Drawing.Color.White
        Me.NewButton.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.NewButton.ForeColor = System.Drawing.Color.Yellow
        Me.NewButton.Location = New System.Drawing.Point(88, 273)
        Me.NewButton.Name = "btnNew"
        Me.NewButton.NormalImage = CType(resources.GetObject("btnNew.NormalImage"), System.Drawing.Bitmap)
        Me.NewButton.PressedImage = CType(resources.GetObject("btnNew.PressedImage"), System.Drawing.Bitmap)
        Me.NewButton.Size = New System.Drawing.Size(72, 38)
        Me.NewButton.TabIndex = 10
        Me.NewButton.Text = "New"
        Me.NewButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.NewButton.DisabledColor = System.Drawing.Color.DimGray
        Me.NewButton.FocusColor = System.Drawing.Color.Red
        Me.NewButton.NormalColor = System.Drawing.Color.White
        Me.NewButton.MiddleWidth = 60
        Me.NewButton.LeftWidth = 20
        Me.NewButton.RightWidth = 20
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.ForeColor = System.Drawing.Color.Yellow
        Me.CancelButton.Location = New System.Drawing.Point(248, 273)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.NormalImage = CType(resources.GetObject("btnCancel.NormalImage"), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(72, 38)
        Me.CancelButton.TabIndex = 12
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.BackColor = System.Drawing.Color.White
        Me.SaveButton.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SaveButton.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Yellow
        Me.SaveButton.Location = New System.Drawing.Point(8, 273)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.NormalImage = CType(resources.GetObject("btnSave.NormalImage"), System.Drawing.Bitmap)
        Me.SaveButton.PressedImage = CType(resources.GetObject("btnSave.PressedImage"), System.Drawing.Bitmap)
        Me.SaveButton.Size = New System.Drawing.Size(72, 38)
        Me.SaveButton.TabIndex = 9
        Me.SaveButton.Text = "Save"
        Me.SaveButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.SaveButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SaveButton.FocusColor = System.Drawing.Color.Red
        Me.SaveButton.NormalColor = System.Drawing.Color.White
        Me.SaveButton.MiddleWidth = 60
        Me.SaveButton.LeftWidth = 20
        Me.SaveButton.RightWidth = 20
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.BackColor = System.Drawing.Color.White
        Me.DeleteButton.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DeleteButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.DeleteButton.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Yellow
        Me.DeleteButton.Location = New System.Drawing.Point(168, 273)
        Me.DeleteButton.Name = "btnDelete"
        Me.DeleteButton.NormalImage = CType(resources.GetObject("btnDelete.NormalImage"), System.Drawing.Bitmap)
        Me.DeleteButton.PressedImage = CType(resources.GetObject("btnDelete.PressedImage"), System.Drawing.Bitmap)
        Me.DeleteButton.Size = New System.Drawing.Size(72, 38)
        Me.DeleteButton.TabIndex = 11
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.DeleteButton.DisabledColor = System.Drawing.Color.DimGray
        Me.DeleteButton.FocusColor = System.Drawing.Color.Red
        Me.DeleteButton.NormalColor = System.Drawing.Color.White
        Me.DeleteButton.MiddleWidth = 60
        Me.DeleteButton.LeftWidth = 20
        Me.DeleteButton.RightWidth = 20
        '
        'AvailableCheckBox
        '
        Me.AvailableCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AvailableCheckBox.Location = New System.Drawing.Point(8, 144)
        Me.AvailableCheckBox.Name = "chkAvailable"
        Me.AvailableCheckBox.Size = New System.Drawing.Size(144, 24)
        Me.AvailableCheckBox.TabIndex = 4
        Me.AvailableCheckBox.Text = "Available to Staff"
        '
        'RequireDueBackTimeCheckBox
        '
        Me.RequireDueBackTimeCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RequireDueBackTimeCheckBox.Location = New System.Drawing.Point(8, 176)
        Me.RequireDueBackTimeCheckBox.Name = "chkRequireDueBackTime"
        Me.RequireDueBackTimeCheckBox.Size = New System.Drawing.Size(176, 24)
        Me.RequireDueBackTimeCheckBox.TabIndex = 5
        Me.RequireDueBackTimeCheckBox.Text = "Require Due Back Time"
        '
        'ContextHelpProvider
        '
        Me.ContextHelpProvider.HelpNamespace = "FenroDex.chm"
        '
        'RecordStatusCheckBox
        '
        Me.RecordStatusCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RecordStatusCheckBox.Location = New System.Drawing.Point(8, 208)
        Me.RecordStatusCheckBox.Name = "chkRecordStatus"
        Me.RecordStatusCheckBox.Size = New System.Drawing.Size(176, 24)
        Me.RecordStatusCheckBox.TabIndex = 17
        Me.RecordStatusCheckBox.Text = "Record Status"
        '
        'RecordAsInCheckBox
        '
        Me.RecordAsInCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RecordAsInCheckBox.Location = New System.Drawing.Point(8, 240)
        Me.RecordAsInCheckBox.Name = "chkRecordAsIn"
        Me.RecordAsInCheckBox.Size = New System.Drawing.Size(176, 24)
        Me.RecordAsInCheckBox.TabIndex = 18
        Me.RecordAsInCheckBox.Text = "Record As In"
        '
        'EmployeeStatusForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(338, 320)
        Me.Controls.Add(Me.RecordAsInCheckBox)
        Me.Controls.Add(Me.RecordStatusCheckBox)
        Me.Controls.Add(Me.RequireDueBackTimeCheckBox)
        Me.Controls.Add(Me.AvailableCheckBox)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.EmployeeStatusComboBox)
        Me.Controls.Add(Me.EmployeeStatusLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.ContextHelpProvider.SetHelpKeyword(Me, "EmployeeStatuses.htm")
        Me.ContextHelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "EmployeeStatusForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.ContextHelpProvider.SetShowHelp(Me, True)
        Me.Text = "Employee Statuses"
        Me.Caption = "Employee Statuses"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.DescriptionLabel, 0)
        Me.Controls.SetChildIndex(Me.EmployeeStatusLabel, 0)
        Me.Controls.SetChildIndex(Me.EmployeeStatusComboBox, 0)
        Me.Controls.SetChildIndex(Me.DescriptionTextBox, 0)
        Me.Controls.SetChildIndex(Me.SaveButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.NewButton, 0)
        Me.Controls.SetChildIndex(Me.DeleteButton, 0)
        Me.Controls.SetChildIndex(Me.AvailableCheckBox, 0)
        Me.Controls.SetChildIndex(Me.RequireDueBackTimeCheckBox, 0)
        Me.Controls.SetChildIndex(Me.RecordStatusCheckBox, 0)
        Me.Controls.SetChildIndex(Me.RecordAsInCheckBox, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents EmployeeStatusLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeStatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NewButton As SkinnedButton
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents SaveButton As SkinnedButton
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteButton As SkinnedButton
    Friend WithEvents AvailableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RequireDueBackTimeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ContextHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents RecordStatusCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RecordAsInCheckBox As System.Windows.Forms.CheckBox

End Class

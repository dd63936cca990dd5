Partial Class DepartmentForm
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

    Private components As System.ComponentModel.IContainer
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NewButton As SkinnedButton
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents SaveButton As SkinnedButton
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteButton As SkinnedButton
    Friend WithEvents HelpInfoProvider As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DepartmentForm))
        Me.DepartmentLabel = New System.Windows.Forms.Label()
        Me.DepartmentComboBox = New System.Windows.Forms.ComboBox()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NewButton = New SkinnedButton()
        Me.CancelButton = New SkinnedButton()
        Me.SaveButton = New SkinnedButton()
        Me.DeleteButton = New SkinnedButton()
        Me.HelpInfoProvider = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.DepartmentLabel.AutoSize = True
        Me.DepartmentLabel.BackColor = System.Drawing.Color.Transparent
        Me.DepartmentLabel.Location = New System.Drawing.Point(8, 48)
        Me.DepartmentLabel.Name = "Label2"
        Me.DepartmentLabel.Size = New System.Drawing.Size(77, 17)
        Me.DepartmentLabel.TabIndex = 0
        Me.DepartmentLabel.Text = "Department:"
        '
        'cboDepartment
        '
        Me.DepartmentComboBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DepartmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepartmentComboBox.ForeColor = System.Drawing.Color.White
        Me.DepartmentComboBox.Location = New System.Drawing.Point(8, 64)
        Me.DepartmentComboBox.Name = "cboDepartment"
        Me.DepartmentComboBox.Size = New System.Drawing.Size(328, 21)
        Me.DepartmentComboBox.TabIndex = 1
        '
        'txtDescription
        '
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DescriptionTextBox.ForeColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Location = New System.Drawing.Point(8, 112)
        Me.DescriptionTextBox.MaxLength = 50
        Me.DescriptionTextBox.Name = "txtDescription"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(328, 21)
        Me.DescriptionTextBox.TabIndex = 3
        Me.DescriptionTextBox.Text = ""
        '
        'Label1
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Location = New System.Drawing.Point(8, 96)
        Me.DescriptionLabel.Name = "Label1"
        Me.DescriptionLabel.Size = New System.Drawing.Size(73, 17)
        Me.DescriptionLabel.TabIndex = 2
        Me.DescriptionLabel.Text = "Description:"
        '
        'btnNew
        '
        Me.NewButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.NewButton.BackColor = System.Drawing.Color.White
        Me.NewButton.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.NewButton.ForeColor = System.Drawing.Color.Yellow
        Me.NewButton.Location = New System.Drawing.Point(101, 152)
        Me.NewButton.Name = "btnNew"
        Me.NewButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.NewButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.NewButton.Size = New System.Drawing.Size(72, 38)
        Me.NewButton.TabIndex = 5
        Me.NewButton.Text = "&New"
        Me.NewButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.NewButton.DisabledColor = System.Drawing.Color.DimGray
        Me.NewButton.FocusColor = System.Drawing.Color.Red
        Me.NewButton.NormalColor = System.Drawing.Color.White
        Me.NewButton.MiddleWidth = 60
        Me.NewButton.LeftWidth = 20
        Me.NewButton.RightWidth = 20
        '
        'btnCancel
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.ForeColor = System.Drawing.Color.Yellow
        Me.CancelButton.Location = New System.Drawing.Point(263, 152)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(72, 38)
        Me.CancelButton.TabIndex = 7
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'btnSave
        '
        Me.SaveButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.SaveButton.BackColor = System.Drawing.Color.White
        Me.SaveButton.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Yellow
        Me.SaveButton.Location = New System.Drawing.Point(20, 152)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.SaveButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.SaveButton.Size = New System.Drawing.Size(72, 38)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "&OK"
        Me.SaveButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.SaveButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SaveButton.FocusColor = System.Drawing.Color.Red
        Me.SaveButton.NormalColor = System.Drawing.Color.White
        Me.SaveButton.MiddleWidth = 60
        Me.SaveButton.LeftWidth = 20
        Me.SaveButton.RightWidth = 20
        '
        'btnDelete
        '
        Me.DeleteButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.DeleteButton.BackColor = System.Drawing.Color.White
        Me.DeleteButton.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DeleteButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.DeleteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Yellow
        Me.DeleteButton.Location = New System.Drawing.Point(182, 152)
        Me.DeleteButton.Name = "btnDelete"
        Me.DeleteButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.DeleteButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.DeleteButton.Size = New System.Drawing.Size(72, 38)
        Me.DeleteButton.TabIndex = 6
        Me.DeleteButton.Text = "&Delete"
        Me.DeleteButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.DeleteButton.DisabledColor = System.Drawing.Color.DimGray
        Me.DeleteButton.FocusColor = System.Drawing.Color.Red
        Me.DeleteButton.NormalColor = System.Drawing.Color.White
        Me.DeleteButton.MiddleWidth = 60
        Me.DeleteButton.LeftWidth = 20
        Me.DeleteButton.RightWidth = 20
        '
        'DeptDesc
        '
        Me.HelpInfoProvider.HelpNamespace = ""
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(354, 199)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DescriptionTextBox)
        Me.Controls.Add(Me.DepartmentComboBox)
        Me.Controls.Add(Me.DepartmentLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.HelpInfoProvider.SetHelpKeyword(Me, "Maintenance.htm#departments")
        Me.HelpInfoProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "DeptDesc"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.HelpInfoProvider.SetShowHelp(Me, True)
        Me.Text = "Department Description"
        Me.Caption = ""
        Me.TitleImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.DescriptionLabel, 0)
        Me.Controls.SetChildIndex(Me.DepartmentLabel, 0)
        Me.Controls.SetChildIndex(Me.DepartmentComboBox, 0)
        Me.Controls.SetChildIndex(Me.DescriptionTextBox, 0)
        Me.Controls.SetChildIndex(Me.SaveButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.NewButton, 0)
        Me.Controls.SetChildIndex(Me.DeleteButton, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

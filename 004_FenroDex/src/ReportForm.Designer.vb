Partial Class ReportForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents RunReportButton As FenroDex.SkinnedButton
    Friend WithEvents FromPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents ToPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EmployeeOption As System.Windows.Forms.RadioButton
    Friend WithEvents EmployeeList As System.Windows.Forms.CheckedListBox
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents DepartmentOption As System.Windows.Forms.RadioButton
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DepartmentList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelectAllButton As FenroDex.SkinnedButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReportForm))
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.EmployeeList = New System.Windows.Forms.CheckedListBox
        Me.EmployeeOption = New System.Windows.Forms.RadioButton
        Me.SelectAllButton = New FenroDex.SkinnedButton
        Me.DepartmentList = New System.Windows.Forms.CheckedListBox
        Me.DepartmentOption = New System.Windows.Forms.RadioButton
        Me.RunReportButton = New FenroDex.SkinnedButton
        Me.FromPicker = New System.Windows.Forms.DateTimePicker
        Me.FromLabel = New System.Windows.Forms.Label
        Me.ToPicker = New System.Windows.Forms.DateTimePicker
        Me.ToLabel = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.OptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionsGroup.BackColor = System.Drawing.Color.Transparent
        Me.OptionsGroup.Controls.Add(Me.EmployeeList)
        Me.OptionsGroup.Controls.Add(Me.EmployeeOption)
        Me.OptionsGroup.Controls.Add(Me.SelectAllButton)
        Me.OptionsGroup.Controls.Add(Me.DepartmentList)
        Me.OptionsGroup.Controls.Add(Me.DepartmentOption)
        Me.OptionsGroup.Location = New System.Drawing.Point(4, 48)
        Me.OptionsGroup.Name = "grpOptions"
        Me.OptionsGroup.Size = New System.Drawing.Size(546, 264)
        Me.OptionsGroup.TabIndex = 0
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "Options"
        '
        'EmployeeList
        '
        Me.EmployeeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EmployeeList.CheckOnClick = True
        Me.EmployeeList.Enabled = False
        Me.EmployeeList.Location = New System.Drawing.Point(276, 57)
        Me.EmployeeList.Name = "selectedItems"
        Me.EmployeeList.Size = New System.Drawing.Size(260, 180)
        Me.EmployeeList.TabIndex = 3
        '
        'EmployeeOption
        '
        Me.EmployeeOption.Location = New System.Drawing.Point(280, 20)
        Me.EmployeeOption.Name = "rbEmployee"
        Me.EmployeeOption.Size = New System.Drawing.Size(152, 24)
        Me.EmployeeOption.TabIndex = 2
        Me.EmployeeOption.Text = "Employee Grouping"
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SelectAllButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.SelectAllButton.BackgroundImage = CType(resources.GetObject("btnSelectAll.BackgroundImage"), System.Drawing.Image)
        Me.SelectAllButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelectAllButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SelectAllButton.Font = New System.Drawing.Font("Ambrosivo Pro Bold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAllButton.ForeColor = System.Drawing.Color.White
        Me.SelectAllButton.Location = New System.Drawing.Point(168, 13)
        Me.SelectAllButton.Name = "btnSelectAll"
        Me.SelectAllButton.NormalImage = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Bitmap)
        Me.SelectAllButton.PressedImage = CType(resources.GetObject("btnSelectAll.ImageSelected"), System.Drawing.Bitmap)
        Me.SelectAllButton.Size = New System.Drawing.Size(95, 38)
        Me.SelectAllButton.TabIndex = 4
        Me.SelectAllButton.Text = "Toggle All"
        Me.SelectAllButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.SelectAllButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SelectAllButton.FocusColor = System.Drawing.Color.Red
        Me.SelectAllButton.NormalColor = System.Drawing.Color.White
        Me.SelectAllButton.MiddleWidth = 60
        Me.SelectAllButton.LeftWidth = 20
        Me.SelectAllButton.RightWidth = 20
        '
        'DepartmentList
        '
        Me.DepartmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DepartmentList.CheckOnClick = True
        Me.DepartmentList.Location = New System.Drawing.Point(8, 57)
        Me.DepartmentList.Name = "unselectedItems"
        Me.DepartmentList.Size = New System.Drawing.Size(260, 180)
        Me.DepartmentList.TabIndex = 1
        '
        'DepartmentOption
        '
        Me.DepartmentOption.Checked = True
        Me.DepartmentOption.Location = New System.Drawing.Point(8, 20)
        Me.DepartmentOption.Name = "rbDepartment"
        Me.DepartmentOption.Size = New System.Drawing.Size(188, 24)
        Me.DepartmentOption.TabIndex = 0
        Me.DepartmentOption.TabStop = True
        Me.DepartmentOption.Text = "Department View"
        '
        'RunReportButton
        '
        Me.RunReportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunReportButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.RunReportButton.BackgroundImage = CType(resources.GetObject("btnRunReport.BackgroundImage"), System.Drawing.Image)
        Me.RunReportButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RunReportButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.RunReportButton.Font = New System.Drawing.Font("Ambrosivo Pro Bold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunReportButton.ForeColor = System.Drawing.Color.White
        Me.RunReportButton.Location = New System.Drawing.Point(418, 320)
        Me.RunReportButton.Name = "btnRunReport"
        Me.RunReportButton.NormalImage = CType(resources.GetObject("btnRunReport.Image"), System.Drawing.Bitmap)
        Me.RunReportButton.PressedImage = CType(resources.GetObject("btnRunReport.ImageSelected"), System.Drawing.Bitmap)
        Me.RunReportButton.Size = New System.Drawing.Size(132, 38)
        Me.RunReportButton.TabIndex = 5
        Me.RunReportButton.Text = "Run Report"
        Me.RunReportButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.RunReportButton.DisabledColor = System.Drawing.Color.DimGray
        Me.RunReportButton.FocusColor = System.Drawing.Color.Red
        Me.RunReportButton.NormalColor = System.Drawing.Color.White
        Me.RunReportButton.MiddleWidth = 60
        Me.RunReportButton.LeftWidth = 20
        Me.RunReportButton.RightWidth = 20
        '
        'FromPicker
        '
        Me.FromPicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FromPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FromPicker.Location = New System.Drawing.Point(8, 336)
        Me.FromPicker.Name = "dtpFrom"
        Me.FromPicker.Size = New System.Drawing.Size(108, 21)
        Me.FromPicker.TabIndex = 2
        '
        'FromLabel
        '
        Me.FromLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FromLabel.AutoSize = True
        Me.FromLabel.BackColor = System.Drawing.Color.Transparent
        Me.FromLabel.Location = New System.Drawing.Point(8, 320)
        Me.FromLabel.Name = "lblFrom"
        Me.FromLabel.Size = New System.Drawing.Size(38, 17)
        Me.FromLabel.TabIndex = 1
        Me.FromLabel.Text = "From:"
        '
        'ToPicker
        '
        Me.ToPicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ToPicker.Location = New System.Drawing.Point(124, 336)
        Me.ToPicker.Name = "dtpTo"
        Me.ToPicker.Size = New System.Drawing.Size(108, 21)
        Me.ToPicker.TabIndex = 4
        '
        'ToLabel
        '
        Me.ToLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToLabel.AutoSize = True
        Me.ToLabel.BackColor = System.Drawing.Color.Transparent
        Me.ToLabel.Location = New System.Drawing.Point(124, 320)
        Me.ToLabel.Name = "lblTo"
        Me.ToLabel.Size = New System.Drawing.Size(22, 17)
        Me.ToLabel.TabIndex = 3
        Me.ToLabel.Text = "To:"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "Core"
        '
        'ReportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(556, 366)
        Me.Controls.Add(Me.ToPicker)
        Me.Controls.Add(Me.ToLabel)
        Me.Controls.Add(Me.FromPicker)
        Me.Controls.Add(Me.RunReportButton)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.FromLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.HelpProvider.SetHelpKeyword(Me, "ActivityReport")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximumSize = New System.Drawing.Size(564, 800)
        Me.MinimumSize = New System.Drawing.Size(564, 344)
        Me.Name = "ActivityReport"
        Me.SaveFlags = FenroDex.TitleBarForm.WindowSaveFlags.All
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.MaximizeVisible = False
        Me.MinimizeVisible = False
        Me.Caption = "Activity Report"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.FromLabel, 0)
        Me.Controls.SetChildIndex(Me.OptionsGroup, 0)
        Me.Controls.SetChildIndex(Me.RunReportButton, 0)
        Me.Controls.SetChildIndex(Me.FromPicker, 0)
        Me.Controls.SetChildIndex(Me.ToLabel, 0)
        Me.Controls.SetChildIndex(Me.ToPicker, 0)
        Me.OptionsGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

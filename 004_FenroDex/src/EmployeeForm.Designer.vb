Partial Public Class EmployeeForm
    Inherits TitleBarForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents FirstNameLabel As System.Windows.Forms.Label
    Friend WithEvents FirstNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LastNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EmployeePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents LastNameLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents UserNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PhoneLabel As System.Windows.Forms.Label
    Friend WithEvents ExtensionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtensionLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeStatusLabel As System.Windows.Forms.Label
    Friend WithEvents StatusCommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusCommentLabel As System.Windows.Forms.Label
    Friend WithEvents PicModeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeStatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ChangeButton As SkinnedButton
    Friend WithEvents SaveButton As SkinnedButton
    Friend WithEvents NewButton As SkinnedButton
    Friend WithEvents AdministratorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PictureContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ClearMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SetPasswordButton As SkinnedButton
    Friend WithEvents EditDepartmentsButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeStatusButton As System.Windows.Forms.Button
    Friend WithEvents DueBackTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DueBackLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ChatCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SendFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AttachFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LockedOutCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeHelpProvider As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmployeeForm))
        Me.FirstNameLabel = New System.Windows.Forms.Label
        Me.FirstNameTextBox = New System.Windows.Forms.TextBox
        Me.LastNameTextBox = New System.Windows.Forms.TextBox
        Me.LastNameLabel = New System.Windows.Forms.Label
        Me.DepartmentLabel = New System.Windows.Forms.Label
        Me.DepartmentComboBox = New System.Windows.Forms.ComboBox
        Me.EmployeePictureBox = New System.Windows.Forms.PictureBox
        Me.PictureContextMenu = New System.Windows.Forms.ContextMenu
        Me.ClearMenuItem = New System.Windows.Forms.MenuItem
        Me.CancelButton = New SkinnedButton
        Me.SaveButton = New SkinnedButton
        Me.PhoneTextBox = New System.Windows.Forms.TextBox
        Me.PhoneLabel = New System.Windows.Forms.Label
        Me.ExtensionTextBox = New System.Windows.Forms.TextBox
        Me.ExtensionLabel = New System.Windows.Forms.Label
        Me.UserNameTextBox = New System.Windows.Forms.TextBox
        Me.UserNameLabel = New System.Windows.Forms.Label
        Me.EmployeeStatusComboBox = New System.Windows.Forms.ComboBox
        Me.EmployeeStatusLabel = New System.Windows.Forms.Label
        Me.StatusCommentTextBox = New System.Windows.Forms.TextBox
        Me.StatusCommentLabel = New System.Windows.Forms.Label
        Me.PicModeCheckBox = New System.Windows.Forms.CheckBox
        Me.ChangeButton = New SkinnedButton
        Me.NewButton = New SkinnedButton
        Me.AdministratorCheckBox = New System.Windows.Forms.CheckBox
        Me.SetPasswordButton = New SkinnedButton
        Me.EditDepartmentsButton = New System.Windows.Forms.Button
        Me.EmployeeStatusButton = New System.Windows.Forms.Button
        Me.DueBackTextBox = New System.Windows.Forms.TextBox
        Me.DueBackLabel = New System.Windows.Forms.Label
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox
        Me.LockedOutCheckBox = New System.Windows.Forms.CheckBox
        Me.AttachFilesCheckBox = New System.Windows.Forms.CheckBox
        Me.SendFilesCheckBox = New System.Windows.Forms.CheckBox
        Me.ChatCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeHelpProvider = New System.Windows.Forms.HelpProvider
        Me.OptionsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.FirstNameLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FirstNameLabel.Location = New System.Drawing.Point(8, 48)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(70, 17)
        Me.FirstNameLabel.TabIndex = 0
        Me.FirstNameLabel.Text = "FirstName"
        '
        'FirstNameTextBox
        '
        Me.FirstNameTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.FirstNameTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstNameTextBox.ForeColor = System.Drawing.Color.White
        Me.FirstNameTextBox.Location = New System.Drawing.Point(8, 64)
        Me.FirstNameTextBox.MaxLength = 50
        Me.FirstNameTextBox.Name = "FirstNameTextBox"
        Me.FirstNameTextBox.Size = New System.Drawing.Size(152, 21)
        Me.FirstNameTextBox.TabIndex = 1
        Me.FirstNameTextBox.Text = ""
        '
        'LastNameTextBox
        '
        Me.LastNameTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.LastNameTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastNameTextBox.ForeColor = System.Drawing.Color.White
        Me.LastNameTextBox.Location = New System.Drawing.Point(168, 64)
        Me.LastNameTextBox.MaxLength = 50
        Me.LastNameTextBox.Name = "LastNameTextBox"
        Me.LastNameTextBox.Size = New System.Drawing.Size(152, 21)
        Me.LastNameTextBox.TabIndex = 3
        Me.LastNameTextBox.Text = ""
        '
        'LastNameLabel
        '
        Me.LastNameLabel.AutoSize = True
        Me.LastNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.LastNameLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LastNameLabel.Location = New System.Drawing.Point(168, 48)
        Me.LastNameLabel.Name = "LastNameLabel"
        Me.LastNameLabel.Size = New System.Drawing.Size(68, 17)
        Me.LastNameLabel.TabIndex = 2
        Me.LastNameLabel.Text = "LastName"
        '
        'DepartmentLabel
        '
        Me.DepartmentLabel.AutoSize = True
        Me.DepartmentLabel.BackColor = System.Drawing.Color.Transparent
        Me.DepartmentLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepartmentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DepartmentLabel.Location = New System.Drawing.Point(8, 88)
        Me.DepartmentLabel.Name = "DepartmentLabel"
        Me.DepartmentLabel.Size = New System.Drawing.Size(77, 17)
        Me.DepartmentLabel.TabIndex = 4
        Me.DepartmentLabel.Text = "Department"
        '
        'DepartmentComboBox
        '
        Me.DepartmentComboBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DepartmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepartmentComboBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepartmentComboBox.ForeColor = System.Drawing.Color.White
        Me.DepartmentComboBox.Location = New System.Drawing.Point(8, 104)
        Me.DepartmentComboBox.Name = "DepartmentComboBox"
        Me.DepartmentComboBox.Size = New System.Drawing.Size(276, 21)
        Me.DepartmentComboBox.TabIndex = 5
        '
        'EmployeePictureBox
        '
        Me.EmployeePictureBox.BackColor = System.Drawing.Color.Transparent
        Me.EmployeePictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EmployeePictureBox.ContextMenu = Me.PictureContextMenu
        Me.EmployeePictureBox.Location = New System.Drawing.Point(328, 64)
        Me.EmployeePictureBox.Name = "EmployeePictureBox"
        Me.EmployeePictureBox.Size = New System.Drawing.Size(200, 184)
        Me.EmployeePictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.EmployeePictureBox.TabIndex = 6
        Me.EmployeePictureBox.TabStop = False
        '
        'PictureContextMenu
        '
        Me.PictureContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ClearMenuItem})
        '
        'ClearMenuItem
        '
        Me.ClearMenuItem.Index = 0
        Me.ClearMenuItem.Text = "Clear"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("CancelButton.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.CancelButton.ForeColor = System.Drawing.Color.Yellow
        Me.CancelButton.Location = New System.Drawing.Point(332, 472)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.NormalImage = CType(resources.GetObject("CancelButton.NormalImage"), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject("CancelButton.PressedImage"), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(196, 38)
        Me.CancelButton.TabIndex = 25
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
        Me.SaveButton.BackgroundImage = CType(resources.GetObject("SaveButton.BackgroundImage"), System.Drawing.Image)
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SaveButton.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Yellow
        Me.SaveButton.Location = New System.Drawing.Point(332, 384)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.NormalImage = CType(resources.GetObject("SaveButton.NormalImage"), System.Drawing.Bitmap)
        Me.SaveButton.PressedImage = CType(resources.GetObject("SaveButton.PressedImage"), System.Drawing.Bitmap)
        Me.SaveButton.Size = New System.Drawing.Size(196, 38)
        Me.SaveButton.TabIndex = 23
        Me.SaveButton.Text = "Save"
        Me.SaveButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.SaveButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SaveButton.FocusColor = System.Drawing.Color.Red
        Me.SaveButton.NormalColor = System.Drawing.Color.White
        Me.SaveButton.MiddleWidth = 60
        Me.SaveButton.LeftWidth = 20
        Me.SaveButton.RightWidth = 20
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.PhoneTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PhoneTextBox.ForeColor = System.Drawing.Color.White
        Me.PhoneTextBox.Location = New System.Drawing.Point(8, 144)
        Me.PhoneTextBox.MaxLength = 14
        Me.PhoneTextBox.Name = "PhoneTextBox"
        Me.PhoneTextBox.Size = New System.Drawing.Size(152, 21)
        Me.PhoneTextBox.TabIndex = 8
        Me.PhoneTextBox.Text = ""
        '
        'PhoneLabel
        '
        Me.PhoneLabel.AutoSize = True
        Me.PhoneLabel.BackColor = System.Drawing.Color.Transparent
        Me.PhoneLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PhoneLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PhoneLabel.Location = New System.Drawing.Point(8, 128)
        Me.PhoneLabel.Name = "PhoneLabel"
        Me.PhoneLabel.Size = New System.Drawing.Size(44, 17)
        Me.PhoneLabel.TabIndex = 7
        Me.PhoneLabel.Text = "Phone"
        '
        'ExtensionTextBox
        '
        Me.ExtensionTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.ExtensionTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtensionTextBox.ForeColor = System.Drawing.Color.White
        Me.ExtensionTextBox.Location = New System.Drawing.Point(168, 144)
        Me.ExtensionTextBox.MaxLength = 10
        Me.ExtensionTextBox.Name = "ExtensionTextBox"
        Me.ExtensionTextBox.Size = New System.Drawing.Size(68, 21)
        Me.ExtensionTextBox.TabIndex = 10
        Me.ExtensionTextBox.Text = ""
        '
        'ExtensionLabel
        '
        Me.ExtensionLabel.AutoSize = True
        Me.ExtensionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ExtensionLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtensionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExtensionLabel.Location = New System.Drawing.Point(168, 128)
        Me.ExtensionLabel.Name = "ExtensionLabel"
        Me.ExtensionLabel.Size = New System.Drawing.Size(64, 17)
        Me.ExtensionLabel.TabIndex = 9
        Me.ExtensionLabel.Text = "Extension"
        '
        'UserNameTextBox
        '
        Me.UserNameTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.UserNameTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameTextBox.ForeColor = System.Drawing.Color.White
        Me.UserNameTextBox.Location = New System.Drawing.Point(8, 184)
        Me.UserNameTextBox.MaxLength = 30
        Me.UserNameTextBox.Name = "UserNameTextBox"
        Me.UserNameTextBox.Size = New System.Drawing.Size(228, 21)
        Me.UserNameTextBox.TabIndex = 12
        Me.UserNameTextBox.Text = ""
        '
        'UserNameLabel
        '
        Me.UserNameLabel.AutoSize = True
        Me.UserNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.UserNameLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserNameLabel.Location = New System.Drawing.Point(8, 168)
        Me.UserNameLabel.Name = "UserNameLabel"
        Me.UserNameLabel.Size = New System.Drawing.Size(155, 17)
        Me.UserNameLabel.TabIndex = 11
        Me.UserNameLabel.Text = "User Name"
        '
        'EmployeeStatusComboBox
        '
        Me.EmployeeStatusComboBox.BackColor = System.Drawing.Color.MediumBlue
        Me.EmployeeStatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployeeStatusComboBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmployeeStatusComboBox.ForeColor = System.Drawing.Color.White
        Me.EmployeeStatusComboBox.Location = New System.Drawing.Point(8, 224)
        Me.EmployeeStatusComboBox.Name = "EmployeeStatusComboBox"
        Me.EmployeeStatusComboBox.Size = New System.Drawing.Size(276, 21)
        Me.EmployeeStatusComboBox.TabIndex = 14
        '
        'EmployeeStatusLabel
        '
        Me.EmployeeStatusLabel.AutoSize = True
        Me.EmployeeStatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmployeeStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmployeeStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmployeeStatusLabel.Location = New System.Drawing.Point(8, 208)
        Me.EmployeeStatusLabel.Name = "EmployeeStatusLabel"
        Me.EmployeeStatusLabel.Size = New System.Drawing.Size(103, 17)
        Me.EmployeeStatusLabel.TabIndex = 13
        Me.EmployeeStatusLabel.Text = "Employee Status"
        '
        'StatusCommentTextBox
        '
        Me.StatusCommentTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.StatusCommentTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusCommentTextBox.ForeColor = System.Drawing.Color.White
        Me.StatusCommentTextBox.Location = New System.Drawing.Point(8, 264)
        Me.StatusCommentTextBox.MaxLength = 100
        Me.StatusCommentTextBox.Multiline = True
        Me.StatusCommentTextBox.Name = "StatusCommentTextBox"
        Me.StatusCommentTextBox.Size = New System.Drawing.Size(312, 60)
        Me.StatusCommentTextBox.TabIndex = 17
        Me.StatusCommentTextBox.Text = ""
        '
        'StatusCommentLabel
        '
        Me.StatusCommentLabel.AutoSize = True
        Me.StatusCommentLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusCommentLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusCommentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusCommentLabel.Location = New System.Drawing.Point(8, 248)
        Me.StatusCommentLabel.Name = "StatusCommentLabel"
        Me.StatusCommentLabel.Size = New System.Drawing.Size(103, 17)
        Me.StatusCommentLabel.TabIndex = 16
        Me.StatusCommentLabel.Text = "Status Comment"
        '
        'PicModeCheckBox
        '
        Me.PicModeCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.PicModeCheckBox.Checked = True
        Me.PicModeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PicModeCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicModeCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicModeCheckBox.Location = New System.Drawing.Point(328, 48)
        Me.PicModeCheckBox.Name = "PicModeCheckBox"
        Me.PicModeCheckBox.Size = New System.Drawing.Size(144, 16)
        Me.PicModeCheckBox.TabIndex = 26
        Me.PicModeCheckBox.Text = "Stretch Picture"
        '
        'ChangeButton
        '
        Me.ChangeButton.BackColor = System.Drawing.Color.White
        Me.ChangeButton.BackgroundImage = CType(resources.GetObject("ChangeButton.BackgroundImage"), System.Drawing.Image)
        Me.ChangeButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChangeButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ChangeButton.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangeButton.ForeColor = System.Drawing.Color.Yellow
        Me.ChangeButton.Location = New System.Drawing.Point(332, 256)
        Me.ChangeButton.Name = "ChangeButton"
        Me.ChangeButton.NormalImage = CType(resources.GetObject("ChangeButton.NormalImage"), System.Drawing.Bitmap)
        Me.ChangeButton.PressedImage = CType(resources.GetObject("ChangeButton.PressedImage"), System.Drawing.Bitmap)
        Me.ChangeButton.Size = New System.Drawing.Size(196, 38)
        Me.ChangeButton.TabIndex = 20
        Me.ChangeButton.Text = "Picture"
        Me.ChangeButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.ChangeButton.DisabledColor = System.Drawing.Color.DimGray
        Me.ChangeButton.FocusColor = System.Drawing.Color.Red
        Me.ChangeButton.NormalColor = System.Drawing.Color.White
        Me.ChangeButton.MiddleWidth = 60
        Me.ChangeButton.LeftWidth = 20
        Me.ChangeButton.RightWidth = 20
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewButton.BackColor = System.Drawing.Color.White
        Me.NewButton.BackgroundImage = CType(resources.GetObject("NewButton.BackgroundImage"), System.Drawing.Image)
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.NewButton.ForeColor = System.Drawing.Color.Yellow
        Me.NewButton.Location = New System.Drawing.Point(332, 428)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.NormalImage = CType(resources.GetObject("NewButton.NormalImage"), System.Drawing.Bitmap)
        Me.NewButton.PressedImage = CType(resources.GetObject("NewButton.PressedImage"), System.Drawing.Bitmap)
        Me.NewButton.Size = New System.Drawing.Size(196, 38)
        Me.NewButton.TabIndex = 24
        Me.NewButton.Text = "New"
        Me.NewButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.NewButton.DisabledColor = System.Drawing.Color.DimGray
        Me.NewButton.FocusColor = System.Drawing.Color.Red
        Me.NewButton.NormalColor = System.Drawing.Color.White
        Me.NewButton.MiddleWidth = 60
        Me.NewButton.LeftWidth = 20
        Me.NewButton.RightWidth = 20
        '
        'AdministratorCheckBox
        '
        Me.AdministratorCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AdministratorCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdministratorCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AdministratorCheckBox.Location = New System.Drawing.Point(24, 20)
        Me.AdministratorCheckBox.Name = "AdministratorCheckBox"
        Me.AdministratorCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.AdministratorCheckBox.TabIndex = 0
        Me.AdministratorCheckBox.Text = "Administrator"
        '
        'SetPasswordButton
        '
        Me.SetPasswordButton.BackColor = System.Drawing.Color.White
        Me.SetPasswordButton.BackgroundImage = CType(resources.GetObject("SetPasswordButton.BackgroundImage"), System.Drawing.Image)
        Me.SetPasswordButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SetPasswordButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SetPasswordButton.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetPasswordButton.ForeColor = System.Drawing.Color.Yellow
        Me.SetPasswordButton.Location = New System.Drawing.Point(332, 300)
        Me.SetPasswordButton.Name = "SetPasswordButton"
        Me.SetPasswordButton.NormalImage = CType(resources.GetObject("SetPasswordButton.NormalImage"), System.Drawing.Bitmap)
        Me.SetPasswordButton.PressedImage = CType(resources.GetObject("SetPasswordButton.PressedImage"), System.Drawing.Bitmap)
        Me.SetPasswordButton.Size = New System.Drawing.Size(196, 38)
        Me.SetPasswordButton.TabIndex = 21
        Me.SetPasswordButton.Text = "SetPassword"
        Me.SetPasswordButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.SetPasswordButton.DisabledColor = System.Drawing.Color.DimGray
        Me.SetPasswordButton.FocusColor = System.Drawing.Color.Red
        Me.SetPasswordButton.NormalColor = System.Drawing.Color.White
        Me.SetPasswordButton.MiddleWidth = 60
        Me.SetPasswordButton.LeftWidth = 20
        Me.SetPasswordButton.RightWidth = 20
        '
        'EditDepartmentsButton
        '
        Me.EditDepartmentsButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EditDepartmentsButton.Location = New System.Drawing.Point(288, 104)
        Me.EditDepartmentsButton.Name = "EditDepartmentsButton"
        Me.EditDepartmentsButton.Size = New System.Drawing.Size(32, 21)
        Me.EditDepartmentsButton.TabIndex = 6
        Me.EditDepartmentsButton.Text = "..."
        '
        'EmployeeStatusButton
        '
        Me.EmployeeStatusButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EmployeeStatusButton.Location = New System.Drawing.Point(288, 224)
        Me.EmployeeStatusButton.Name = "EmployeeStatusButton"
        Me.EmployeeStatusButton.Size = New System.Drawing.Size(32, 21)
        Me.EmployeeStatusButton.TabIndex = 15
        Me.EmployeeStatusButton.Text = "..."
        '
        'DueBackTextBox
        '
        Me.DueBackTextBox.BackColor = System.Drawing.Color.MediumBlue
        Me.DueBackTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DueBackTextBox.ForeColor = System.Drawing.Color.White
        Me.DueBackTextBox.Location = New System.Drawing.Point(8, 344)
        Me.DueBackTextBox.MaxLength = 50
        Me.DueBackTextBox.Name = "DueBackTextBox"
        Me.DueBackTextBox.Size = New System.Drawing.Size(312, 21)
        Me.DueBackTextBox.TabIndex = 19
        Me.DueBackTextBox.Text = ""
        '
        'DueBackLabel
        '
        Me.DueBackLabel.AutoSize = True
        Me.DueBackLabel.BackColor = System.Drawing.Color.Transparent
        Me.DueBackLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DueBackLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DueBackLabel.Location = New System.Drawing.Point(8, 328)
        Me.DueBackLabel.Name = "DueBackLabel"
        Me.DueBackLabel.Size = New System.Drawing.Size(90, 17)
        Me.DueBackLabel.TabIndex = 18
        Me.DueBackLabel.Text = "Due Back"
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.OptionsGroupBox.Controls.Add(Me.LockedOutCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.AttachFilesCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.SendFilesCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.ChatCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.AdministratorCheckBox)
        Me.OptionsGroupBox.Location = New System.Drawing.Point(8, 376)
        Me.OptionsGroupBox.Name = "OptionsGroupBox"
        Me.OptionsGroupBox.Size = New System.Drawing.Size(312, 140)
        Me.OptionsGroupBox.TabIndex = 22
        Me.OptionsGroupBox.TabStop = False
        Me.OptionsGroupBox.Text = "Options"
        '
        'LockedOutCheckBox
        '
        Me.LockedOutCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.LockedOutCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LockedOutCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LockedOutCheckBox.Location = New System.Drawing.Point(24, 44)
        Me.LockedOutCheckBox.Name = "LockedOutCheckBox"
        Me.LockedOutCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.LockedOutCheckBox.TabIndex = 1
        Me.LockedOutCheckBox.Text = "Locked Out"
        '
        'AttachFilesCheckBox
        '
        Me.AttachFilesCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AttachFilesCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AttachFilesCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AttachFilesCheckBox.Location = New System.Drawing.Point(24, 116)
        Me.AttachFilesCheckBox.Name = "AttachFilesCheckBox"
        Me.AttachFilesCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.AttachFilesCheckBox.TabIndex = 4
        Me.AttachFilesCheckBox.Text = "Attach Files"
        '
        'SendFilesCheckBox
        '
        Me.SendFilesCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.SendFilesCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SendFilesCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendFilesCheckBox.Location = New System.Drawing.Point(24, 92)
        Me.SendFilesCheckBox.Name = "SendFilesCheckBox"
        Me.SendFilesCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.SendFilesCheckBox.TabIndex = 3
        Me.SendFilesCheckBox.Text = "Send Files"
        '
        'ChatCheckBox
        '
        Me.ChatCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ChatCheckBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChatCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChatCheckBox.Location = New System.Drawing.Point(24, 68)
        Me.ChatCheckBox.Name = "ChatCheckBox"
        Me.ChatCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.ChatCheckBox.TabIndex = 2
        Me.ChatCheckBox.Text = "Chat"
        '
        'EmployeeHelpProvider
        '
        Me.EmployeeHelpProvider.HelpNamespace = "%Help_File%"
        '
        'EmployeeForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.ClientSize = New System.Drawing.Size(536, 523)
        Me.Controls.Add(Me.OptionsGroupBox)
        Me.Controls.Add(Me.DueBackTextBox)
        Me.Controls.Add(Me.DueBackLabel)
        Me.Controls.Add(Me.EmployeeStatusButton)
        Me.Controls.Add(Me.EditDepartmentsButton)
        Me.Controls.Add(Me.SetPasswordButton)
        Me.Controls.Add(Me.StatusCommentTextBox)
        Me.Controls.Add(Me.UserNameTextBox)
        Me.Controls.Add(Me.ExtensionTextBox)
        Me.Controls.Add(Me.PhoneTextBox)
        Me.Controls.Add(Me.LastNameTextBox)
        Me.Controls.Add(Me.FirstNameTextBox)
        Me.Controls.Add(Me.EmployeeStatusComboBox)
        Me.Controls.Add(Me.DepartmentComboBox)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.ChangeButton)
        Me.Controls.Add(Me.PicModeCheckBox)
        Me.Controls.Add(Me.StatusCommentLabel)
        Me.Controls.Add(Me.EmployeeStatusLabel)
        Me.Controls.Add(Me.UserNameLabel)
        Me.Controls.Add(Me.ExtensionLabel)
        Me.Controls.Add(Me.PhoneLabel)
        Me.Controls.Add(Me.DepartmentLabel)
        Me.Controls.Add(Me.LastNameLabel)
        Me.Controls.Add(Me.FirstNameLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.EmployeePictureBox)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EmployeeHelpProvider.SetHelpKeyword(Me, "Employee")
        Me.EmployeeHelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EmployeeForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.EmployeeHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee"
        Me.Caption = "Employee"
        Me.TitleImage = CType(resources.GetObject("$this.TitleImage"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.EmployeePictureBox, 0)
        Me.Controls.SetChildIndex(Me.SaveButton, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.FirstNameLabel, 0)
        Me.Controls.SetChildIndex(Me.LastNameLabel, 0)
        Me.Controls.SetChildIndex(Me.DepartmentLabel, 0)
        Me.Controls.SetChildIndex(Me.PhoneLabel, 0)
        Me.Controls.SetChildIndex(Me.ExtensionLabel, 0)
        Me.Controls.SetChildIndex(Me.UserNameLabel, 0)
        Me.Controls.SetChildIndex(Me.EmployeeStatusLabel, 0)
        Me.Controls.SetChildIndex(Me.StatusCommentLabel, 0)
        Me.Controls.SetChildIndex(Me.PicModeCheckBox, 0)
        Me.Controls.SetChildIndex(Me.ChangeButton, 0)
        Me.Controls.SetChildIndex(Me.NewButton, 0)
        Me.Controls.SetChildIndex(Me.DepartmentComboBox, 0)
        Me.Controls.SetChildIndex(Me.EmployeeStatusComboBox, 0)
        Me.Controls.SetChildIndex(Me.FirstNameTextBox, 0)
        Me.Controls.SetChildIndex(Me.LastNameTextBox, 0)
        Me.Controls.SetChildIndex(Me.PhoneTextBox, 0)
        Me.Controls.SetChildIndex(Me.ExtensionTextBox, 0)
        Me.Controls.SetChildIndex(Me.UserNameTextBox, 0)
        Me.Controls.SetChildIndex(Me.StatusCommentTextBox, 0)
        Me.Controls.SetChildIndex(Me.SetPasswordButton, 0)
        Me.Controls.SetChildIndex(Me.EditDepartmentsButton, 0)
        Me.Controls.SetChildIndex(Me.EmployeeStatusButton, 0)
        Me.Controls.SetChildIndex(Me.DueBackLabel, 0)
        Me.Controls.SetChildIndex(Me.DueBackTextBox, 0)
        Me.Controls.SetChildIndex(Me.OptionsGroupBox, 0)
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

Option Strict Off
Option Explicit On

Partial Public Class RichTextEditor

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents MainToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarImages As System.Windows.Forms.ImageList
    Friend WithEvents TipHelper As System.Windows.Forms.ToolTip
    Friend WithEvents ColorPicker As System.Windows.Forms.ColorDialog
    Friend WithEvents FontButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents Editor As System.Windows.Forms.RichTextBox
    Friend WithEvents BoldButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents ItalicButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents UnderlineButton As System.Windows.Forms.ToolBarButton
    Friend WithEvents Separator1Button As System.Windows.Forms.ToolBarButton
    Friend WithEvents CopyPasteMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents SelectAllMenu As System.Windows.Forms.MenuItem
    Friend WithEvents Separator1Menu As System.Windows.Forms.MenuItem
    Friend WithEvents CopyMenu As System.Windows.Forms.MenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.MenuItem
    Friend WithEvents CutMenu As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RichTextEditor))
        Me.Editor = New System.Windows.Forms.RichTextBox
        Me.MainToolBar = New System.Windows.Forms.ToolBar
        Me.BoldButton = New System.Windows.Forms.ToolBarButton
        Me.ItalicButton = New System.Windows.Forms.ToolBarButton
        Me.UnderlineButton = New System.Windows.Forms.ToolBarButton
        Me.Separator1Button = New System.Windows.Forms.ToolBarButton
        Me.FontButton = New System.Windows.Forms.ToolBarButton
        Me.ToolBarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.TipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorPicker = New System.Windows.Forms.ColorDialog
        Me.CopyPasteMenu = New System.Windows.Forms.ContextMenu
        Me.SelectAllMenu = New System.Windows.Forms.MenuItem
        Me.Separator1Menu = New System.Windows.Forms.MenuItem
        Me.CopyMenu = New System.Windows.Forms.MenuItem
        Me.PasteMenu = New System.Windows.Forms.MenuItem
        Me.CutMenu = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'Editor
        '
        Me.Editor.ContextMenu = Me.CopyPasteMenu
        Me.Editor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Editor.Location = New System.Drawing.Point(0, 28)
        Me.Editor.Name = "rtbMain"
        Me.Editor.Size = New System.Drawing.Size(424, 188)
        Me.Editor.TabIndex = 6
        Me.Editor.Text = ""
        '
        'MainToolBar
        '
        Me.MainToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BoldButton, Me.ItalicButton, Me.UnderlineButton, Me.Separator1Button, Me.FontButton})
        Me.MainToolBar.DropDownArrows = True
        Me.MainToolBar.ImageList = Me.ToolBarImages
        Me.MainToolBar.Location = New System.Drawing.Point(0, 0)
        Me.MainToolBar.Name = "tlbMain"
        Me.MainToolBar.ShowToolTips = True
        Me.MainToolBar.Size = New System.Drawing.Size(424, 28)
        Me.MainToolBar.TabIndex = 7
        '
        'BoldButton
        '
        Me.BoldButton.ImageIndex = 0
        Me.BoldButton.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'ItalicButton
        '
        Me.ItalicButton.ImageIndex = 1
        Me.ItalicButton.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'UnderlineButton
        '
        Me.UnderlineButton.ImageIndex = 2
        Me.UnderlineButton.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        '
        'Separator1Button
        '
        Me.Separator1Button.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'FontButton
        '
        Me.FontButton.ImageIndex = 4
        Me.FontButton.ToolTipText = "Display the font dialog."
        '
        'ToolBarImages
        '
        Me.ToolBarImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.ToolBarImages.ImageStream = CType(resources.GetObject("ilToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ToolBarImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'CopyPasteMenu
        '
        Me.CopyPasteMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SelectAllMenu, Me.Separator1Menu, Me.CutMenu, Me.CopyMenu, Me.PasteMenu})
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Index = 0
        Me.SelectAllMenu.Text = "Select All"
        '
        'Separator1Menu
        '
        Me.Separator1Menu.Index = 1
        Me.Separator1Menu.Text = "-"
        '
        'CopyMenu
        '
        Me.CopyMenu.Index = 3
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Index = 4
        Me.PasteMenu.Text = "Paste"
        '
        'CutMenu
        '
        Me.CutMenu.Index = 2
        Me.CutMenu.Text = "Cut"
        '
        'RichTextEditor
        '
        Me.Controls.Add(Me.Editor)
        Me.Controls.Add(Me.MainToolBar)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "RichTextBoxControl"
        Me.Size = New System.Drawing.Size(424, 216)
        Me.ResumeLayout(False)

    End Sub

End Class

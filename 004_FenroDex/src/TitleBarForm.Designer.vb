Partial Public Class TitleBarForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            RemoveHandler AppSettings.SettingsChanged, AddressOf OnThemeChanged
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents CloseButton As System.Windows.Forms.PictureBox
    Private WithEvents tipMain As System.Windows.Forms.ToolTip
    Private WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents MaximizeButton As System.Windows.Forms.PictureBox
    Friend WithEvents MinimizeButton As System.Windows.Forms.PictureBox
    Friend WithEvents FlashTimer As System.Windows.Forms.Timer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TitleBarForm))
        Me.FlashTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblTitle = New System.Windows.Forms.Label
        Me.MinimizeButton = New System.Windows.Forms.PictureBox
        Me.MaximizeButton = New System.Windows.Forms.PictureBox
        Me.tipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.CloseButton = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'FlashTimer
        '
        Me.FlashTimer.Interval = 1500
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Image = CType(resources.GetObject("lblTitle.Image"), System.Drawing.Image)
        Me.lblTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(310, 40)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = ""
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MinimizeButton
        '
        Me.MinimizeButton.Image = CType(resources.GetObject("picMinimize.Image"), System.Drawing.Image)
        Me.MinimizeButton.Location = New System.Drawing.Point(216, 8)
        Me.MinimizeButton.Name = "picMinimize"
        Me.MinimizeButton.Size = New System.Drawing.Size(21, 21)
        Me.MinimizeButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MinimizeButton.TabIndex = 14
        Me.MinimizeButton.TabStop = False
        Me.tipMain.SetToolTip(Me.MinimizeButton, "Minimize")
        '
        'MaximizeButton
        '
        Me.MaximizeButton.Image = CType(resources.GetObject("picMaximize.Image"), System.Drawing.Image)
        Me.MaximizeButton.Location = New System.Drawing.Point(240, 8)
        Me.MaximizeButton.Name = "picMaximize"
        Me.MaximizeButton.Size = New System.Drawing.Size(21, 21)
        Me.MaximizeButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MaximizeButton.TabIndex = 15
        Me.MaximizeButton.TabStop = False
        Me.tipMain.SetToolTip(Me.MaximizeButton, "Maximize")
        '
        'CloseButton
        '
        Me.CloseButton.Image = CType(resources.GetObject("picClose.Image"), System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(264, 8)
        Me.CloseButton.Name = "picClose"
        Me.CloseButton.Size = New System.Drawing.Size(21, 21)
        Me.CloseButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.TabStop = False
        Me.tipMain.SetToolTip(Me.CloseButton, "Close")
        '
        'TitleBarForm
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(310, 273)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.MaximizeButton)
        Me.Controls.Add(Me.MinimizeButton)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "cdAutoHideForm"
        Me.ResumeLayout(False)

    End Sub

End Class

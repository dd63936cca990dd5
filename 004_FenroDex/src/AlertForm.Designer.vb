Partial Public Class AlertForm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents PauseTimer As System.Windows.Forms.Timer
    Friend WithEvents SkinButtonUp As FenroDex.SkinnedButton
    Friend WithEvents OpacityTimer As System.Windows.Forms.Timer
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ScrollPanel As System.Windows.Forms.Panel
    Friend WithEvents AlertLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AlertForm))
        Me.OpacityTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PauseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SkinButtonUp = New FenroDex.SkinnedButton
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.AlertLabel = New System.Windows.Forms.Label
        Me.ScrollPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ScrollPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrPause
        '
        Me.PauseTimer.Enabled = True
        Me.PauseTimer.Interval = 3000
        '
        'skBtnUp
        '
        Me.SkinButtonUp.BackgroundImage = CType(resources.GetObject("skBtnUp.BackgroundImage"), System.Drawing.Image)
        Me.SkinButtonUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SkinButtonUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SkinButtonUp.Location = New System.Drawing.Point(252, 132)
        Me.SkinButtonUp.Name = "skBtnUp"
        Me.SkinButtonUp.NormalImage = CType(resources.GetObject("skBtnUp.Close"), System.Drawing.Bitmap)
        Me.SkinButtonUp.PressedImage = CType(resources.GetObject("skBtnUp.Minimize"), System.Drawing.Bitmap)
        Me.SkinButtonUp.Size = New System.Drawing.Size(90, 38)
        Me.SkinButtonUp.TabIndex = 2
        Me.SkinButtonUp.Text = "View Alerts"
        Me.SkinButtonUp.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.SkinButtonUp.DisabledColor = System.Drawing.Color.DimGray
        Me.SkinButtonUp.FocusColor = System.Drawing.Color.Yellow
        Me.SkinButtonUp.NormalColor = System.Drawing.Color.White
        Me.MainToolTip.SetToolTip(Me.SkinButtonUp, "View alerts")
        Me.SkinButtonUp.MiddleWidth = 60
        Me.SkinButtonUp.LeftWidth = 20
        Me.SkinButtonUp.RightWidth = 20
        '
        'tmrOpacity
        '
        '
        'tipMain
        '
        '
        'lblAlertText
        '
        Me.AlertLabel.BackColor = System.Drawing.Color.Transparent
        Me.AlertLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.AlertLabel.Location = New System.Drawing.Point(0, 0)
        Me.AlertLabel.Name = "lblAlertText"
        Me.AlertLabel.Size = New System.Drawing.Size(233, 109)
        Me.AlertLabel.TabIndex = 14
        '
        'pnlScroll
        '
        Me.ScrollPanel.AutoScroll = True
        Me.ScrollPanel.BackColor = System.Drawing.Color.Transparent
        Me.ScrollPanel.Controls.Add(Me.AlertLabel)
        Me.ScrollPanel.Location = New System.Drawing.Point(10, 29)
        Me.ScrollPanel.Name = "pnlScroll"
        Me.ScrollPanel.Size = New System.Drawing.Size(233, 141)
        Me.ScrollPanel.TabIndex = 15
        '
        'btnClose
        '
        Me.CloseButton.Location = New System.Drawing.Point(251, 73)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(18, 16)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = ""
        '
        'AlertViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(370, 179)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ScrollPanel)
        Me.Controls.Add(Me.SkinButtonUp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AlertViewer"
        Me.ShowInTaskbar = False
        Me.Text = "FenroDex Alert"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.ScrollPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

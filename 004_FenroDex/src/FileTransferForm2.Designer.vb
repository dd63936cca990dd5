Partial Class FileTransferForm2
    Inherits TitleBarForm

    Friend Shadows WithEvents CancelButton As FenroDex.SkinnedButton
    Friend WithEvents BytesProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents OpenButton As FenroDex.SkinnedButton
    Friend WithEvents FileSizeLabel As System.Windows.Forms.Label
    Friend WithEvents BytesSentLabel As System.Windows.Forms.Label
    Friend WithEvents PercentLabel As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FileTransferForm2))
        Me.CancelButton = New FenroDex.SkinnedButton()
        Me.BytesProgressBar = New System.Windows.Forms.ProgressBar()
        Me.FileNameLabel = New System.Windows.Forms.Label()
        Me.OpenButton = New FenroDex.SkinnedButton()
        Me.FileSizeLabel = New System.Windows.Forms.Label()
        Me.BytesSentLabel = New System.Windows.Forms.Label()
        Me.PercentLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel1.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Yellow
        Me.CancelButton.Location = New System.Drawing.Point(156, 126)
        Me.CancelButton.Name = "btnCancel1"
        Me.CancelButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(100, 38)
        Me.CancelButton.TabIndex = 14
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'BytesProgressBar
        '
        Me.BytesProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BytesProgressBar.Location = New System.Drawing.Point(0, 191)
        Me.BytesProgressBar.Name = "pbarBytes1"
        Me.BytesProgressBar.Size = New System.Drawing.Size(292, 16)
        Me.BytesProgressBar.TabIndex = 15
        '
        'FileNameLabel
        '
        Me.FileNameLabel.AutoSize = True
        Me.FileNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.FileNameLabel.Location = New System.Drawing.Point(8, 48)
        Me.FileNameLabel.Name = "lblFileName1"
        Me.FileNameLabel.Size = New System.Drawing.Size(28, 17)
        Me.FileNameLabel.TabIndex = 16
        Me.FileNameLabel.Text = "File:"
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OpenButton.BackColor = System.Drawing.Color.White
        Me.OpenButton.BackgroundImage = CType(resources.GetObject("btnOpen1.BackgroundImage"), System.Drawing.Image)
        Me.OpenButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OpenButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OpenButton.Enabled = False
        Me.OpenButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenButton.ForeColor = System.Drawing.Color.Yellow
        Me.OpenButton.Location = New System.Drawing.Point(36, 126)
        Me.OpenButton.Name = "btnOpen1"
        Me.OpenButton.NormalImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.OpenButton.PressedImage = CType(resources.GetObject(""), System.Drawing.Bitmap)
        Me.OpenButton.Size = New System.Drawing.Size(100, 38)
        Me.OpenButton.TabIndex = 17
        Me.OpenButton.Text = "Open"
        Me.OpenButton.Alignment = FenroDex.SkinnedButton.TextAlignment.Center
        Me.OpenButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OpenButton.FocusColor = System.Drawing.Color.Red
        Me.OpenButton.NormalColor = System.Drawing.Color.White
        Me.OpenButton.MiddleWidth = 60
        Me.OpenButton.LeftWidth = 20
        Me.OpenButton.RightWidth = 20
        '
        'FileSizeLabel
        '
        Me.FileSizeLabel.AutoSize = True
        Me.FileSizeLabel.BackColor = System.Drawing.Color.Transparent
        Me.FileSizeLabel.Location = New System.Drawing.Point(8, 72)
        Me.FileSizeLabel.Name = "lblFileSize1"
        Me.FileSizeLabel.Size = New System.Drawing.Size(55, 17)
        Me.FileSizeLabel.TabIndex = 18
        Me.FileSizeLabel.Text = "File Size:"
        '
        'BytesSentLabel
        '
        Me.BytesSentLabel.AutoSize = True
        Me.BytesSentLabel.BackColor = System.Drawing.Color.Transparent
        Me.BytesSentLabel.Location = New System.Drawing.Point(8, 96)
        Me.BytesSentLabel.Name = "lblBytesSent1"
        Me.BytesSentLabel.Size = New System.Drawing.Size(110, 17)
        Me.BytesSentLabel.TabIndex = 19
        Me.BytesSentLabel.Text = "Bytes Read:"
        '
        'PercentLabel
        '
        Me.PercentLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PercentLabel.AutoSize = True
        Me.PercentLabel.BackColor = System.Drawing.Color.Transparent
        Me.PercentLabel.Location = New System.Drawing.Point(232, 174)
        Me.PercentLabel.Name = "lblPercent1"
        Me.PercentLabel.Size = New System.Drawing.Size(52, 17)
        Me.PercentLabel.TabIndex = 20
        Me.PercentLabel.Text = "Percent:"
        Me.PercentLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FileTransferForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(292, 207)
        Me.Controls.Add(Me.BytesSentLabel)
        Me.Controls.Add(Me.FileSizeLabel)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.FileNameLabel)
        Me.Controls.Add(Me.BytesProgressBar)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.PercentLabel)
        Me.Name = "DownloadForm"
        Me.SaveFlags = TitleBarForm.WindowSaveFlags.State
        Me.Text = "Copy Attachment"
        Me.Caption = "Attachments"
        Me.TitleImage = CType(resources.GetObject(""), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.PercentLabel, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.BytesProgressBar, 0)
        Me.Controls.SetChildIndex(Me.FileNameLabel, 0)
        Me.Controls.SetChildIndex(Me.OpenButton, 0)
        Me.Controls.SetChildIndex(Me.FileSizeLabel, 0)
        Me.Controls.SetChildIndex(Me.BytesSentLabel, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class FileTransferForm
    Inherits TitleBarForm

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FileTransferForm))
        Me.TransferProgressBar = New System.Windows.Forms.ProgressBar
        Me.FileNameLabel = New System.Windows.Forms.Label
        Me.FileSizeLabel = New System.Windows.Forms.Label
        Me.BytesSentLabel = New System.Windows.Forms.Label
        Me.PercentLabel = New System.Windows.Forms.Label
        Me.TimeRemainingLabel = New System.Windows.Forms.Label
        Me.CancelButton = New SkinnedButton
        Me.OpenButton = New SkinnedButton
        Me.SuspendLayout()
        '
        'TransferProgressBar
        '
        Me.TransferProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferProgressBar.Location = New System.Drawing.Point(5, 146)
        Me.TransferProgressBar.Name = "pbarTransfer"
        Me.TransferProgressBar.Size = New System.Drawing.Size(281, 18)
        Me.TransferProgressBar.TabIndex = 0
        '
        'FileNameLabel
        '
        Me.FileNameLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.FileNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FileNameLabel.Location = New System.Drawing.Point(10, 52)
        Me.FileNameLabel.Name = "lblFileName"
        Me.FileNameLabel.Size = New System.Drawing.Size(272, 16)
        Me.FileNameLabel.TabIndex = 2
        Me.FileNameLabel.Text = ""
        '
        'FileSizeLabel
        '
        Me.FileSizeLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileSizeLabel.BackColor = System.Drawing.Color.Transparent
        Me.FileSizeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileSizeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FileSizeLabel.Location = New System.Drawing.Point(10, 73)
        Me.FileSizeLabel.Name = "lblFileSize"
        Me.FileSizeLabel.Size = New System.Drawing.Size(272, 16)
        Me.FileSizeLabel.TabIndex = 3
        Me.FileSizeLabel.Text = ""
        '
        'BytesSentLabel
        '
        Me.BytesSentLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BytesSentLabel.BackColor = System.Drawing.Color.Transparent
        Me.BytesSentLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BytesSentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BytesSentLabel.Location = New System.Drawing.Point(10, 90)
        Me.BytesSentLabel.Name = "lblBytesSent"
        Me.BytesSentLabel.Size = New System.Drawing.Size(272, 17)
        Me.BytesSentLabel.TabIndex = 4
        Me.BytesSentLabel.Text = ""
        '
        'PercentLabel
        '
        Me.PercentLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PercentLabel.BackColor = System.Drawing.Color.Transparent
        Me.PercentLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PercentLabel.Location = New System.Drawing.Point(206, 125)
        Me.PercentLabel.Name = "lblPercent"
        Me.PercentLabel.Size = New System.Drawing.Size(77, 17)
        Me.PercentLabel.TabIndex = 6
        Me.PercentLabel.Text = ""
        Me.PercentLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TimeRemainingLabel
        '
        Me.TimeRemainingLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeRemainingLabel.BackColor = System.Drawing.Color.Transparent
        Me.TimeRemainingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeRemainingLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TimeRemainingLabel.Location = New System.Drawing.Point(10, 112)
        Me.TimeRemainingLabel.Name = "lblTimeRemaining"
        Me.TimeRemainingLabel.Size = New System.Drawing.Size(272, 16)
        Me.TimeRemainingLabel.TabIndex = 7
        Me.TimeRemainingLabel.Text = ""
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.White
        Me.CancelButton.Location = New System.Drawing.Point(151, 174)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.NormalImage = CType(resources.GetObject("btnCancel.GradientTransparentBackground"), System.Drawing.Bitmap)
        Me.CancelButton.PressedImage = CType(resources.GetObject("btnCancel.PressedImage"), System.Drawing.Bitmap)
        Me.CancelButton.Size = New System.Drawing.Size(120, 38)
        Me.CancelButton.TabIndex = 8
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.CancelButton.DisabledColor = System.Drawing.Color.DimGray
        Me.CancelButton.FocusColor = System.Drawing.Color.Red
        Me.CancelButton.NormalColor = System.Drawing.Color.White
        Me.CancelButton.MiddleWidth = 60
        Me.CancelButton.LeftWidth = 20
        Me.CancelButton.RightWidth = 20
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OpenButton.BackColor = System.Drawing.Color.MidnightBlue
        Me.OpenButton.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.OpenButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OpenButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OpenButton.Enabled = False
        Me.OpenButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenButton.ForeColor = System.Drawing.Color.White
        Me.OpenButton.Location = New System.Drawing.Point(21, 174)
        Me.OpenButton.Name = "btnOpen"
        Me.OpenButton.NormalImage = CType(resources.GetObject("btnOpen.GradientTransparentBackground"), System.Drawing.Bitmap)
        Me.OpenButton.PressedImage = CType(resources.GetObject("btnOpen.PressedImage"), System.Drawing.Bitmap)
        Me.OpenButton.Size = New System.Drawing.Size(120, 38)
        Me.OpenButton.TabIndex = 9
        Me.OpenButton.Text = "&Open Folder"
        Me.OpenButton.Alignment = SkinnedButton.TextAlignment.Center
        Me.OpenButton.DisabledColor = System.Drawing.Color.DimGray
        Me.OpenButton.FocusColor = System.Drawing.Color.Red
        Me.OpenButton.NormalColor = System.Drawing.Color.White
        Me.OpenButton.MiddleWidth = 60
        Me.OpenButton.LeftWidth = 20
        Me.OpenButton.RightWidth = 20
        '
        'FileTransferForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(292, 224)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.TimeRemainingLabel)
        Me.Controls.Add(Me.PercentLabel)
        Me.Controls.Add(Me.BytesSentLabel)
        Me.Controls.Add(Me.FileSizeLabel)
        Me.Controls.Add(Me.FileNameLabel)
        Me.Controls.Add(Me.TransferProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 232)
        Me.Name = "DownloadForm"
        Me.MaximizeVisible = False
        Me.MinimizeVisible = False
        Me.Text = "Form1"
        Me.Caption = ""
        Me.TitleImage = CType(resources.GetObject("BtnYesImg"), System.Drawing.Image)
        Me.Controls.SetChildIndex(Me.TransferProgressBar, 0)
        Me.Controls.SetChildIndex(Me.FileNameLabel, 0)
        Me.Controls.SetChildIndex(Me.FileSizeLabel, 0)
        Me.Controls.SetChildIndex(Me.BytesSentLabel, 0)
        Me.Controls.SetChildIndex(Me.PercentLabel, 0)
        Me.Controls.SetChildIndex(Me.TimeRemainingLabel, 0)
        Me.Controls.SetChildIndex(Me.CancelButton, 0)
        Me.Controls.SetChildIndex(Me.OpenButton, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TransferProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents FileSizeLabel As System.Windows.Forms.Label
    Friend WithEvents BytesSentLabel As System.Windows.Forms.Label
    Friend WithEvents PercentLabel As System.Windows.Forms.Label
    Friend WithEvents TimeRemainingLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As SkinnedButton
    Friend WithEvents OpenButton As SkinnedButton
End Class

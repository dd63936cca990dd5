Partial Class ReportViewerForm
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

#Region " Windows Form Designer generated code "

    Friend WithEvents Viewer As DataDynamics.ActiveReports.Viewer.Viewer
    Friend WithEvents ExportPicture As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReportViewerForm))
        Me.Viewer = New DataDynamics.ActiveReports.Viewer.Viewer
        Me.ExportPicture = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'Viewer
        '
        Me.Viewer.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Viewer.Location = New System.Drawing.Point(0, 0)
        Me.Viewer.Name = "arViewer"
        Me.Viewer.ReportViewer.CurrentPage = 0
        Me.Viewer.ReportViewer.MultiplePageCols = 3
        Me.Viewer.ReportViewer.MultiplePageRows = 2
        Me.Viewer.Size = New System.Drawing.Size(600, 389)
        Me.Viewer.TabIndex = 0
        Me.Viewer.TableOfContents.Text = "Table Of Contents"
        Me.Viewer.TableOfContents.Width = 200
        Me.Viewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'ExportPicture
        '
        Me.ExportPicture.Image = CType(resources.GetObject("picExport.Image"), System.Drawing.Image)
        Me.ExportPicture.Location = New System.Drawing.Point(284, 178)
        Me.ExportPicture.Name = "picExport"
        Me.ExportPicture.Size = New System.Drawing.Size(32, 32)
        Me.ExportPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ExportPicture.TabIndex = 4
        Me.ExportPicture.TabStop = False
        Me.ExportPicture.Visible = False
        '
        'ReportViewerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 389)
        Me.Controls.Add(Me.ExportPicture)
        Me.Controls.Add(Me.Viewer)
        Me.Name = "ReportViewer"
        Me.Text = "Report Viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

Partial Class MessageListControl
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents MessageList As CBListView.ReorderableListView
    Friend WithEvents Splitter As System.Windows.Forms.Splitter
    Friend WithEvents MessageImages As System.Windows.Forms.ImageList
    Friend WithEvents MessageContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents BodyTextBox As System.Windows.Forms.RichTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MessageListControl))
        Me.MessageList = New CBListView.ReorderableListView
        Me.MessageContextMenu = New System.Windows.Forms.ContextMenu
        Me.MessageImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter = New System.Windows.Forms.Splitter
        Me.BodyTextBox = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'MessageList
        '
        Me.MessageList.AllowColumnReorder = True
        Me.MessageList.BackColor = System.Drawing.Color.MediumBlue
        Me.MessageList.ContextMenu = Me.MessageContextMenu
        Me.MessageList.Dock = System.Windows.Forms.DockStyle.Top
        Me.MessageList.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 2076736384), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageList.ForeColor = System.Drawing.Color.White
        Me.MessageList.FullRowSelect = True
        Me.MessageList.HideSelection = False
        Me.MessageList.Location = New System.Drawing.Point(0, 0)
        Me.MessageList.Name = TextDecoder.DecodeText("", 10270729)
        Me.MessageList.Size = New System.Drawing.Size(508, 116)
        Me.MessageList.SmallImageList = Me.MessageImages
        Me.MessageList.TabIndex = 2
        Me.MessageList.View = System.Windows.Forms.View.Details
        '
        'MessageImages
        '
        Me.MessageImages.ImageSize = New System.Drawing.Size(24, 24)
        Me.MessageImages.ImageStream = CType(resources.GetObject(TextDecoder.DecodeText("", 446289168)), System.Windows.Forms.ImageListStreamer)
        Me.MessageImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'Splitter
        '
        Me.Splitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter.Location = New System.Drawing.Point(0, 116)
        Me.Splitter.MinExtra = 75
        Me.Splitter.MinSize = 75
        Me.Splitter.Name = TextDecoder.DecodeText("", 747503116)
        Me.Splitter.Size = New System.Drawing.Size(508, 3)
        Me.Splitter.TabIndex = 4
        Me.Splitter.TabStop = False
        '
        'BodyTextBox
        '
        Me.BodyTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BodyTextBox.Location = New System.Drawing.Point(0, 119)
        Me.BodyTextBox.Name = TextDecoder.DecodeText("", 1813018695)
        Me.BodyTextBox.ReadOnly = True
        Me.BodyTextBox.Size = New System.Drawing.Size(508, 125)
        Me.BodyTextBox.TabIndex = 5
        Me.BodyTextBox.Text = ""
        '
        'MessageListControl
        '
        Me.Controls.Add(Me.BodyTextBox)
        Me.Controls.Add(Me.Splitter)
        Me.Controls.Add(Me.MessageList)
        Me.Font = New System.Drawing.Font(TextDecoder.DecodeText("", 480209035), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = TextDecoder.DecodeText("", 1402068501)
        Me.Size = New System.Drawing.Size(508, 244)
        Me.ResumeLayout(False)

    End Sub

End Class

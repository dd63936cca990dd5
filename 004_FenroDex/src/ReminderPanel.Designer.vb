Partial Class ReminderPanel
	Inherits System.Windows.Forms.UserControl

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

	Friend WithEvents Reminders As Global.CBListView.ReorderableListView
	Friend WithEvents HorizontalSplitter As System.Windows.Forms.Splitter
	Friend WithEvents ReminderIcons As System.Windows.Forms.ImageList
	Friend WithEvents ReminderContextMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents SeparatorItem As IconMenuItem
	Friend WithEvents BodyTextBox As System.Windows.Forms.RichTextBox

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReminderPanel))
		Me.Reminders = New Global.CBListView.ReorderableListView()
		Me.ReminderContextMenu = New System.Windows.Forms.ContextMenu()
		Me.SeparatorItem = New IconMenuItem()
		Me.ReminderIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.HorizontalSplitter = New System.Windows.Forms.Splitter()
		Me.BodyTextBox = New System.Windows.Forms.RichTextBox()
		Me.SuspendLayout()
		Me.Reminders.AllowColumnReorder = True
		'
		'Reminders
		'
		Me.Reminders.BackColor = System.Drawing.Color.MediumBlue
		Me.Reminders.ContextMenu = Me.ReminderContextMenu
		Me.Reminders.Dock = System.Windows.Forms.DockStyle.Top
		Me.Reminders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Reminders.ForeColor = System.Drawing.Color.White
		Me.Reminders.FullRowSelect = True
		Me.Reminders.HideSelection = False
		Me.Reminders.Location = New System.Drawing.Point(0, 0)
		Me.Reminders.Name = "lvwReminders"
		Me.Reminders.Size = New System.Drawing.Size(508, 116)
		Me.Reminders.SmallImageList = Me.ReminderIcons
		Me.Reminders.TabIndex = 2
		Me.Reminders.View = System.Windows.Forms.View.Details
		'
		'ReminderContextMenu
		'
		Me.ReminderContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SeparatorItem})
		'
		'SeparatorItem
		'
		Me.SeparatorItem.Index = 0
		Me.SeparatorItem.OwnerDraw = True
		Me.SeparatorItem.Text = "&New Reminder"
		'
		'ReminderIcons
		'
		Me.ReminderIcons.ImageSize = New System.Drawing.Size(24, 24)
		Me.ReminderIcons.ImageStream = CType(resources.GetObject("ilReminders.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ReminderIcons.TransparentColor = System.Drawing.Color.Transparent
		'
		'HorizontalSplitter
		'
		Me.HorizontalSplitter.Dock = System.Windows.Forms.DockStyle.Top
		Me.HorizontalSplitter.Location = New System.Drawing.Point(0, 116)
		Me.HorizontalSplitter.MinExtra = 75
		Me.HorizontalSplitter.MinSize = 75
		Me.HorizontalSplitter.Name = "hSplitter"
		Me.HorizontalSplitter.Size = New System.Drawing.Size(508, 3)
		Me.HorizontalSplitter.TabIndex = 4
		Me.HorizontalSplitter.TabStop = False
		'
		'BodyTextBox
		'
		Me.BodyTextBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.BodyTextBox.Location = New System.Drawing.Point(0, 119)
		Me.BodyTextBox.Name = "rtbBody"
		Me.BodyTextBox.ReadOnly = True
		Me.BodyTextBox.Size = New System.Drawing.Size(508, 125)
		Me.BodyTextBox.TabIndex = 5
		Me.BodyTextBox.Text = ""
		'
		'ReminderPanel
		'
		Me.Controls.Add(Me.BodyTextBox)
		Me.Controls.Add(Me.HorizontalSplitter)
		Me.Controls.Add(Me.Reminders)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "RemindersContainer"
		Me.Size = New System.Drawing.Size(508, 244)
		Me.ResumeLayout(False)

	End Sub
End Class

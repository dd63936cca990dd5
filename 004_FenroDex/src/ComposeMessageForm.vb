''' <summary>
''' Composes a message to employees the user ticks in a department tree, with an optional read
''' receipt and file attachments. On load the tree is filled once from the employee service, and
''' ticking any node ticks or unticks everything beneath it. Send gathers the ticked employee IDs,
''' validates the input and checks the attachment total against the server limit. It then hands the
''' message to a MessageSender, whose progress and completion events are passed to the form's thread
''' with BeginInvoke. While _MessageSender is set, an upload is in progress, and the second button
''' cancels it instead of closing the form.
''' </summary>
Public Class ComposeMessageForm

#Region " Variables - Constructor "

	''' <summary>
	''' Declared WithEvents so the Completed and ProgressChanged handlers attach automatically. It
	''' is cleared in SetErrorText after a failure, or on cancel once the sender is no longer busy.
	''' </summary>
	Private WithEvents _MessageSender As MessageSender

	''' <summary>
	''' Read only in the Load handler, so FocusBodyOnLoad must be set before the form is shown.
	''' </summary>
	Private _ReplyModeFlag As Boolean
	''' <summary>
	''' Guards against re-entry, because each Checked assignment inside CheckChildren raises
	''' AfterCheck again.
	''' </summary>
	Private _AfterCheckFlag As Boolean = False
	Private _UploadIsCanceled As Boolean = False
	Private _UploadThread As System.Threading.Thread

	Public WriteOnly Property FocusBodyOnLoad() As Boolean
		Set(ByVal Value As Boolean)
			_ReplyModeFlag = Value
		End Set
	End Property

	Public Sub New()
		MyBase.New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#End Region

#Region " ComposeMessageForm_Load "

	Private Sub ComposeMessageForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' GetNodeCount(True) counts every descendant, so a tree already filled by SelectEmployee
		' before the form was shown is not rebuilt.
		If UsersTree.GetNodeCount(True) = 0 Then
			LoadDepartments()
		End If

		If _ReplyModeFlag Then
			BodyBox.Focus()
		End If
	End Sub

	Private Sub LoadDepartments()
		Dim DepartmentNode As DirectoryNode

		Dim dept As RemotingObjects.Department
		Dim Departments As RemotingObjects.DepartmentCollection = AppState.EmployeeService.GetDepartments("Full")

		Dim emp As RemotingObjects.Employee2
		Dim Employees As RemotingObjects.EmployeeCollection = AppState.EmployeeService.GetTinyEmployees("WorkStatusID=1")

		With UsersTree.Nodes
			.Clear()
			' The root has an empty item; SelectEmployee and SendButton_Click both start from
			' Nodes(0), which is this root.
			Dim RootNode As DirectoryNode = New DirectoryNode("")
			.Add(RootNode)
			For Each dept In Departments
				DepartmentNode = New DirectoryNode(dept)
				' The whole employee list is scanned once per department, and an employee whose
				' DepartmentID matches no department is left out of the tree.
				For Each emp In Employees
					If emp.DepartmentID = dept.DepartmentID Then
						DepartmentNode.Nodes.Add(New DirectoryNode(emp))
					End If
				Next
				RootNode.Nodes.Add(DepartmentNode)
			Next
		End With

	End Sub

	''' <summary>
	''' Rebuilds the tree first, which drops any earlier ticks. Setting Checked then raises
	''' AfterCheck, which cascades through CheckChildren.
	''' </summary>
	Public Sub SelectEmployee(ByVal EmployeeID As Integer)
		LoadDepartments()

		Dim EmployeeNode As DirectoryNode = GetEmployeeNode(DirectCast(UsersTree.Nodes.Item(0), DirectoryNode), EmployeeID)
		If EmployeeNode Is Nothing Then Exit Sub
		EmployeeNode.Checked = True
		EmployeeNode.ForeColor = Color.Yellow
		EmployeeNode.EnsureVisible()
	End Sub

	''' <summary>
	''' Searches depth first and returns the first employee whose PrimaryKey matches. With no match
	''' it falls through and returns Nothing, which SelectEmployee checks.
	''' </summary>
	Private Function GetEmployeeNode(ByVal node As DirectoryNode, ByVal EmployeeID As Integer) As DirectoryNode
		Dim EmployeeNode As DirectoryNode
		Dim curNode As DirectoryNode

		If Not node.Item Is Nothing Then
			If TypeOf node.Item Is RemotingObjects.Employee2 Then
				If DirectCast(node.Item, RemotingObjects.Employee2).PrimaryKey = EmployeeID Then
					Return node
				End If
			End If
		End If

		For Each curNode In node.Nodes
			EmployeeNode = GetEmployeeNode(curNode, EmployeeID)
			If Not EmployeeNode Is Nothing Then
				Return EmployeeNode
			End If
		Next
	End Function

	''' <summary>
	''' Only leaf nodes holding an Employee2 are collected, so the ticks on department nodes
	''' themselves do not count. An empty department is a leaf, but its item is not an employee, so
	''' it is skipped. IDs are appended to the list passed in, which is also returned.
	''' </summary>
	Private Function GetCheckedEmployeeIDs(ByVal EmployeeIDs As ArrayList, ByVal node As DirectoryNode) As ArrayList
		If node.GetNodeCount(True) = 0 Then
			If Not node.Item Is Nothing Then
				If TypeOf node.Item Is RemotingObjects.Employee2 Then
					If node.Checked Then
						EmployeeIDs.Add(DirectCast(node.Item, RemotingObjects.Employee2).PrimaryKey)
					End If
				End If
			End If
		Else
			Dim curNode As DirectoryNode

			For Each curNode In node.Nodes
				GetCheckedEmployeeIDs(EmployeeIDs, curNode)
			Next
		End If

		Return EmployeeIDs
	End Function

#End Region

#Region " SendButton_Click "

	''' <summary>
	''' Handles both buttons; the sender decides between sending and cancelling or closing.
	''' </summary>
	Private Sub SendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click, CloseButton3.Click
		Dim EmployeeIDs As ArrayList = GetCheckedEmployeeIDs(New ArrayList, DirectCast(UsersTree.Nodes.Item(0), DirectoryNode))
		Dim ErrorText As String = String.Empty
		Dim Limit As Long
		Dim NewMessage As RemotingObjects.Message2
		Dim Attachment As RemotingObjects.Attachment2

		If sender Is SendButton Then
			If EmployeeIDs.Count = 0 Then ErrorText = "Select at least one recipient."
			' Both checks run, so the two texts can join, for example "Select at least one
			' recipient. Enter a subject or a message."
			If SubjectBox.Text.Trim().Length = 0 And BodyBox.Editor.Text.Trim().Length = 0 Then ErrorText &= " Enter a subject or a message."
			If ErrorText.Length <> 0 Then
				MsgBox(ErrorText, MsgBoxStyle.Information, "")
				Exit Sub
			End If

			NewMessage = New RemotingObjects.Message2
			With NewMessage
				.Recipients = EmployeeIDs
				.Body = BodyBox.RtfContent
				.Subject = SubjectBox.Text
				.SenderID = AppState.CurrentEmployee.EmployeeID
				.SenderName = AppState.CurrentEmployee.FullName
				.RecipientID = 0
				.ReadReceiptRequested = ReadReceiptCheckBox.Checked

				For Each Attachment In AttachmentsList.Items
					.Attachments.Add(Attachment)
				Next

				Try
					'	Make sure the files don't exceed the max attachment size
					Limit = AppState.EmployeeService.GetMaximumAttachmentSize()
					' For example, with a 10 MB limit and 12 MB of files, only the warning is
					' shown and no sender is created, so SendButton stays enabled.
					If .Attachments.GetTotalFileLength() > Limit Then
						MsgBox(String.Format("The attachments were not sent because their total size, {0}, exceeds the allowed limit of {1}.", StaffHelpers.FormatByteSize(.Attachments.GetTotalFileLength()), StaffHelpers.FormatByteSize(Limit)), MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Upload Error")
					Else
						' Disabled before the sender is created so a second click cannot start
						' another upload.
						SendButton.Enabled = False
						_MessageSender = New MessageSender(AppState.EmployeeService.GetMessageUploader(), NewMessage)
					End If
				Catch ex As ApplicationException
					MsgBox(ex.Message)
					SendButton.Enabled = True
				Catch ex As Exception
					MsgBox(ex.Message)
					SendButton.Enabled = True
				End Try
			End With
		Else
			If Not _MessageSender Is Nothing Then
				_MessageSender.Cancel()
				' A sender that is still busy is kept, so its Completed event still reaches
				' SetErrorText, which then clears it.
				If Not _MessageSender.IsBusy() Then
					_MessageSender = Nothing
				End If
				SendButton.Enabled = True
			Else
				Me.Close()
			End If
		End If
	End Sub

	Private Sub MessageSender_Completed(ByVal Success As Boolean, ByVal ErrorText As String) Handles _MessageSender.Completed
		' BeginInvoke queues the call on the form's thread, and the object array supplies the
		' delegate's arguments in order.
		Me.BeginInvoke(New CompletionCallback(AddressOf SetErrorText), New Object() {Success, ErrorText})
	End Sub

	Private Sub MessageSender_ProgressChanged(ByVal BytesSent As Integer, ByVal BytesTotal As Integer) Handles _MessageSender.ProgressChanged
		Me.BeginInvoke(New ProgressCallback(AddressOf SetProgressBar), New Object() {BytesSent, BytesTotal})
	End Sub

	Private Sub TextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BodyBox.Enter
		' Clearing AcceptButton while the body has focus lets Enter go to the editor instead of
		' pressing Send; Leave restores it.
		AcceptButton = Nothing
	End Sub

	Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BodyBox.Leave
		AcceptButton = SendButton
	End Sub

#End Region

#Region " File Management "

	Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFileButton.Click
		If Not AppState.CurrentEmployee.CanAttachFiles Then
			MsgBox("You are not permitted to send file attachments from here. Instead, use the Attachments tab from the Project Manager module.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Not Permitted")
			Exit Sub
		End If

		Dim dlg As New OpenFileDialog
		Dim filename As String

		dlg.Title = "Add Files"
		dlg.Filter = "All files|*.*"
		dlg.Multiselect = True
		If dlg.ShowDialog(Me) = DialogResult.OK Then
			For Each filename In dlg.FileNames
				AddFile(filename)
			Next
		End If

		TotalAttachmentFileLengths()
	End Sub

	Private Sub TotalAttachmentFileLengths()
		Dim TotalLength As Long
		Dim Attachment As RemotingObjects.Attachment2

		' Sums the loaded byte lengths of the listed attachments; the label shows a size only when
		' the total is above zero.
		For Each Attachment In Me.AttachmentsList.Items
			TotalLength += Attachment.FileData.Length
		Next
		Me.AttachmentsLabel.Text = "Attachment(s)"
		If TotalLength > 0 Then Me.AttachmentsLabel.Text &= "        " & StaffHelpers.FormatByteSize(TotalLength)
	End Sub

	Private Sub AddFile(ByVal filename As String)
		Dim Record As RemotingObjects.Attachment2
		Dim fileinfo As System.IO.FileInfo

		Record = New RemotingObjects.Attachment2
		fileinfo = New System.IO.FileInfo(filename)
		Me.Cursor = Cursors.WaitCursor
		Record.FileName = fileinfo.Name
		' Only the bare name is stored on the record, while the contents are loaded from the full
		' path.
		Record.LoadFile(filename)

		AttachmentsList.Items.Add(Record)
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFileButton.Click
		Dim selected As RemotingObjects.AttachmentCollection
		Dim Attachment As RemotingObjects.Attachment2

		' The selection is copied first because removing items changes SelectedItems while it is
		' being enumerated.
		selected = New RemotingObjects.AttachmentCollection
		For Each Attachment In AttachmentsList.SelectedItems
			selected.Add(Attachment)
		Next

		For Each Attachment In selected
			AttachmentsList.Items.Remove(Attachment)
		Next

		TotalAttachmentFileLengths()
	End Sub

#End Region

#Region " Tree Functions "

	Private Sub Tree_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles UsersTree.AfterCheck
		If Not _AfterCheckFlag Then
			_AfterCheckFlag = True
			CheckChildren(e.Node, e.Node.Checked)
			_AfterCheckFlag = False
		End If
	End Sub

	Private Sub CheckChildren(ByVal for_node As System.Windows.Forms.TreeNode, ByVal is_checked As Boolean)
		' Setting Checked raises AfterCheck for every descendant, and _AfterCheckFlag stops each
		' of those from starting its own cascade.
		for_node.Checked = is_checked

		If Not is_checked Then
			for_node.ForeColor = AppSettings.LabelColor
		Else
			for_node.ForeColor = Color.Yellow
		End If

		For Each node As System.Windows.Forms.TreeNode In for_node.Nodes
			CheckChildren(node, is_checked)
		Next
	End Sub

#End Region

#Region " GUI Functions "

	Private Sub SetProgressBar(ByVal BytesSent As Integer, ByVal BytesTotal As Integer)
		' Maximum is set before Value so that the value stays in range; for example, 4096 sent of
		' 8192 fills half the bar.
		UploadProgressBar.Maximum = BytesTotal
		UploadProgressBar.Value = BytesSent
	End Sub

	Private Sub SetErrorText(ByVal Success As Boolean, ByVal ErrorText As String)
		' Success closes the form. A failure shows any error text, re-enables Send, resets the bar
		' and drops the sender, so the next Send creates a new one.
		If Success Then
			Me.Close()
		Else
			If ErrorText.Length > 0 Then
				MsgBox(ErrorText, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, "Upload Error")
			End If
			SendButton.Enabled = True
			UploadProgressBar.Value = 0

			_MessageSender = Nothing
		End If
	End Sub

	''' <summary>
	''' The signatures match SetProgressBar and SetErrorText so that BeginInvoke can call them with
	''' the boxed arguments.
	''' </summary>
	Private Delegate Sub ProgressCallback(ByVal BytesSent As Integer, ByVal BytesTotal As Integer)
	Private Delegate Sub CompletionCallback(ByVal Success As Boolean, ByVal ErrorText As String)

#End Region

End Class

' A Windows Forms editor for one employee record, working on a private Employee2 that the
' constructor fills from the passed object through CopyFrom. On load it fills the department and
' status combo boxes from AppState.EmployeeService and then shows the record's fields.
' DisplayEmployee moves data from mEmployee into the controls, and CollectEmployee moves it back;
' CollectEmployee must run before IsDirty is checked or SaveEmployee is called, or edits on screen
' are missed. SaveEmployee sends mEmployee to the service and copies the returned object back into
' it. The new, cancel and close paths all ask whether to save when the collected record is dirty.
Imports RemotingObjects

Public Class EmployeeForm

    Sub New(ByVal Employee As Employee2)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mEmployee = New Employee2
        ' The form edits mEmployee, a separate Employee2 instance, rather than the argument object
        ' itself.
        mEmployee.CopyFrom(Employee)

    End Sub

#Region " Class Variable Declarations "

    'Semi-global Database Object
    Private mEmployee As New RemotingObjects.Employee2

#End Region

#Region " Form Events "

    Private Sub EmployeeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitializeForm()

    End Sub

#End Region

#Region " Class Assistance Methods "

    Private Sub InitializeForm()

        'Setup UI Controls
        LoadLists()
        ' The lists must be loaded first, because DisplayEmployee picks the department and status
        ' by key from the combo items. Afterwards the locked-out box is disabled when the record
        ' is the signed-in employee.
        DisplayEmployee()

        'Setup User Control Capabilities
        LockedOutCheckBox.Enabled = (Not (AppState.CurrentEmployee.EmployeeID = mEmployee.EmployeeID))

    End Sub

    ''' <summary>
    ''' Rebuilds both combo boxes from the service while keeping the user's choice. It remembers the
    ''' selected item's PrimaryKey, clears and refills the list, then reselects by that key.
    ''' </summary>
    Private Sub LoadLists()

        Dim Record As RemotingObjects.FenroDexObject
        Dim ID As Integer

        With DepartmentComboBox.Items

            If Not DepartmentComboBox.SelectedItem Is Nothing Then

                Record = CType(DepartmentComboBox.SelectedItem, Department)
                ID = Record.PrimaryKey

            End If

            ' Clearing drops the selection, which is why the key was read first.
            .Clear()

            For Each Record In AppState.EmployeeService.GetDepartments("")

                .Add(Record)

            Next

            StaffHelpers.SelectItemByKey(DepartmentComboBox, ID)

        End With

        ' The reset stops the department key from carrying over. For example, with department 5
        ' selected and no status selected, the status list would otherwise try to select key 5.
        ID = 0

        With EmployeeStatusComboBox.Items

            If EmployeeStatusComboBox.SelectedItem IsNot Nothing Then

                Record = CType(EmployeeStatusComboBox.SelectedItem, EmployeeStatus)
                ID = Record.PrimaryKey

            End If

            .Clear()

            For Each Record In AppState.EmployeeService.GetEmployeeStatuses("")

                .Add(Record)

            Next

            StaffHelpers.SelectItemByKey(EmployeeStatusComboBox, ID)

        End With

    End Sub

    ''' <summary>
    ''' Selection by DepartmentID and StatusID only works if LoadLists has already put items with
    ''' those keys into the combos.
    ''' </summary>
    Private Sub DisplayEmployee()

        With mEmployee

            'Retrieve Info from Database Object
            FirstNameTextBox.Text = .FirstName
            LastNameTextBox.Text = .LastName
            StaffHelpers.SelectItemByKey(DepartmentComboBox, .DepartmentID)
            PhoneTextBox.Text = .Phone
            ExtensionTextBox.Text = .Extension
            UserNameTextBox.Text = .UserName
            StaffHelpers.SelectItemByKey(EmployeeStatusComboBox, .StatusID)
            StatusCommentTextBox.Text = .StatusComment
            AdministratorCheckBox.Checked = .IsAdministrator
            LockedOutCheckBox.Checked = .LockedOut
            DueBackTextBox.Text = .DueBack
            ChatCheckBox.Checked = .CanChat
            SendFilesCheckBox.Checked = .CanSendFiles
            AttachFilesCheckBox.Checked = .CanAttachFiles
            EmployeePictureBox.Image = .Picture

        End With

    End Sub

    ''' <summary>
    ''' Department and status are assigned only when a combo item is selected, so an empty selection
    ''' keeps the object's existing values.
    ''' </summary>
    Private Sub CollectEmployee()

        'Instantiate Database Object
        If mEmployee Is Nothing Then mEmployee = New Employee2()

        With mEmployee

            'Assign Info to Database Object
            .FirstName = FirstNameTextBox.Text
            .LastName = LastNameTextBox.Text
            If Not DepartmentComboBox.SelectedItem Is Nothing Then .Department = DirectCast(DepartmentComboBox.SelectedItem, Department)
            .Phone = PhoneTextBox.Text
            .Extension = ExtensionTextBox.Text
            .UserName = UserNameTextBox.Text
            If Not EmployeeStatusComboBox.SelectedItem Is Nothing Then .EmployeeStatus = DirectCast(EmployeeStatusComboBox.SelectedItem, EmployeeStatus)
            .StatusComment = StatusCommentTextBox.Text
            .DueBack = DueBackTextBox.Text
            .IsAdministrator = AdministratorCheckBox.Checked
            .LockedOut = LockedOutCheckBox.Checked
            .CanChat = ChatCheckBox.Checked
            .CanSendFiles = SendFilesCheckBox.Checked
            .CanAttachFiles = AttachFilesCheckBox.Checked
            ' Tag is set only by ChangeButton after an image loads, so a picture that was not
            ' changed is not written back.
            If EmployeePictureBox.Tag IsNot Nothing Then .Picture = EmployeePictureBox.Image

        End With

    End Sub

    ''' <summary>
    ''' Returns True after the service saves and its result is copied into mEmployee. Any exception
    ''' is shown in a message box and gives False, so callers keep the form open with the entered
    ''' data.
    ''' </summary>
    Private Function SaveEmployee() As Boolean

        Dim Employee As Employee2

        Try

            Employee = CType(AppState.EmployeeService.SaveObject(mEmployee), Employee2)
            mEmployee.CopyFrom(Employee)

            Return True

        Catch ex1 As ApplicationException

            MsgBox(ex1.Message)
            Return False

        Catch ex As Exception

            MsgBox(ex.Message)
            Return False

        End Try

    End Function

#End Region

#Region " Action Methods "

    ''' <summary>
    ''' SaveReq stays True for Yes with a successful save, or for No, which discards the edits. It
    ''' becomes False on Cancel or a failed save, and the current record then stays on screen.
    ''' </summary>
    Private Sub NewEmployee()

        Dim SaveReq As Boolean = True

        '***Check for Unsaved Data from Previous Employee***
        If Not mEmployee Is Nothing Then

            CollectEmployee()

            If mEmployee.IsDirty Then

                Select Case MsgBox("You have unsaved data.  Save before moving on?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "FenroDex")

                    Case MsgBoxResult.Yes

                        If Not SaveEmployee() Then SaveReq = False

                    Case MsgBoxResult.No

                    Case MsgBoxResult.Cancel

                        SaveReq = False

                End Select

            End If

        End If

        If SaveReq Then

            '***Instantiate New DB/Form Elements to Begin Data Entry***
            mEmployee = New Employee2

            DisplayEmployee()
            ' Clearing Tag keeps the previous picture-changed flag from applying to the new
            ' record. The lockout box is re-enabled because a new record is not the signed-in
            ' employee.
            EmployeePictureBox.Tag = Nothing
            LockedOutCheckBox.Enabled = True
            FirstNameTextBox.Focus()

        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Try

            CollectEmployee()

            ' The form closes only after a successful save, so the user can correct the data after
            ' an error.
            If SaveEmployee() Then Close()

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "FenroDex")

        End Try

    End Sub

    ''' <summary>
    ''' Checked stretches the photo to the box, and unchecked centres it at its own size.
    ''' </summary>
    Private Sub PicModeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicModeCheckBox.CheckedChanged

        If PicModeCheckBox.Checked Then
            EmployeePictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            EmployeePictureBox.SizeMode = PictureBoxSizeMode.CenterImage
        End If

    End Sub

    Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChangeButton.Click

        Dim Find As New OpenFileDialog()
        Find.Title = "FenroDex"
        Find.Filter = "Picture Files (*.jpg;*.gif;*.bmp)|*.jpg;*.gif;*.bmp|All Files (*.*)|*.*"

        If Find.ShowDialog() = DialogResult.OK Then

            Try
                ' FromFile throws for unreadable or non-image files, which ends in the message
                ' below. Tag is then left unchanged.
                EmployeePictureBox.Image = Image.FromFile(Find.FileName)
                ' Marks the picture as changed so that CollectEmployee copies it into mEmployee.
                EmployeePictureBox.Tag = True

            Catch ex As Exception

                MsgBox("You may not load the selected file", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "FenroDex")

            End Try

        End If

    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        If mEmployee Is Nothing Then

            Close()

        Else

            CollectEmployee()

            If mEmployee.IsDirty Then

                ' Answering Cancel matches no case, so the form stays open with its edits.
                Select Case MsgBox("You have unsaved data.  Save before exiting?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "FenroDex")

                    Case MsgBoxResult.Yes

                        CollectEmployee()

                        If SaveEmployee() Then Close()

                    Case MsgBoxResult.No

                        Close()

                End Select

            Else

                Close()

            End If

        End If

    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click

        NewEmployee()

    End Sub

    ''' <summary>
    ''' mEmployee.Picture is cleared directly, because CollectEmployee ignores the picture once Tag
    ''' is Nothing.
    ''' </summary>
    Private Sub ClearMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearMenuItem.Click

        EmployeePictureBox.Image = Nothing
        EmployeePictureBox.Tag = Nothing
        mEmployee.Picture = Nothing

    End Sub

    Private Sub SetPasswordButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetPasswordButton.Click

        Dim frmSetPassword As New PasswordForm()
        frmSetPassword.ShowDialog(Me)

        ' An empty SavedPassword leaves the employee's current password untouched. The dialog is
        ' closed and disposed afterwards in either case.
        If frmSetPassword.SavedPassword.Length > 0 Then

            mEmployee.Password = frmSetPassword.SavedPassword

        End If

        frmSetPassword.Close()
        frmSetPassword.Dispose()

    End Sub

    Private Sub EditDepartmentsButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditDepartmentsButton.Click

        EditDepartments()

    End Sub

    ''' <summary>
    ''' The current department is passed so the dialog can preselect it. LoadLists runs afterwards
    ''' to show any edits while keeping the selection by key.
    ''' </summary>
    Private Sub EditDepartments()

        Dim frmDepartment As New DepartmentForm()

        If Not DepartmentComboBox.SelectedItem Is Nothing Then

            Dim SelectedDepartment As RemotingObjects.Department
            SelectedDepartment = CType(DepartmentComboBox.SelectedItem, RemotingObjects.Department)

            frmDepartment.SetSelectedId(SelectedDepartment.DepartmentID)

        End If

        frmDepartment.ShowDialog(Me)
        LoadLists()

    End Sub

    ''' <summary>
    ''' This works the same way as EditDepartments, but for employee statuses.
    ''' </summary>
    Private Sub EditEmployeeStatuses()

        Dim frmEmployeeStatuses As New EmployeeStatusForm

        If Not EmployeeStatusComboBox.SelectedItem Is Nothing Then

            Dim SelectedStatus As RemotingObjects.EmployeeStatus
            SelectedStatus = DirectCast(EmployeeStatusComboBox.SelectedItem, RemotingObjects.EmployeeStatus)

            frmEmployeeStatuses.SetPendingSelection(SelectedStatus.EmployeeStatusID)

        End If

        frmEmployeeStatuses.ShowDialog(Me)
        LoadLists()

    End Sub

    Private Sub EmployeeStatusButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeStatusButton.Click

        EditEmployeeStatuses()

    End Sub

#End Region

End Class

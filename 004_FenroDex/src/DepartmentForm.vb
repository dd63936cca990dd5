''' <summary>
''' Lets the user browse, create, edit, save and delete departments through
''' AppState.EmployeeService, using a combo box of department objects and a description text box. On
''' load the list is fetched, and the first entry, or a blank department when the list is empty,
''' becomes currentDept, whose Description fills the text box. SetData copies text box edits back
''' before any dirty check, and changing the combo selection offers to save those edits through
''' CheckChanges. The ignoreSelection flag keeps selection changes made by the code from re-entering
''' that handler. SetSelectedId must be called before the form loads to preselect a department by
''' key.
''' </summary>
Public Class DepartmentForm
    Private currentDept As RemotingObjects.Department
    Private ignoreSelection As Boolean = False
    Private selectedId As Integer = 0

    Public Sub New()
        MyBase.New()
        currentDept = New RemotingObjects.Department()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stored only; DepartmentForm_Load reads it, so a call after loading has no effect.
    ''' </summary>
    Public Sub SetSelectedId(ByVal id As Integer)
        selectedId = id
    End Sub

    Private Sub LoadData()
        Me.DescriptionTextBox.Text = currentDept.Description
    End Sub

    Private Sub DepartmentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GetDepartments()
        If Me.DepartmentComboBox.Items.Count > 0 Then
            ' GetDepartments selected index 0 while the handler was suppressed, so the handler did
            ' not set currentDept and it is set here.
            currentDept = CType(Me.DepartmentComboBox.SelectedItem, RemotingObjects.Department)
        Else
            currentDept = New RemotingObjects.Department
        End If
        Call LoadData()
        If Me.selectedId > 0 Then
            ' This runs after ignoreSelection is cleared, so any selection change it makes goes
            ' through the normal handler.
            StaffHelpers.SelectItemByKey(Me.DepartmentComboBox, Me.selectedId)
        End If
    End Sub

    Private Sub GetDepartments()
        Dim lst As RemotingObjects.DepartmentCollection
        Dim dpt As RemotingObjects.Department
        Dim c As System.Windows.Forms.ComboBox.ObjectCollection = Nothing
        ' Clearing the items and setting SelectedIndex both raise SelectedIndexChanged, and this
        ' flag makes the handler return at once for those.
        ignoreSelection = True
        lst = AppState.EmployeeService.GetDepartments("")
        c = Me.DepartmentComboBox.Items
        c.Clear()
        For Each dpt In lst
            c.Add(dpt)
        Next
        If Me.DepartmentComboBox.Items.Count > 0 Then
            Me.DepartmentComboBox.SelectedIndex = 0
        End If
        ignoreSelection = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Me.currentDept = New RemotingObjects.Department()
        ' With no selection the handler does nothing, so currentDept stays the new blank
        ' department.
        Me.DepartmentComboBox.SelectedIndex = -1
        Call LoadData()
        Me.DescriptionTextBox.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call SaveData()
    End Sub

    Private Function CheckChanges() As Boolean
        If Me.currentDept Is Nothing Then
            Return False
        End If
        ' Text box edits reach the object only here, so IsDirty reflects them only after this
        ' call.
        Call SetData()
        Select Case Me.currentDept.IsDirty
            Case True
                Select Case MsgBox("Changes have been made to the current department!  Do you want to save these changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Save current department?")
                    Case MsgBoxResult.Yes
                        'does save as well
                        Return Me.SaveData()
                    Case MsgBoxResult.No
                        Return True
                    Case MsgBoxResult.Cancel
                        Return False
                End Select
            Case False
                Return True
        End Select
    End Function

    Private Sub cboDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DepartmentComboBox.SelectedIndexChanged
        If Me.ignoreSelection = True Then
            Return
        End If
        If Not Me.DepartmentComboBox.SelectedItem Is Nothing Then
            Dim chosen As Object = Me.DepartmentComboBox.SelectedItem
            ' False means the user cancelled or the save failed.
            If Not CheckChanges() Then
                ' the list goes back to the department still being edited
                Me.ignoreSelection = True
                ' Set under the flag so putting the old item back does not start a second check.
                Me.DepartmentComboBox.SelectedItem = Me.currentDept
                Me.ignoreSelection = False
                Return
            End If
            ' saving selects the saved department: the one picked is shown again
            Me.ignoreSelection = True
            ' SaveData may have selected the saved department, so the choice is reapplied before
            ' currentDept is switched to it.
            Me.DepartmentComboBox.SelectedItem = chosen
            Me.ignoreSelection = False
            Me.currentDept = chosen
            Call LoadData()
        End If
    End Sub

    Private Function SaveData() As Boolean
        Try
            Call SetData()
            If Not Me.currentDept Is Nothing Then
                If Me.currentDept.IsDirty = True Then
                    ' The object returned by the service replaces the edited one, and that
                    ' returned object is what goes into the list and becomes the selection.
                    Me.currentDept = CType(AppState.EmployeeService.SaveObject(Me.currentDept), RemotingObjects.Department)
                    StaffHelpers.AddOrUpdateItem(Me.DepartmentComboBox, Me.currentDept)
                    Me.DepartmentComboBox.SelectedItem = Me.currentDept
                End If
            End If
            ' Also True when there is no department or nothing has changed, so callers treat that
            ' as success.
            Return True
        Catch seERR As System.ApplicationException
            MsgBox(seERR.Message)
            Return False
        Catch ERR As Exception
            MsgBox(ERR.Message)
            Return False
        End Try
    End Function

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        DeltDept()
    End Sub

    Private Sub SetData()
        Me.currentDept.Description = Me.DescriptionTextBox.Text
    End Sub

    Private Sub CancelUpdate()
        LoadData()
    End Sub

    Private Sub Delete(ByVal dpt As RemotingObjects.Department)
        StaffHelpers.RemoveItemFromList(Me.DepartmentComboBox, dpt)
    End Sub

    Private Sub DeltDept()
        Dim dpt As RemotingObjects.Department
        If Not Me.DepartmentComboBox.SelectedItem Is Nothing Then
            dpt = Me.DepartmentComboBox.SelectedItem
            Try
                ' The item leaves the list only when the service reports True, and a thrown error
                ' leaves the list unchanged.
                If AppState.EmployeeService.DeleteObject(dpt) Then StaffHelpers.RemoveItemFromList(Me.DepartmentComboBox, dpt)
            Catch ERR As Exception
                MsgBox(ERR.Message)
            End Try
        End If
    End Sub

End Class

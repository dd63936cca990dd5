''' <summary>
''' A Windows form for viewing, creating, editing, saving and deleting employee statuses held by
''' AppState.EmployeeService. On load it fills the combo box with every status, makes the first one
''' the edited object and copies its fields into the text box and check boxes. SetControlValues
''' copies the controls into _employeeStatus and LoadObjectValues copies the other way, so the two
''' must pair fields identically. Picking another status first offers to save unsaved edits. The
''' _loading flag stops selection changes made by the code from re-entering that handler.
''' </summary>
Public Class EmployeeStatusForm

    Private _employeeStatus As New RemotingObjects.EmployeeStatus() 'this is our object
    ''' <summary>
    ''' True while the code itself changes the combo's items or selection, so SelectedIndexChanged
    ''' returns at once instead of prompting.
    ''' </summary>
    Private _loading As Boolean = False
    ''' <summary>
    ''' Zero, the default, means no preselection; only values above zero are acted on in Load.
    ''' </summary>
    Private _pendingSelectionId As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub EmployeeStatusForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadCombos()
        If EmployeeStatusComboBox.Items.Count > 0 Then
            ' LoadCombos selects index 0 while _loading is true, so the change handler skips it
            ' and Load must take the selected status as the edited object itself.
            _employeeStatus = CType(EmployeeStatusComboBox.SelectedItem, RemotingObjects.EmployeeStatus)
        Else
            _employeeStatus = New RemotingObjects.EmployeeStatus
        End If
        LoadObjectValues()
        If _pendingSelectionId > 0 Then
            StaffHelpers.SelectItemByKey(EmployeeStatusComboBox, _pendingSelectionId)
        End If
    End Sub

    Private Sub LoadCombos()
        Dim Statuses As RemotingObjects.EmployeeStatusList
        Dim Status As RemotingObjects.EmployeeStatus
        Dim col As ComboBox.ObjectCollection = Nothing
        _loading = True

        Statuses = AppState.EmployeeService.GetEmployeeStatuses("")

        col = EmployeeStatusComboBox.Items
        col.Clear()
        For Each Status In Statuses
            col.Add(Status)
        Next
        If EmployeeStatusComboBox.Items.Count > 0 Then
            EmployeeStatusComboBox.SelectedIndex = 0
        End If

        _loading = False
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        _employeeStatus = New RemotingObjects.EmployeeStatus
        ' The handler sees no chosen item and exits, so the fresh object set above stays the one
        ' being edited; no save prompt is shown for the previous record here.
        EmployeeStatusComboBox.SelectedIndex = -1
        LoadObjectValues()
        DescriptionTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Returns True when leaving the record is allowed: nothing changed, the user chose No, or the
    ''' save worked. Cancel, a failed save, or no current object give False. SetControlValues runs
    ''' first so IsDirty reflects what was typed.
    ''' </summary>
    Private Function ConfirmSaveChanges() As Boolean
        If Not _employeeStatus Is Nothing Then
            SetControlValues()
            If _employeeStatus.IsDirty Then
                Select Case MsgBox("Current Record Will be lost.  Do you want to save it?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Save Changes")
                    Case MsgBoxResult.Yes
                        Return Save()
                    Case MsgBoxResult.No
                        Return True
                    Case Else
                        Return False
                End Select
            End If
            Return True
        End If
        Return False
    End Function

    Private Sub EmployeeStatusComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeStatusComboBox.SelectedIndexChanged
        If _loading = True Then Return
        Dim Chosen As Object = EmployeeStatusComboBox.SelectedItem
        If Chosen Is Nothing OrElse _
          ConfirmSaveChanges() = False Then
            ' the list goes back to the status still being edited
            If Not Chosen Is Nothing Then
                _loading = True
                EmployeeStatusComboBox.SelectedItem = _employeeStatus
                _loading = False
            End If
            Exit Sub
        Else
            ' saving selects the saved status: the one picked is shown again
            _loading = True
            EmployeeStatusComboBox.SelectedItem = Chosen
            _loading = False
            ' The combo's own instance becomes the edited object, so later edits land in the
            ' listed item.
            _employeeStatus = CType(Chosen, RemotingObjects.EmployeeStatus)
            LoadObjectValues()
        End If
    End Sub

    ''' <summary>
    ''' An unchanged object is not sent to the service and still counts as success. Any exception is
    ''' shown and gives False, so ConfirmSaveChanges keeps the user on the record.
    ''' </summary>
    Private Function Save() As Boolean
        Dim obj As RemotingObjects.FenroDexObject
        Try
            SetControlValues()
            If Not _employeeStatus Is Nothing Then
                If Not _employeeStatus.IsDirty Then
                Else
                    obj = AppState.EmployeeService.SaveObject(_employeeStatus)
                    ' The object returned by the service, not the one sent, becomes the edited
                    ' object and is the one placed in and selected in the list.
                    _employeeStatus = CType(obj, RemotingObjects.EmployeeStatus)
                    StaffHelpers.AddOrUpdateItem(EmployeeStatusComboBox, _employeeStatus)
                    EmployeeStatusComboBox.SelectedItem = _employeeStatus
                End If
            End If
            Return True
        Catch ex As ApplicationException
            MsgBox(ex.Message)
            Return False
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        DeleteEmployeeStatus()
    End Sub

    ''' <summary>
    ''' Field pairings here must mirror LoadObjectValues; a mismatch would move a value to the wrong
    ''' check box on each save and reload.
    ''' </summary>
    Private Sub SetControlValues()
        _employeeStatus.Description = DescriptionTextBox.Text
        _employeeStatus.IsAvailable = AvailableCheckBox.Checked
        _employeeStatus.RequiresDueBack = RequireDueBackTimeCheckBox.Checked
        _employeeStatus.Required = RecordStatusCheckBox.Checked
        _employeeStatus.IsCurrent = RecordAsInCheckBox.Checked
    End Sub

    Private Sub LoadObjectValues()
        DescriptionTextBox.Text = _employeeStatus.Description
        AvailableCheckBox.Checked = _employeeStatus.IsAvailable
        RequireDueBackTimeCheckBox.Checked = _employeeStatus.RequiresDueBack
        RecordStatusCheckBox.Checked = _employeeStatus.Required
        RecordAsInCheckBox.Checked = _employeeStatus.IsCurrent
    End Sub

    ''' <summary>
    ''' Only Load reads this id, so it takes effect when set before the form loads.
    ''' </summary>
    Public Sub SetPendingSelection(ByVal oid As Integer)
        _pendingSelectionId = oid
    End Sub

    Private Sub ReloadObjectValues()
        LoadObjectValues()
    End Sub

    Private Sub DeleteEmployeeStatus()
        ' Works on the item selected in the list, not on _employeeStatus; with nothing selected,
        ' as after New, nothing is deleted. The item leaves the list only after the service delete
        ' succeeds.
        If Not EmployeeStatusComboBox.SelectedItem Is Nothing Then
            Dim Status As RemotingObjects.EmployeeStatus = CType(EmployeeStatusComboBox.SelectedItem, RemotingObjects.EmployeeStatus)
            Try
                AppState.EmployeeService.DeleteObject(Status)
                StaffHelpers.RemoveItemFromList(EmployeeStatusComboBox, Status)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

End Class

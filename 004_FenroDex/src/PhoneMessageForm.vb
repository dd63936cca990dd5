' Takes a phone message for a chosen employee, or shows one that is already stored. The
' constructor keeps the given message, or a new blank one, and an optional recipient ID. Load
' fills the recipient list only for new messages, and DisplayMode then copies the message into the
' controls and locks them when it already exists in the database. OK saves a new message through
' the employee service and copies the returned object back in. Cancel asks before a new message is
' discarded.
Imports RemotingObjects

Public Class PhoneMessageForm

    Private _PhoneMessage As PhoneMessage2
    ''' <summary>
    ''' Zero means no recipient is preselected; a positive ID selects that employee in the combo and
    ''' moves focus to the caller box.
    ''' </summary>
    Private _ToEmployeeID As Integer = 0

    Public Sub New(ByVal PhoneMessage As PhoneMessage2, Optional ByVal ToEmployeeID As Integer = 0)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        If PhoneMessage IsNot Nothing Then
            _PhoneMessage = PhoneMessage
        Else
            ' A Nothing argument becomes a fresh message, so later code can use _PhoneMessage
            ' without null checks.
            _PhoneMessage = New PhoneMessage2
        End If

        Me._ToEmployeeID = ToEmployeeID
    End Sub

    Private Sub PhoneMessageForm_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' DisplayMode runs at the end of Load and overwrites this box with the message's own
        ' DateSent.
        Me.DateSentBox.Text = Now.ToString

        If _PhoneMessage.ExistsInDB Then
            ' For a stored message the label shows the current employee's name, and no recipient
            ' list is loaded.
            ToEmployeeLabel.Text = AppState.CurrentEmployee.FullName
        Else
            ' Only new messages need the list; DisplayMode hides the combo for stored ones.
            BindCboEmployee()
        End If

        DisplayMode()
    End Sub

    Private Sub BindCboEmployee()

        Dim tinyEmployees As EmployeeCollection = AppState.EmployeeService.GetTinyEmployees("FullName")
        Dim employee As Employee2

        With Me.EmployeeCombo.Items
            .Clear()

            For Each employee In tinyEmployees
                .Add(employee)

            Next
            ' A selection is made only when the list has items. With an ID such as 42,
            ' SelectItemByKey picks that employee; otherwise the first entry is selected.
            If .Count > 0 Then
                If _ToEmployeeID > 0 Then
                    StaffHelpers.SelectItemByKey(Me.EmployeeCombo, _ToEmployeeID)
                Else
                    Me.EmployeeCombo.SelectedIndex = 0
                End If
            End If

        End With

        If _ToEmployeeID > 0 Then
            Call Me.CallerBox.Focus()
        End If
    End Sub

    Private Sub DisplayMode()

        With _PhoneMessage

            Me.CallerBox.Text = .CallerName
            Me.CompanyBox.Text = .Company
            Me.DateReadBox.Text = .DateRead
            Me.DateSentBox.Text = .DateSent
            Me.RichEditor.RtfContent = .Message
            Me.PhoneBox.Text = .Phone
            Me.CallBackCheck.Checked = .CallBack
            Me.PhonedCheck.Checked = .Telephoned
            Me.ReturnedCallCheck.Checked = .ReturnedCall
            Me.UrgentCheck.Checked = .Urgent
            Me.WantsToSeeYouCheck.Checked = .WantsToSeeYou
            Me.WillCallBackCheck.Checked = .WillCallBack
            Me.TakenByLabel.Text = String.Concat("Date &Entered: ", .FromEmployeeName)

            ' ExistsInDB sets the whole editing state. Stored messages get locked text fields, the
            ' label in place of the combo, and AutoCheck False so clicks cannot change the check
            ' boxes.
            Me.CallerBox.ReadOnly = .ExistsInDB
            Me.CompanyBox.ReadOnly = .ExistsInDB
            Me.RichEditor.IsReadOnly = .ExistsInDB
            Me.PhoneBox.ReadOnly = .ExistsInDB
            Me.EmployeeCombo.Visible = Not .ExistsInDB
            Me.ToEmployeeLabel.Visible = .ExistsInDB
            Me.CallBackCheck.AutoCheck = Not .ExistsInDB
            Me.PhonedCheck.AutoCheck = Not .ExistsInDB
            Me.ReturnedCallCheck.AutoCheck = Not .ExistsInDB
            Me.UrgentCheck.AutoCheck = Not .ExistsInDB
            Me.WantsToSeeYouCheck.AutoCheck = Not .ExistsInDB
            Me.WillCallBackCheck.AutoCheck = Not .ExistsInDB
        End With

    End Sub

    Private Sub Save( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles OkActionButton.Click, CancelActionButton.Click

        Dim ok As Boolean = True

        ' Both buttons share this handler, and sender tells them apart. OK on a stored message
        ' closes without saving; a failed save leaves the form open.
        If sender Is Me.OkActionButton Then
            If Not _PhoneMessage.ExistsInDB Then
                ok = SaveData()
            End If
        Else
            If Not _PhoneMessage.ExistsInDB Then
                ' Cancel on a stored message closes without asking; only a No answer keeps a new
                ' message open.
                If MsgBox("Do you really want to abandon this message?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Phone Message") = MsgBoxResult.No Then
                    ok = False
                End If
            End If
        End If

        If ok Then Me.Close()

    End Sub

    Private Function SaveData() As Boolean
        Dim result As Boolean
        Dim phoneMessage As PhoneMessage2
        With _PhoneMessage

            .Message = Me.RichEditor.RtfContent
            .CallBack = Me.CallBackCheck.Checked
            .CallerName = Me.CallerBox.Text
            .Company = Me.CompanyBox.Text
            ' Both dates are blanked before saving; the values the service returns replace them
            ' through CopyFrom.
            .DateRead = String.Empty
            .DateSent = String.Empty

            'set now default values

            .FromEmployeeID = AppState.CurrentEmployee.EmployeeID
            .FromEmployeeName = AppState.CurrentEmployee.FullName

            .Phone = Me.PhoneBox.Text
            .Telephoned = Me.PhonedCheck.Checked
            .ReturnedCall = Me.ReturnedCallCheck.Checked
            ' The recipient is the key of the combo item selected in BindCboEmployee or by the
            ' user.
            .ToEmployeeID = StaffHelpers.GetSelectedKey(Me.EmployeeCombo)
            .Urgent = Me.UrgentCheck.Checked
            .WantsToSeeYou = Me.WantsToSeeYouCheck.Checked
            .WillCallBack = Me.WillCallBackCheck.Checked

            Try
                ' On an exception the error is shown and result stays False, so Save does not
                ' close the form.
                phoneMessage = CType(AppState.EmployeeService.SaveObject(_PhoneMessage), PhoneMessage2)
                _PhoneMessage.CopyFrom(phoneMessage)

                result = True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Phone Message")
            End Try

        End With

        Return result
    End Function

    Private Sub RichEditor_Enter( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles RichEditor.Enter

        ' With no AcceptButton, pressing Enter inside the editor does not click OK; Leave restores
        ' it.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub RichEditor_Leave( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles RichEditor.Leave

        Me.AcceptButton = Me.OkActionButton
    End Sub

End Class

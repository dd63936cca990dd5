Imports FenroDex
Imports RemotingObjects

' Administration against the server's own StaffService on a new database: the starter administrator
' (employee 1) edits, and Window is the board of a second client, employee 2, called back through Other.
Public Class AdminTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartServer()
    Private ReadOnly Other As New ClientCallback
    Private ReadOnly Window As MainForm

    Public Sub New()
        LogOnAdministrator(New ClientCallback)
        AppState.EmployeeService.Logon("2", "staff", Other)
        Window = New MainForm With {.Client = Other}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        StopServer(DatabaseFile)
    End Sub

    ' A new department reaches the database, then reading its new key (hidden SQL) fails with a
    ' message. Picking the second entry edits that one, and the other client's filter hears of it.
    <Fact>
    Public Sub DepartmentFormEditsThePickedDepartmentForEveryClient()
        Window.Show()
        Using Editor As New DepartmentForm
            Editor.Show()
            Editor.NewButton.PerformClick()
            Editor.DescriptionTextBox.Text = "Sales"
            Assert.NotNull(AnswersMessageBox(AddressOf Editor.SaveButton.PerformClick))
        End Using
        Using Editor As New DepartmentForm
            Editor.Show()
            Editor.DepartmentComboBox.SelectedIndex = 1
            Editor.DescriptionTextBox.Text = "Sales Team"
            Editor.SaveButton.PerformClick()
        End Using
        Application.DoEvents()

        Dim Departments As DepartmentCollection = RemotingHelper.LoadDepartments("")
        Assert.Equal({"General", "Sales Team"}, {Departments.ItemByID(1).Description, Departments.ItemByID(2).Description})
        Assert.Contains(Window.DepartmentComboBox.Items.Cast(Of Object)(), Function(Item) Item.ToString() = "Sales Team")

        ' With an edit unsaved, picking another department asks; Yes saves the edit and shows the one picked
        Using Editor As New DepartmentForm
            Editor.Show()
            Editor.DescriptionTextBox.Text = "General Office"
            Assert.NotNull(AnswersMessageBox(Sub() Editor.DepartmentComboBox.SelectedIndex = 1, "Yes"))
            Assert.Equal({"Sales Team", "Sales Team"}, {Editor.DepartmentComboBox.SelectedItem.ToString(), Editor.DescriptionTextBox.Text})
        End Using
        Assert.Equal("General Office", RemotingHelper.LoadDepartments("").ItemByID(1).Description)
    End Sub

    ' With an edit unsaved, picking another status asks; Cancel keeps the edited status picked. New
    ' starts a status inside its dialog, and Refresh looks for servers again inside theirs.
    <Fact>
    Public Sub StatusEditorKeepsItsEditOnCancelAndNewAndRefreshKeepTheirDialogs()
        Using Editor As New EmployeeStatusForm
            Editor.Show()
            Editor.DescriptionTextBox.Text = "In the office"
            Assert.NotNull(AnswersMessageBox(Sub() Editor.EmployeeStatusComboBox.SelectedIndex = 1, "Cancel"))
            Assert.Equal(0, Editor.EmployeeStatusComboBox.SelectedIndex)
            Assert.Equal("In the office", Editor.DescriptionTextBox.Text)
        End Using

        For Each Dialog As Form In New Form() {New EmployeeStatusForm, New ServerSelectForm}
            Dim Button As SkinnedButton = If(TypeOf Dialog Is ServerSelectForm, DirectCast(Dialog, ServerSelectForm).RefreshButton, DirectCast(Dialog, EmployeeStatusForm).NewButton)
            AddHandler Dialog.Shown, Sub()
                                         Button.PerformClick()
                                         If Dialog.DialogResult = DialogResult.None Then Dialog.DialogResult = DialogResult.OK
                                     End Sub
            Assert.Equal(DialogResult.OK, Dialog.ShowDialog())
            Dialog.Dispose()
        Next
    End Sub

    ' Cancel with edits unsaved asks first, and Cancel there keeps the form; with none it just closes.
    <Fact>
    Public Sub EmployeeFormAsksBeforeDroppingUnsavedEdits()
        Using Editor As New EmployeeForm(AppState.Employees.ItemByID(2))
            Editor.Show()
            Assert.Null(AnswersMessageBox(AddressOf Editor.CancelButton.PerformClick))
            Assert.False(Editor.Visible)
        End Using
        Using Editor As New EmployeeForm(AppState.Employees.ItemByID(2))
            Editor.Show()
            Editor.FirstNameTextBox.Text = "Fiona"
            Assert.NotNull(AnswersMessageBox(AddressOf Editor.CancelButton.PerformClick, "Cancel"))
            Assert.True(Editor.Visible)
            Assert.Equal(DialogResult.None, Editor.DialogResult)
        End Using
    End Sub

    ' The server refuses an employee without the fields it needs; the form shows why and stays open.
    ' A complete employee passes: its organization is the company its department gives it.
    <Fact>
    Public Sub EmployeeValidationRefusesMissingFieldsAndPassesACompleteEmployee()
        Dim Refusal As ApplicationException = Assert.Throws(Of ApplicationException)(Function() AppState.EmployeeService.SaveObject(New Employee2 With {.FirstName = "Ann"}))
        Assert.Contains("Must enter a last name.", Refusal.Message)
        Assert.Contains("Must select an organization.", Refusal.Message)

        Using Editor As New EmployeeForm(New Employee2)
            Editor.Show()
            Editor.FirstNameTextBox.Text = "Ann"
            Assert.NotNull(AnswersMessageBox(AddressOf Editor.SaveButton.PerformClick))
            Assert.True(Editor.Visible)
        End Using
        Assert.Equal(2, RemotingHelper.LoadActiveEmployees("").Count)

        Dim Complete As New Employee2 With {.FirstName = "Ann", .LastName = "Lee", .UserName = "3", .Password = "secret",
                                            .Department = AppState.EmployeeService.GetDepartments("").ItemByID(1)}
        Assert.Equal("", StaffHelpers.GetValidationErrors(Complete))
    End Sub

    ' The server's answering side (UDP, as RegisterServer starts it) is found by a broadcast from
    ' ServerSelectForm; picking it (other servers on the machine may answer too) hands back its port and description.
    <Fact>
    Public Sub ServerSelectFormFindsTheServerThatAnswers()
        Dim Own As String = "Head office " & Guid.NewGuid().ToString("N")
        AppSettings.IsServer = True
        AppSettings.ServerDescription = Own
        RemotingBootstrap.ReloadConnection()
        AppSettings.IsServer = False
        Try
            Using Finder As New ServerSelectForm
                Finder.Show()
                Dim Found As ServerInfo = Nothing
                For Waited As Integer = 0 To 100
                    Found = Finder.ServerList.Items.OfType(Of ServerInfo)().FirstOrDefault(Function(Server) Server.ServerDescription = Own)
                    If Found IsNot Nothing Then Exit For
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
                Finder.ServerList.SelectedItem = Found
                Finder.SelectButton.PerformClick()
                Assert.Equal(AppSettings.ServerPort, Finder.SelectedServer.Port)
                Assert.Equal(Own, Finder.SelectedServer.ServerDescription)
            End Using
        Finally
            AppSettings.ServerDescription = ""
            AppState.Connection.Close()
            AppState.Connection = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionSettingsRefuseAnEmptyServerNameAndAnEmptyPort()
        Using Settings As New ConnectionSettingsForm
            Settings.Show()
            Settings.ServerNameBox.Text = ""
            Assert.NotNull(AnswersMessageBox(AddressOf Settings.OkButton.PerformClick))
            Settings.ServerNameBox.Text = "127.0.0.1"
            Settings.ServerPortBox.Text = ""
            Assert.NotNull(AnswersMessageBox(AddressOf Settings.OkButton.PerformClick))
            Assert.True(Settings.Visible)

            Settings.ServerPortBox.Text = "6000"
            Settings.OkButton.PerformClick()
            Assert.False(Settings.Visible)
            Assert.False(Settings.Cancelled)
        End Using
    End Sub

End Class

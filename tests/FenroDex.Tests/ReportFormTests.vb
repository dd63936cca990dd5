Imports FenroDex

' The time sheet's choosing form: opened from the main window's Reports menu against the server's own StaffService
' on a new database.
Public Class ReportFormTests

    <Fact>
    Public Sub TimeSheetMenuOpensReportFormListingTheServersDepartmentsAndEmployees()
        Dim DatabaseFile As String = StartServer()
        Dim Callback As New ClientCallback
        LogOnAdministrator(Callback)
        Using Window As New MainForm With {.Client = Callback}
            Window.Show()
            Application.DoEvents()
            Window.TimeSheetMenuItem.PerformClick()
            Dim Form As ReportForm = Application.OpenForms.OfType(Of ReportForm)().Single()

            Assert.Equal(1, Form.DepartmentList.Items.Count)
            Assert.Equal(2, Form.EmployeeList.Items.Count)

            ' The checked department's key goes into the time sheet's filter
            Form.DepartmentOption.Checked = True
            Form.DepartmentList.SetItemChecked(0, True)
            Dim Filter As String = GetType(ReportForm).GetMethod("ConstructSelectedIdString", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, Nothing)
            Assert.Contains("'1'", Filter)
            Form.Close()
        End Using
        StopServer(DatabaseFile)
    End Sub

End Class

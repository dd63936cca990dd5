Imports System.Reflection
Imports FenroDex
Imports RemotingObjects

' The time sheet's choosing form: opened from the main window's Reports menu against the server's own StaffService
' on a new database, and the filter its Run Report hands GetReportDataSet(TimeSheet) for the checked list.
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
            Form.Close()
        End Using
        StopServer(DatabaseFile)
    End Sub

    <Fact>
    Public Sub CheckedDepartmentsReachTheTimeSheetFilter()
        Using Form As New ReportForm
            Form.DepartmentList.Items.Add(New Department With {.DepartmentID = 3, .Description = "Sales"})
            Form.DepartmentList.Items.Add(New Department With {.DepartmentID = 5, .Description = "Stores"})
            Form.DepartmentList.SetItemChecked(0, True)
            Form.DepartmentList.SetItemChecked(1, True)

            Dim Filter As String = CStr(GetType(ReportForm).GetMethod("ConstructSelectedIdString", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, Nothing))

            Assert.StartsWith("Employee.Department.Name = '3 OR 5' AND TimeEntry.EntryDate >= '", Filter)
        End Using
    End Sub

End Class

Imports System.IO
Imports FenroDex
Imports RemotingObjects
Imports Xunit

' The server's database through StaffDatabase itself, on a new database made from FenroDex.sql.
Public Class StaffDatabaseTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(DatabaseFile)
    End Sub

    <Fact>
    Public Sub ServerListsLoadFromStarterRowsAndStarterEmployeesLogOn()
        Assert.Equal("General", AppState.Departments.ItemByID(1).Description)
        Assert.NotNull(AppState.EmployeeStatuses.ItemByID(AppSettings.EmployeeStatusInID))
        Assert.NotNull(AppState.EmployeeStatuses.ItemByID(AppSettings.EmployeeStatusOutID))
        Assert.Equal(2, RemotingHelper.LoadActiveEmployees("").Count)

        Assert.Equal(1, RemotingHelper.FindEmployee("1", "admin").EmployeeID)
        Assert.Equal(2, RemotingHelper.FindEmployee("2", "staff").EmployeeID)
        Assert.Null(RemotingHelper.FindEmployee("2", "admin"))
    End Sub

    <Fact>
    Public Sub SavedDepartmentIsThereWhenLoadedAgain()
        Dim Department As Department = AppState.Departments.ItemByID(1)
        Department.Description = "Sales"

        AppState.Repository.Save(Department)

        Assert.Equal("Sales", RemotingHelper.LoadDepartments("").ItemByID(1).Description)
    End Sub

    ' A query or a statement that fails is reported, not taken for an empty result or a success.
    <Fact>
    Public Sub FailingQueryAndStatementAreReported()
        Assert.ThrowsAny(Of Exception)(Function() AppState.Repository.LoadRecords("SELECT * FROM NoSuchTable"))
        Assert.ThrowsAny(Of Exception)(Sub() AppState.Repository.ExecuteSQL("DELETE FROM NoSuchTable"))
    End Sub

End Class

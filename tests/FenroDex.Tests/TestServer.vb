Imports System.IO
Imports System.Runtime.Remoting.Messaging
Imports FenroDex
Imports RemotingObjects

' The server in-process for the tests: StaffDatabase on a new database made from FenroDex.sql, the
' lists the server caches, its own StaffService, and employees logged on with a ClientCallback.
Public Module TestServer

    ' Points the server at a new database and loads its departments and statuses; returns the database file
    Public Function StartDatabase() As String
        Dim DatabaseFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db")
        Dim ConnectionString As String = "Data Source=" & DatabaseFile
        DatabaseSetup.EnsureDatabase(ConnectionString)
        AppState.Repository = New StaffDatabase(ConnectionString)
        AppState.Departments = RemotingHelper.LoadStatusCollection("")
        AppState.EmployeeStatuses = RemotingHelper.LoadEmployeeStatuses("")
        Return DatabaseFile
    End Function

    ' StartDatabase, then the active employees and a new StaffService; returns the database file
    Public Function StartServer() As String
        Dim DatabaseFile As String = StartDatabase()
        AppState.Employees = RemotingHelper.LoadActiveEmployees("")
        AppState.EmployeeService = New StaffService
        Return DatabaseFile
    End Function

    ' Logs the starter administrator (employee 1) on with Callback as the current employee, in its session's call context
    Public Sub LogOnAdministrator(ByVal Callback As ClientCallback)
        AppState.CurrentEmployee = AppState.EmployeeService.Logon("1", "admin", Callback)
        CallContext.SetData("SessionObject", New SessionContext(1, "1", Callback))
    End Sub

    ' Forgets the logged-on clients and the session, and deletes the database file
    Public Sub StopServer(ByVal DatabaseFile As String)
        AppState.ConnectedClients.Clear()
        CallContext.FreeNamedDataSlot("SessionObject")
        File.Delete(DatabaseFile)
    End Sub

End Module

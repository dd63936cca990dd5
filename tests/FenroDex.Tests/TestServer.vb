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
        AppState.Departments = RemotingHelper.LoadDepartments("")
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

    ' Runs Action and answers each modal window (a message box) that opens meanwhile: with the button
    ' reading Answer, else by closing it; hands back the first one's message (Nothing when none opened).
    Public Function AnswersMessageBox(ByVal Action As Action, Optional ByVal Answer As String = Nothing) As String
        Dim Shown As String = Nothing
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    For Each Open As Form In Application.OpenForms
                                        If Open.Modal Then
                                            ' Mono's message box keeps its message in msgbox_text
                                            Dim Message As Reflection.FieldInfo = Open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If Shown Is Nothing Then Shown = If(Message Is Nothing, Open.Text, CStr(Message.GetValue(Open)))
                                            Dim Choice As Button = Open.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
                                            If Choice Is Nothing Then Open.Close() Else Choice.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Closer.Start()
        Action()
        Closer.Stop()
        Return Shown
    End Function

    ' The server's database without its hidden INSERT, UPDATE and DELETE: it keeps each record it is given.
    Public Class RecordingDatabase
        Inherits StaffDatabase
        Public ReadOnly Saved As New List(Of FenroDexObject)
        Public ReadOnly Deleted As New List(Of FenroDexObject)
        Public Sub New(ByVal ConnectionString As String)
            MyBase.New(ConnectionString)
        End Sub
        Public Overrides Function Save(ByVal ClassObject As FenroDexObject) As FenroDexObject
            Saved.Add(ClassObject)
            Return ClassObject
        End Function
        Public Overrides Function Delete(ByVal ClassObject As FenroDexObject) As Boolean
            Deleted.Add(ClassObject)
            Return True
        End Function
    End Class

    ' Forgets the logged-on clients and the session, and deletes the database file
    Public Sub StopServer(ByVal DatabaseFile As String)
        AppState.ConnectedClients.Clear()
        CallContext.FreeNamedDataSlot("SessionObject")
        File.Delete(DatabaseFile)
    End Sub

End Module

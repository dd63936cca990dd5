Imports RemotingObjects

''' <summary>
''' The program's shared state: the server object, the logged-on employee,
''' the open chat windows and, on the server, its caches and its database.
''' </summary>
Module AppState

#Region " Client "

    Public EmployeeService As ReportService

    ' The logged-on employee.
    Public CurrentEmployee As Employee2

    ' Open chat windows by their key.
    Public ChatForms As New Hashtable

    Public Function GetServerObject() As ReportService
        Return CType(RemotingClientHelper.GetClientObject(GetType(ReportService)), ReportService)
    End Function

    ' Before a call: make sure there is a server object to call.
    Public Sub EnsureConnection()
        If EmployeeService Is Nothing Then EmployeeService = GetServerObject()
    End Sub

#End Region

#Region " Server "

    ' Logged-on clients by EmployeeID (ChatClient).
    Public ConnectedClients As New Hashtable

    Public Repository As StaffDatabase
    Public Connection As ConnectionHandle

    Public Employees As EmployeeCollection
    Public EmployeeStatuses As EmployeeStatusList
    Public Departments As DepartmentCollection

#End Region

End Module

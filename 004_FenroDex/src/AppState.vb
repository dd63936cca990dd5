Imports RemotingObjects

''' <summary>
''' The program's shared state: the server object, the logged-on employee,
''' the open chat windows and, on the server, its caches and its database.
''' </summary>
Module AppState

#Region " Client "

    Public EmployeeService As ReportService

    ' The logged-on employee; the other four names read and set this one.
    Public CurrentEmployee As Employee2

    Public Property CurrentUser() As Employee2
        Get
            Return CurrentEmployee
        End Get
        Set(ByVal Value As Employee2)
            CurrentEmployee = Value
        End Set
    End Property

    Public Property LoggedOnEmployee() As Employee2
        Get
            Return CurrentEmployee
        End Get
        Set(ByVal Value As Employee2)
            CurrentEmployee = Value
        End Set
    End Property

    Public Property UserInfo() As Employee2
        Get
            Return CurrentEmployee
        End Get
        Set(ByVal Value As Employee2)
            CurrentEmployee = Value
        End Set
    End Property

    Public Property ha() As Employee2
        Get
            Return CurrentEmployee
        End Get
        Set(ByVal Value As Employee2)
            CurrentEmployee = Value
        End Set
    End Property

    ' Open chat windows by their key; ChatForms is the same table.
    Public FormHash As New Hashtable

    Public ReadOnly Property ChatForms() As Hashtable
        Get
            Return FormHash
        End Get
    End Property

    Public Function GetServerObject() As ReportService
        Return CType(RemotingClientHelper.GetClientObject(GetType(ReportService)), ReportService)
    End Function

    ' Before a call: make sure there is a server object to call.
    Public Sub RefreshSession()
        If EmployeeService Is Nothing Then EmployeeService = GetServerObject()
    End Sub

    Public Sub AuditTimeOut()
        RefreshSession()
    End Sub

    Public Sub Connect()
        RefreshSession()
    End Sub

    Public Sub EnsureConnection()
        RefreshSession()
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

    Public Property StatusCollection() As DepartmentCollection
        Get
            Return Departments
        End Get
        Set(ByVal Value As DepartmentCollection)
            Departments = Value
        End Set
    End Property

#End Region

End Module

' Describes the calling session: machine name, first host address and Windows account name, plus
' an optional employee key, user name and ChatClient. GetMe reads the machine details once, at
' construction. They therefore reflect the machine that built the object, not where it is later
' read. Because the class is serializable and ILogicalThreadAffinative, an instance stored in the
' CallContext travels with remoting calls.
Imports System.Runtime.Remoting.Messaging

<Serializable()> Public Class SessionContext
    Implements ILogicalThreadAffinative

    Private _UserLogin As String = ""
    Private _MachineName As String = ""
    Private _MachineAddress As String = String.Empty
    Private _EmployeeID As Integer = 0
    Private _Client As ChatClient
    Private _WindowsName As String

    Public Sub New()
        GetMe()
    End Sub

    Public Sub New(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal Client As ChatClient)
        ' _UserLogin is set before GetMe, which leaves it alone; the default constructor keeps it
        ' at "" with employee 0 and no client.
        _UserLogin = UserName
        GetMe()
        _EmployeeID = EmployeeID
        _Client = Client
    End Sub

    Private Sub GetMe()
        _MachineName = System.Environment.MachineName
        ' Takes the first address that DNS lists for the host.
        _MachineAddress = System.Net.Dns.GetHostByName(_MachineName).AddressList(0).ToString
        _WindowsName = GetWindowsName()
    End Sub

    Public ReadOnly Property LoginName() As String
        Get
            Return _WindowsName
        End Get
    End Property
    Public ReadOnly Property UserName() As String
        Get
            Return _UserLogin
        End Get
    End Property
    Public ReadOnly Property MachineName() As String
        Get
            Return _MachineName
        End Get
    End Property
    Public ReadOnly Property IpAddress() As String
        Get
            Return _MachineAddress
        End Get
    End Property
    Public ReadOnly Property EmployeeId() As Integer
        Get
            Return _EmployeeID
        End Get
    End Property
    Public ReadOnly Property Client() As ChatClient
        Get
            Return _Client
        End Get
    End Property

    Private Function GetWindowsName() As String
        Dim Path As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name
        Dim Pointer As Integer
        Pointer = InStrRev(Path, "\")
        If Pointer > 0 Then
            Return Path.Substring(Pointer)
        Else
            Return Nothing
        End If
    End Function

End Class

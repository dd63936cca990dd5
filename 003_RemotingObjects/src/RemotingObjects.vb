' Serializable collections for messages and employee statuses, plus a holder for a file's name,
' path and size. Each collection stores its items in the CollectionBase list and finds them by
' primary key with a linear scan rather than by position. Records arrive either through the typed
' Add methods or through the IRecordCollection Add, which first casts the generic object to the
' element type.
Option Strict On
Imports System

#Region " MessageCollection "
<Serializable()> _
Public Class MessageCollection
    Inherits CollectionBase
    Implements IRecordCollection

#Region " Add "
    Public Sub AddMessage(ByVal theObject As Message2)
        List.Add(theObject)
    End Sub

    ''' <summary>
    ''' Private interface implementation; the cast throws an InvalidCastException if NewObject is
    ''' not a Message2, so nothing is added.
    ''' </summary>
    Private Sub Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        AddMessage(CType(NewObject, Message2))
    End Sub

    Public Sub Add(ByVal theObject As Message2)
        AddMessage(theObject)
    End Sub

    ''' <summary>
    ''' Same lookup as the default property: MessageID is a primary key, not a list position.
    ''' </summary>
    Public Function ByID(ByVal MessageID As Integer) As Message2
        Return Item(MessageID)
    End Function
#End Region

#Region " Item "
    ''' <summary>
    ''' The argument is matched against each item's PrimaryKey, so collection(5) finds the message
    ''' whose key is 5, not the sixth entry. The getter returns the first match, and Nothing when no
    ''' key matches because the function falls off its end.
    ''' </summary>
    Default Public Property Item(ByVal MessageID As Integer) As Message2
        Get
            Dim objCurrent As Message2
            For Each objCurrent In List
                If objCurrent.PrimaryKey = MessageID Then
                    Return objCurrent
                End If
            Next
        End Get
        Set(ByVal Value As Message2)
            ' Copies Value into every entry with the matching key and adds nothing when no key
            ' matches.
            Dim objCurrent As Message2
            For Each objCurrent In List
                If objCurrent.PrimaryKey = MessageID Then
                    objCurrent.CopyFrom(Value)
                End If
            Next
        End Set
    End Property
#End Region

End Class
#End Region

#Region " EmployeeStatusList "
<Serializable()> _
Public Class EmployeeStatusList
    Inherits CollectionBase
    Implements IRecordCollection

#Region " Add "
    Public Sub AddEmployeeStatus(ByVal theObject As EmployeeStatus)
        List.Add(theObject)
    End Sub

    ''' <summary>
    ''' Casts before adding, so an object that is not an EmployeeStatus throws an
    ''' InvalidCastException.
    ''' </summary>
    Private Sub Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        AddEmployeeStatus(CType(NewObject, EmployeeStatus))
    End Sub

    Public Sub Add(ByVal theObject As EmployeeStatus)
        AddEmployeeStatus(theObject)
    End Sub

    Public Function ItemByID(ByVal EmployeeStatusID As Integer) As EmployeeStatus
        Return Item(EmployeeStatusID)
    End Function
#End Region

#Region " Item "
    ''' <summary>
    ''' Key-based lookup as in MessageCollection; with duplicate keys the getter returns the first
    ''' entry, while the setter overwrites all of them through CopyFrom, which also carries over
    ''' Value's dirty flag.
    ''' </summary>
    Default Public Property Item(ByVal EmployeeStatusID As Integer) As EmployeeStatus
        Get
            Dim objCurrent As EmployeeStatus
            For Each objCurrent In List
                If objCurrent.PrimaryKey = EmployeeStatusID Then
                    Return objCurrent
                End If
            Next
        End Get
        Set(ByVal Value As EmployeeStatus)
            Dim objCurrent As EmployeeStatus
            For Each objCurrent In List
                If objCurrent.PrimaryKey = EmployeeStatusID Then
                    objCurrent.CopyFrom(Value)
                End If
            Next
        End Set
    End Property
#End Region

End Class
#End Region

''' <summary>
''' Plain value holder: the constructor writes the fields directly and the properties read and write
''' them without checks.
''' </summary>
<Serializable()> _
Public Class FileMetadata

#Region " Properties "

    Private _FileName As String = String.Empty
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal Value As String)
            Me._FileName = Value
        End Set
    End Property
    Private _FullPath As String = String.Empty
    Public Property FullPath() As String
        Get
            Return Me._FullPath
        End Get
        Set(ByVal Value As String)
            Me._FullPath = Value
        End Set
    End Property

    Private _FileSize As Long = 0
    Public Property FileSize() As Long
        Get
            Return Me._FileSize
        End Get
        Set(ByVal Value As Long)
            Me._FileSize = Value
        End Set
    End Property

#End Region

#Region " Constructors "
    Public Sub New(ByVal FileName As String, ByVal FullPath As String, ByVal FileSize As Long)
        Me._FileName = FileName
        Me._FullPath = FullPath
        Me._FileSize = FileSize
    End Sub
#End Region

End Class

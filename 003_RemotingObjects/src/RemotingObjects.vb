Option Strict On
Imports System

#Region " MessageCollection "
<Serializable()> _
Public Class MessageCollection
    Inherits CollectionBase
    Implements IRecordCollection

#Region " Add "
    Public Sub AddMessage(ByVal theObject As ClassObject)
        List.Add(theObject)
    End Sub

    Private Sub Add(ByVal NewObject As IRecord) Implements IRecordCollection.Add
        AddMessage(CType(NewObject, ClassObject))
    End Sub
#End Region

#Region " Item "
    Default Public Property Item(ByVal MessageID As Integer) As ClassObject
        Get
            Dim objCurrent As ClassObject
            For Each objCurrent In List
                If objCurrent.PrimaryKey = MessageID Then
                    Return objCurrent
                End If
            Next
        End Get
        Set(ByVal Value As ClassObject)
            Dim objCurrent As ClassObject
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

#Region " EmployeeStatusCollection "
<Serializable()> _
Public Class EmployeeStatusCollection
    Inherits CollectionBase
    Implements IRecordCollection

#Region " Add "
    Public Sub AddEmployeeStatus(ByVal theObject As EmployeeStatus2)
        List.Add(theObject)
    End Sub

    Private Sub Add(ByVal NewObject As IRecord) Implements IRecordCollection.Add
        AddEmployeeStatus(CType(NewObject, EmployeeStatus2))
    End Sub
#End Region

#Region " Item "
    Default Public Property Item(ByVal EmployeeStatusID As Integer) As EmployeeStatus2
        Get
            Dim objCurrent As EmployeeStatus2
            For Each objCurrent In List
                If objCurrent.PrimaryKey = EmployeeStatusID Then
                    Return objCurrent
                End If
            Next
        End Get
        Set(ByVal Value As EmployeeStatus2)
            Dim objCurrent As EmployeeStatus2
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

<Serializable()> _
Public Class FileEntry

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

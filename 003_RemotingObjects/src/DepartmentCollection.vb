''' <summary>
''' Keeps Department objects in a CollectionBase list with lookup by primary key, and ItemByID is
''' the same lookup as the default Item property.
''' </summary>
<Serializable()> Public Class DepartmentCollection
    Inherits CollectionBase
    Implements IRecordCollection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub AddItem(ByVal object_new As Department)
        List.Add(object_new)
    End Sub

    ' Using a PrimaryKey (ID) as our index
    Default Public Property Item(ByVal DepartmentID As Integer) As Department
        Get
            ' This is a linear search by key; when nothing matches, the getter returns Nothing.
            For Each obj As Department In List
                If obj.PrimaryKey = DepartmentID Then
                    Return obj
                End If
            Next
        End Get
        Set(ByVal value As Department)
            For Each obj As Department In List
                If obj.PrimaryKey = DepartmentID Then
                    ' Overwrites every department with this key through CopyFrom, and adds none
                    ' when the key is absent.
                    obj.CopyFrom(value)
                End If
            Next
        End Set
    End Property

    Public Sub Add(ByVal object_new As Department)
        AddItem(object_new)
    End Sub

    Public Function ItemByID(ByVal DepartmentID As Integer) As Department
        Return Item(DepartmentID)
    End Function

#Region "IRecordCollection implementation"

    Private Sub IRecordCollection_Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        ' Throws InvalidCastException if the object is not a Department.
        AddItem(CType(NewObject, Department))
    End Sub

#End Region

End Class

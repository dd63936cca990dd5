<Serializable()> Public Class DepartmentCollection
    Inherits CollectionBase
    Implements IRecordCollection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub AddItem(ByVal object_new As Department2)
        List.Add(object_new)
    End Sub

    ' Using a PrimaryKey (ID) as our index
    Default Public Property Item(ByVal DepartmentID As Integer) As Department2
        Get
            For Each obj As Department2 In List
                If obj.PrimaryKey = DepartmentID Then
                    Return obj
                End If
            Next
        End Get
        Set(ByVal value As Department2)
            For Each obj As Department2 In List
                If obj.PrimaryKey = DepartmentID Then
                    obj.CopyFrom(value)
                End If
            Next
        End Set
    End Property

#Region "IRecordCollection implementation"

    Private Sub IRecordCollection_Add(ByVal NewObject As IRecord) Implements IRecordCollection.Add
        AddItem(CType(NewObject, Department2))
    End Sub

#End Region

End Class

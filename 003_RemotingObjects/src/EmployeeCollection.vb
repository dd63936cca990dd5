<Serializable()> Public class EmployeeCollection
    Inherits CollectionBase
    Implements IRecordCollection


    Public Sub AddItem(ByVal object_new As DataRecord2)
        List.Add(object_new)
    End Sub

    Default Public Property Item(ByVal EmployeeID As Integer) As DataRecord2
        Get
            For Each obj As DataRecord2 In List
                If obj.PrimaryKey = EmployeeID Then
                    Return obj
                End If
            Next
        End Get
        Set(ByVal value As DataRecord2)
            For Each obj As DataRecord2 In List
                If obj.PrimaryKey = EmployeeID Then
                    obj.CopyFrom(value)
                End If
            Next
        End Set
    End Property

    Public Property ItemAt(ByVal Index As Integer) As DataRecord2
        Get
            Return CType(List.Item(Index), DataRecord2)
        End Get
        Set(ByVal Value As DataRecord2)
            List.Item(Index) = Value
        End Set
    End Property

#Region "IRecordCollection implementation"

    Private Sub IRecordCollection_Add(ByVal NewObject As IRecord) Implements IRecordCollection.Add
        Me.AddItem(CType(NewObject, DataRecord2))
    End Sub

#End Region

End Class

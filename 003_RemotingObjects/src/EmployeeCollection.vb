''' <summary>
''' Keeps Employee2 objects in a CollectionBase list and offers two Integer indexers that mean
''' different things. Item and ItemByID match the primary key, while ItemAt uses the position in the
''' list.
''' </summary>
<Serializable()> Public class EmployeeCollection
    Inherits CollectionBase
    Implements IRecordCollection


    Public Sub AddItem(ByVal object_new As Employee2)
        List.Add(object_new)
    End Sub

    Default Public Property Item(ByVal EmployeeID As Integer) As Employee2
        Get
            ' This is a linear search by key; when nothing matches, the getter returns Nothing.
            For Each obj As Employee2 In List
                If obj.PrimaryKey = EmployeeID Then
                    Return obj
                End If
            Next
        End Get
        Set(ByVal value As Employee2)
            For Each obj As Employee2 In List
                If obj.PrimaryKey = EmployeeID Then
                    ' Copies into the existing object with that key, leaving the list's references
                    ' unchanged; when no key matches, nothing happens.
                    obj.CopyFrom(value)
                End If
            Next
        End Set
    End Property

    Public Property ItemAt(ByVal Index As Integer) As Employee2
        Get
            Return CType(List.Item(Index), Employee2)
        End Get
        Set(ByVal Value As Employee2)
            ' Replaces the reference at that position, unlike the setter of Item; an index outside
            ' 0 to Count-1 throws.
            List.Item(Index) = Value
        End Set
    End Property

    Public Sub Add(ByVal object_new As Employee2)
        AddItem(object_new)
    End Sub

    Public Function ItemByID(ByVal EmployeeID As Integer) As Employee2
        Return Item(EmployeeID)
    End Function

#Region "IRecordCollection implementation"

    Private Sub IRecordCollection_Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        Me.AddItem(CType(NewObject, Employee2))
    End Sub

#End Region

End Class

''' <summary>
''' Keeps Attachment2 objects in a CollectionBase list and looks them up by primary key rather than
''' by position. Items enter through AddItem, Add or the IRecordCollection.Add cast, and TotalSize
''' sums the byte lengths of their content.
''' </summary>
<Serializable()> Public Class AttachmentCollection
    Inherits CollectionBase
    Implements IRecordCollection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub AddItem(ByVal object_new As Attachment2)
        List.Add(object_new)
    End Sub

    Public Function TotalSize() As Long
        Dim AttachmentItem As Attachment2
        Dim TotalLength As Long = 0

        For Each AttachmentItem In Me
            ' A cleared or row-loaded item still adds 1 here for its marker byte.
            TotalLength += AttachmentItem.Data.Length
        Next

        Return TotalLength
    End Function


    ' Using a PrimaryKey (ID) as our index
    Default Public Property Item(ByVal AttachmentID As Integer) As Attachment2
        Get
            ' This is a linear search; when no key matches, the getter ends without Return and
            ' yields Nothing.
            For Each obj As Attachment2 In List
                If obj.PrimaryKey = AttachmentID Then
                    Return obj
                End If
            Next
        End Get
        Set(ByVal value As Attachment2)
            For Each obj As Attachment2 In List
                If obj.PrimaryKey = AttachmentID Then
                    ' Copies into every item with this key, and adds nothing when no key matches.
                    obj.CopyFrom(value)
                End If
            Next
        End Set
    End Property

    Public Sub Add(ByVal object_new As Attachment2)
        AddItem(object_new)
    End Sub

    Public Function GetTotalFileLength() As Long
        Return TotalSize()
    End Function

#Region "IRecordCollection implementation"

    Private Sub IRecordCollection_Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        ' CType throws InvalidCastException when the object is not an Attachment2.
        AddItem(CType(NewObject, Attachment2))
    End Sub

#End Region

End Class

''' <summary>
''' A node of the recipient tree: it carries the department or employee it shows (the root carries
''' an empty string) and shows that object's text.
''' </summary>
Public Class DirectoryNode
    Inherits System.Windows.Forms.TreeNode

    Private m_Item As Object

    Public Sub New(ByVal Item As Object)
        MyBase.New(Item.ToString())
        m_Item = Item
    End Sub

    Public ReadOnly Property Item() As Object
        Get
            Return m_Item
        End Get
    End Property

End Class

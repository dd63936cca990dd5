''' <summary>
''' A task assigned to an employee.
''' </summary>
<Serializable()> Public Class ToDoItem

    Public AssignedToID As Integer
    Public DueDate As String = String.Empty
    Public Subject As String = String.Empty
    Public Body As String = String.Empty

End Class

''' <summary>
''' A job position.
''' </summary>
<Serializable()> Public Class Position

    Public Description As String = String.Empty

End Class

''' <summary>
''' A job position, as StaffHelpers.GetValidationErrors checks it.
''' </summary>
<Serializable()> Public Class Position

    Public Description As String = String.Empty

End Class

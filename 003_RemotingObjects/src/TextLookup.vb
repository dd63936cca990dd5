' The string table: it hands back its text unchanged and decodes nothing,
' so a hidden string is "" at run time.
Module TextLookup
    Public Function d52e02d81cdf024a(ByVal Text As String, ByVal Key As Integer) As String
        Return Text
    End Function
End Module

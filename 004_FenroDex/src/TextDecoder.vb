''' <summary>
''' Hidden strings: the text is handed back as it is; nothing is decoded.
''' </summary>
Public Module TextDecoder

    Public Function DecodeText(ByVal Text As String, ByVal Key As Integer) As String
        Return Text
    End Function

End Module

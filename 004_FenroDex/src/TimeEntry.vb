''' <summary>
''' One time-sheet punch: when, and whether it was in (True) or out.
''' </summary>
Public Class TimeEntry

    Public dtTime As Date
    Public blnIN As Boolean

    Public Sub New(ByVal Time As Date, ByVal IsIn As Boolean)
        dtTime = Time
        blnIN = IsIn
    End Sub

End Class

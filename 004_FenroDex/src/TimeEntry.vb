''' <summary>
''' One time-sheet punch: when, and whether it was in (True) or out.
''' </summary>
Public Class TimeEntry

    Public yp As Date
    Public blnIN As Boolean

    Public Sub New(ByVal Time As Date, ByVal IsIn As Boolean)
        yp = Time
        blnIN = IsIn
    End Sub

End Class

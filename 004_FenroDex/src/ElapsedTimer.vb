Public Class ElapsedTimer
    Private _startTime As DateTime
    Public Sub Start()
        _startTime = Now
    End Sub
    Public Function GetElapsed() As TimeSpan
        Dim t As TimeSpan
        t = Now.Subtract(_startTime)
        Return t
    End Function

End Class

''' <summary>
''' Measures local clock time since the last Start; before any Start, GetElapsed counts from
''' DateTime's minimum value.
''' </summary>
Public Class ElapsedTimer
    Private _startTime As DateTime
    Public Sub Start()
        _startTime = Now
    End Sub
    Public Function GetElapsed() As TimeSpan
        Return Now.Subtract(_startTime)
    End Function

End Class

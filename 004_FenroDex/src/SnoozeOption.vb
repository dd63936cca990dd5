''' <summary>
''' One choice of the reminder's snooze list: its caption and how long to wait.
''' </summary>
Public Class SnoozeOption

    Private _caption As String
    Private _interval As TimeSpan

    Public Sub New(ByVal Caption As String, ByVal Interval As TimeSpan)
        _caption = Caption
        _interval = Interval
    End Sub

    Public ReadOnly Property Interval() As TimeSpan
        Get
            Return _interval
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _caption
    End Function

End Class

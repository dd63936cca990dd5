Imports RemotingObjects

''' <summary>
''' One row of the message list: received date, subject and sender. Setting Message refills the row.
''' </summary>
Public Class MessageListItem
    Inherits ListViewItem

    Private _Message As Message2

    Public Sub New(ByVal Message As Message2)
        MyBase.New()
        _Message = Message
        FillSubItems()
    End Sub

    Private Sub FillSubItems()
        SubItems.Clear()
        With _Message
            Me.Text = .Timestamp
            SubItems.Add(.Subject)
            SubItems.Add(.SenderName)
        End With
    End Sub

    Public Property Message() As Message2
        Get
            Return _Message
        End Get
        Set(ByVal Value As Message2)
            _Message = Value
            FillSubItems()
        End Set
    End Property

End Class

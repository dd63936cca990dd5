Imports RemotingObjects

''' <summary>
''' One row of the phone message list: caller, company, phone, date sent and who took the call.
''' </summary>
Public Class DetailListItem
    Inherits ListViewItem

    Private _PhoneMessage As PhoneMessage2

    Public Sub New(ByVal PhoneMessage As PhoneMessage2)
        MyBase.New()
        _PhoneMessage = PhoneMessage
        FillSubItems()
    End Sub

    Private Sub FillSubItems()
        SubItems.Clear()
        With _PhoneMessage
            Me.Text = .CallerName
            SubItems.Add(.Company)
            SubItems.Add(.Phone)
            SubItems.Add(.DateSent)
            SubItems.Add(.FromEmployeeName)
        End With
    End Sub

    Public Property PhoneMessage() As PhoneMessage2
        Get
            Return _PhoneMessage
        End Get
        Set(ByVal Value As PhoneMessage2)
            _PhoneMessage = Value
            FillSubItems()
        End Set
    End Property

End Class

Imports RemotingObjects

Public Class AlertListItem
    Inherits ListViewItem
    Dim _Alert As Alert

    Public Sub New(ByVal Alert As Alert)
        _Alert = Alert
        SetAlertData()
    End Sub
    Private Sub SetAlertData()
        Me.SubItems.Clear()
        Me.Text = _Alert.__n1e4f66c18d479693ccabe416.FullName
        Me.SubItems.Add(_Alert.__nc6cf93c7f95f0dbca5575135.Description)
        Me.SubItems.Add(_Alert.AlertText)
    End Sub
    Public Property Alert() As Alert
        Get
            Return _Alert
        End Get
        Set(ByVal Value As Alert)
            _Alert = Value
            SetAlertData()
        End Set
    End Property
End Class

' A list view row for one alert, showing the employee's full name followed by the status
' description and the alert text. Setting Alert rebuilds every column from the new value.
Imports RemotingObjects

Public Class AlertListItem
    Inherits ListViewItem
    Dim _Alert As Alert

    Public Sub New(ByVal Alert As Alert)
        _Alert = Alert
        SetAlertData()
    End Sub
    Private Sub SetAlertData()
        ' Clearing first keeps a repeated call, such as from the Alert setter, from appending a
        ' second set of columns.
        Me.SubItems.Clear()
        Me.Text = _Alert.Employee.FullName
        Me.SubItems.Add(_Alert.EmployeeStatus.Description)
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

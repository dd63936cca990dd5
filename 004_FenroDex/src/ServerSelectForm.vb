' Shows a dialog that finds servers through a listener's discovery request, lists each server that
' answers, and hands the user's choice back through SelectedServer. Replies come in on the
' listener's ServerInfoReceived event and are posted to the form's thread before they are added to
' the list. Select or Cancel stops discovery and closes the form; Cancel leaves SelectedServer as
' Nothing.
Option Strict Off
Option Explicit On
Public Class ServerSelectForm

	''' <summary>
	''' Both constructor arguments are read from the same Messenger_Port app setting.
	''' </summary>
	Private WithEvents _Listener As New ConnectionHandle(CInt(System.Configuration.ConfigurationSettings.AppSettings("Messenger_Port")), CInt(System.Configuration.ConfigurationSettings.AppSettings("Messenger_Port")))

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
	End Sub

	Private Sub ServerSelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		RefreshServers()
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	Private Sub RefreshServers()
		_Listener.RetrieveServerInfo("Messenger_Broadcast_IP")
	End Sub
	Private _ServerInfo As ServerInfo
	Public ReadOnly Property SelectedServer() As ServerInfo
		Get
			Return _ServerInfo
		End Get
	End Property
	Private Sub OnServerInfoReceived(ByVal ServerInfo As ServerInfo) Handles _Listener.ServerInfoReceived
		' BeginInvoke queues AddServer on the form's thread without waiting, so ServerList is only
		' touched from the thread that owns it.
		Me.BeginInvoke(New ServerAddedHandler(AddressOf AddServer), New Object() {ServerInfo})
	End Sub
	Private Sub AddServer(ByVal ServerInfo As ServerInfo)
		ServerList.Items.Add(ServerInfo)
		' The first server to arrive becomes selected, which raises SelectedIndexChanged and fills
		' the detail boxes.
		If ServerList.SelectedItems.Count = 0 Then ServerList.SelectedIndex = 0
	End Sub
	Private Delegate Sub ServerAddedHandler(ByVal ServerInfo As ServerInfo)
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
		_ServerInfo = Nothing
		_Listener.StopRetrieveServerInfo()
		Close()
	End Sub
	Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectButton.Click
		' With no selection, _ServerInfo is left unchanged.
		If ServerList.SelectedItem IsNot Nothing Then _ServerInfo = CType(ServerList.SelectedItem, ServerInfo)
		_Listener.StopRetrieveServerInfo()
		Close()
	End Sub
	Private Sub lstServers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServerList.SelectedIndexChanged
		If ServerList.SelectedItem Is Nothing Then
			DescriptionBox.Text = ""
			ServerPortBox.Text = ""
		Else
			With CType(ServerList.SelectedItem, ServerInfo)
				DescriptionBox.Text = .ServerDescription
				ServerPortBox.Text = .Port.ToString
			End With
		End If
	End Sub
	Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
		' Clearing first means the next reply lands in an empty list and is auto-selected again.
		ServerList.Items.Clear()
		ServerPortBox.Text = ""
		DescriptionBox.Text = ""
		RefreshServers()
	End Sub
End Class

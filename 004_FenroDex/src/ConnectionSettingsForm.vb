' Collects connection settings in a dialog. On load it copies AppSettings into the controls, and
' the user can edit them or pick a server from ServerSelectForm. On OK the text boxes are
' validated and the form hides itself. The caller then reads Cancelled and the entered values
' through the read-only properties, and only AutoConnect is written back to AppSettings here. The
' server checkbox disables the client-side fields and mirrors its state into m_isServer.
Imports System.ComponentModel

Public Class ConnectionSettingsForm
    Inherits TitleBarForm
    Private m_canceled As Boolean = False
    Private m_isServer As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return Me.m_canceled
        End Get
    End Property

    Public ReadOnly Property IsServerChecked() As Boolean
        Get
            Return Me.m_isServer
        End Get
    End Property

    Public ReadOnly Property ServerName() As String
        Get
            Return Me.ServerNameBox.Text.Trim
        End Get
    End Property


    ''' <summary>
    ''' Val reads the leading number, so "8080x" gives 8080 and text with no leading digits gives 0;
    ''' CInt then rounds any fraction.
    ''' </summary>
    Public ReadOnly Property ServerPort() As Integer
        Get
            Return CInt(Val(Me.ServerPortBox.Text))
        End Get
    End Property

    Public ReadOnly Property ClientPort() As Integer
        Get
            Return CInt(Val(Me.ClientPortBox.Text))
        End Get
    End Property

    Public ReadOnly Property RouterIp() As String
        Get
            Return Me.RouterIpBox.Text.Trim
        End Get
    End Property

	Private Sub ServerCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsServerCheck.CheckedChanged
		Me.ServerNameBox.Enabled = Not Me.IsServerCheck.Checked
		Me.ClientPortBox.Enabled = Not Me.IsServerCheck.Checked
		If Me.IsServerCheck.Checked Then
			Me.ServerNameBox.Text = TextDecoder.DecodeText("", 352342793)
			Me.LocateServersButton.Enabled = False
		Else
			Me.LocateServersButton.Enabled = True
		End If
		Me.m_isServer = Me.IsServerCheck.Checked
	End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click, CancelBtn.Click
        If sender Is Me.CancelBtn Then
            Me.m_canceled = True
        Else
            ' A failed validation returns before Hide, leaving the dialog open with m_canceled
            ' unchanged.
            If Not Me.tstValidations() Then Return
            Me.m_canceled = False
            AppSettings.AutoConnect = Me.AutoConnectCheck.Checked
        End If
        ' Hiding instead of closing keeps the instance alive, so the caller can still read the
        ' properties.
        Me.Hide()
    End Sub

    Private Sub frmAddServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the checkbox can raise CheckedChanged, which may rewrite ServerNameBox; the
        ' saved server name is assigned on the next line, so it takes precedence.
        Me.IsServerCheck.Checked = AppSettings.IsServer
        Me.ServerNameBox.Text = AppSettings.ServerName
        Me.RouterIpBox.Text = AppSettings.RouterIp
        Me.ServerPortBox.Minimum = 1
        Me.ClientPortBox.Minimum = 0
        Me.ServerPortBox.Text = AppSettings.ServerPort.ToString
        Me.ClientPortBox.Text = AppSettings.ClientPort.ToString
        Me.AutoConnectCheck.Checked = AppSettings.AutoConnect
        ' Unchecking here also raises CheckedChanged, which re-enables the client fields and sets
        ' m_isServer to False.
        If Not StaffHelpers.IsWindowsXp() Then
            Me.IsServerCheck.Visible = False
            Me.IsServerCheck.Checked = False
        End If
    End Sub

    Private Function tstValidations() As Boolean
        Dim errmsg As String
        ' The loop body runs once, and each failing check overwrites errmsg, so only the last
        ' failure is shown: an empty name plus a non-numeric server port reports the port message.
        Do
            errmsg = String.Empty
            If Me.ServerNameBox.Text.Trim.Length = 0 Then
                errmsg = "Server Name or IP Address may not be empty!"
            End If
            If Not IsNumeric(Me.ServerPortBox.Text) Then
                errmsg = "Server port must be numeric!"
            End If
            If Not IsNumeric(Me.ClientPortBox.Text) Then
                errmsg = "Client port must be numeric!"
            End If
        Loop Until True
        If errmsg.Length > 0 Then
            MsgBox(errmsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Validations")
        End If
        Return errmsg.Length = 0
    End Function

    Private Sub btnLocateServers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LocateServersButton.Click
        Dim f As New ServerSelectForm
        With f
            .ShowDialog(Me)
            ' SelectedServer is Nothing when no server was chosen, and then the boxes keep their
            ' current values.
            If Not .SelectedServer Is Nothing Then
                Me.ServerNameBox.Text = .SelectedServer.ServerName
                Me.ServerPortBox.Text = .SelectedServer.Port.ToString
            End If
            .Close()
            .Dispose()
        End With
    End Sub

End Class

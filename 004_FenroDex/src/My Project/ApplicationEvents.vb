Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Serialization.Formatters
Imports RemotingObjects

Namespace My
    Partial Friend Class MyApplication

        ' The start: settings, connection, channels, server or client, the callback object, log on.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                AppSettings.LoadSettings()
            Catch ex As ArgumentException
                Console.WriteLine(ex.Message)
            End Try
            AppSettings.ConnectionString = System.Configuration.ConfigurationManager.AppSettings("ConnectionString")
            If e.CommandLine.Contains("/server") Then AppSettings.IsServer = True

            If Not AppSettings.IsServer Then
                Dim Settings As New ConnectionSettingsForm
                Settings.ShowDialog()
                If Settings.Cancelled Then
                    e.Cancel = True
                    Return
                End If
                AppSettings.IsServer = Settings.IsServerChecked
                AppSettings.ServerName = Settings.ServerName
                AppSettings.ServerPort = Settings.ServerPort
                AppSettings.ClientPort = Settings.ClientPort
                AppSettings.RouterIp = Settings.RouterIp
            End If

            RegisterChannel(If(AppSettings.IsServer, AppSettings.ServerPort, AppSettings.ClientPort))
            If AppSettings.IsServer Then
                RemotingBootstrap.RegisterServer()
            Else
                RemotingBootstrap.RegisterClient()
                If Not RemotingBootstrap.IsServerActive(AppSettings.ServerName, AppSettings.ServerPort) Then
                    e.Cancel = True
                    Return
                End If
            End If

            If Not LogOn(New ClientCallback) Then e.Cancel = True
        End Sub

        ' Callbacks and uploaders cross as MarshalByRefObjects, so both ends need full type filtering.
        Friend Shared Sub RegisterChannel(ByVal Port As Integer)
            Dim Properties As New Hashtable
            Properties("port") = Port
            Properties("name") = "tcp" & Port
            Dim Provider As New BinaryServerFormatterSinkProvider
            Provider.TypeFilterLevel = TypeFilterLevel.Full
            ChannelServices.RegisterChannel(New TcpChannel(Properties, New BinaryClientFormatterSinkProvider, Provider), False)
        End Sub

        Friend Shared Function LogOn(ByVal Callback As ClientCallback) As Boolean
            Dim Employee As Employee2
            Dim UserName As String = AppSettings.UserName
            If AppState.EmployeeService.IsAutoLogonEnabled() Then
                Dim Countdown As New CountdownForm
                Countdown.ShowDialog()
                If Not Countdown.Cancelled Then Employee = TryLogOn(UserName, "", Callback)
            End If
            Do While Employee Is Nothing
                Dim Login As New LoginForm
                Login.ShowDialog()
                If Not Login.IsConfirmed Then Return False
                UserName = Login.UserName
                Employee = TryLogOn(UserName, Login.Password, Callback)
            Loop
            AppState.CurrentEmployee = Employee
            CallContext.SetData("SessionObject", New SessionContext(Employee.EmployeeID, UserName, Callback))
            My.Forms.MainForm.Client = Callback
            Return True
        End Function

        Private Shared Function TryLogOn(ByVal UserName As String, ByVal Password As String, ByVal Callback As ClientCallback) As Employee2
            Try
                TryLogOn = AppState.EmployeeService.Logon(UserName, Password, Callback)
                If TryLogOn Is Nothing Then MsgBox("The user name or password is not right.", MsgBoxStyle.Exclamation, Application.Info.Title)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.Info.Title)
            End Try
        End Function

        ' A call that fails (a lost server, say) is shown, and the program goes on, as Windows Forms does.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox(e.Exception.Message, MsgBoxStyle.Exclamation, Application.Info.Title)
            e.ExitApplication = False
        End Sub
    End Class
End Namespace

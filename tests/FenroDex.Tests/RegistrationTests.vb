Imports System.Threading
Imports FenroDex.Activate

Public Class RegistrationTests
    ' No key gets through: the validator the registration form checks keys with cannot be made here,
    ' so the form never opens, whatever key would be entered.
    <Fact>
    Public Sub RegistrationRefusesBeforeAnyKeyIsChecked()
        Assert.ThrowsAny(Of InvalidCastException)(Function() New RegistrationForm())
    End Sub

    ' A request for a key goes to the address the settings give (this machine) and gets the refusal.
    ' It runs in its own AppDomain: under Mono the web service client swaps the configuration for the
    ' web one, which would hide the settings from the tests that follow.
    <Fact>
    Public Sub KeyRequestGetsTheStandInsRefusal()
        Dim Server As New Thread(Sub() ActivationStub.ActivationStub.Serve("http://127.0.0.1:8085/Activate/")) With {.IsBackground = True}
        Server.Start()
        Thread.Sleep(500)
        Dim Domain As AppDomain = AppDomain.CreateDomain("Activation", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Dim Request As KeyRequest = Domain.CreateInstanceAndUnwrap(GetType(KeyRequest).Assembly.FullName, GetType(KeyRequest).FullName)
            Assert.Equal({"http://127.0.0.1:8085/Activate/Activate.asmx", ActivationStub.ActivationStub.Refusal}, Request.Send())
        Finally
            AppDomain.Unload(Domain)
        End Try
    End Sub
End Class

Public Class KeyRequest
    Inherits MarshalByRefObject

    Public Function Send() As String()
        Dim Service As New ActivationService
        Return {Service.Url, Service.ActivateApp("someone@example.org", "PRODUCT_ID", "0000")}
    End Function
End Class

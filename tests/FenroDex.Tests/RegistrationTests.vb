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
    <Fact>
    Public Sub KeyRequestGetsTheStandInsRefusal()
        Dim Server As New Thread(Sub() ActivationStub.ActivationStub.Serve("http://127.0.0.1:8085/Activate/")) With {.IsBackground = True}
        Server.Start()
        Thread.Sleep(500)
        Dim Service As New ActivationService
        Assert.StartsWith("http://127.0.0.1:", Service.Url)
        Assert.Equal(ActivationStub.ActivationStub.Refusal, Service.ActivateApp("someone@example.org", "PRODUCT_ID", "0000"))
    End Sub
End Class

' A SOAP client for a remote activation web service. It sends an email, a product name and a
' machine ID to the ActivateApp operation and returns the service's string reply. The endpoint
' starts at a fixed address, which the ActivationUrl app setting replaces when present; that
' setting is read once into a shared field. Calls can be made synchronously, or as a Begin/End
' pair in which End must receive the IAsyncResult that Begin returned.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Activate

    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ActivateSoap", [Namespace]:="http://tempuri.org/zalvalia/Activate")> _
    Public Class ActivationService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ' Read before the base class is made: under Mono it swaps the configuration for the web one.
        Private Shared ReadOnly ActivationUrl As String = System.Configuration.ConfigurationManager.AppSettings("ActivationUrl")

        Public Sub New()
            MyBase.New()
            Me.Url = "http://www.zalvalia.com/Activate/Activate.asmx"
            ' When the ActivationUrl key is missing, the fixed address set on the line above stays
            ' in use.
            If Not ActivationUrl Is Nothing Then Me.Url = ActivationUrl
        End Sub

        ''' <summary>
        ''' Document/literal with wrapped parameters: the request is one element named ActivateApp
        ''' in the given namespace, holding the three arguments as child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/zalvalia/Activate/ActivateApp", RequestNamespace:="http://tempuri.org/zalvalia/Activate", ResponseNamespace:="http://tempuri.org/zalvalia/Activate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ActivateApp(ByVal [Email] As String, ByVal ProductName As String, ByVal MachineID As String) As String
            ' The argument array must follow the parameter order of the method signature, since
            ' serialization maps it by position. Element 0 of the reply is the operation's return
            ' value.
            Dim results() As Object = Me.Invoke("ActivateApp", New Object() {[Email], ProductName, MachineID})
            Return CType(results(0), String)
        End Function

        Public Function BeginActivateApp(ByVal [Email] As String, ByVal ProductName As String, ByVal MachineID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ActivateApp", New Object() {[Email], ProductName, MachineID}, callback, asyncState)
        End Function

        Public Function EndActivateApp(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function
    End Class
End Namespace

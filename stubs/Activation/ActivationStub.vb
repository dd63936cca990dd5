' Stand-in for the product's activation web service (a licence server, which is not rebuilt):
' a SOAP endpoint on this machine that answers every request with a refusal and never issues a key.
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

Public Module ActivationStub

    Public Const Refusal As String = "Refused: this service issues no registration keys."

    ' Answers requests at Prefix (e.g. http://127.0.0.1:8085/Activate/) until the process ends.
    Public Sub Serve(ByVal Prefix As String)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add(Prefix)
        Listener.Start()
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim Request As XDocument = XDocument.Load(Context.Request.InputStream)
            Dim Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
            Dim Method As XElement = Request.Root.Element(Soap + "Body").Elements().First()
            Dim Ns As XNamespace = Method.Name.Namespace
            Dim Answer As New XDocument(New XElement(Soap + "Envelope", New XElement(Soap + "Body",
                New XElement(Ns + (Method.Name.LocalName & "Response"), New XElement(Ns + (Method.Name.LocalName & "Result"), Refusal)))))
            Context.Response.ContentType = "text/xml; charset=utf-8"
            Using Writer As New StreamWriter(Context.Response.OutputStream)
                Answer.Save(Writer)
            End Using
        Loop
    End Sub

    Sub Main(ByVal Args() As String)
        Serve(If(Args.Length > 0, Args(0), "http://127.0.0.1:8085/Activate/"))
    End Sub

End Module

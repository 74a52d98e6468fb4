' Stand-in for the registration SOAP service that part 001's registration proxy calls. The
' real service is a licence server that can't be had here, so this one refuses every request:
' it answers each operation with a SOAP 1.1 fault whose text names the operation and each
' value that the request carried. No serial, auth code or passcode is ever accepted.
'   mono RegistrationService.exe http://localhost:8731/registration.asmx
Public Module RegistrationService

    Public Const ServiceNamespace As String = "http://www.registration-service.example/registration/registration.asmx"
    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Sub Main(ByVal args() As String)
        Listen(args(0))
        Console.WriteLine("Registration stand-in listening on " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts answering the requests sent to the host and port of serviceUrl, on background
    ''' threads, until the returned listener is stopped.
    ''' </summary>
    Public Function Listen(ByVal serviceUrl As String) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add(New Uri(serviceUrl).GetLeftPart(UriPartial.Authority) & "/")
        listener.Start()
        listener.BeginGetContext(AddressOf Answer, listener)
        Return listener
    End Function

    Private Sub Answer(ByVal pending As IAsyncResult)
        Dim listener As HttpListener = CType(pending.AsyncState, HttpListener)
        Dim context As HttpListenerContext
        Try
            context = listener.EndGetContext(pending)
        Catch ex As Exception
            Return ' the listener was stopped
        End Try
        listener.BeginGetContext(AddressOf Answer, listener)

        Dim reason As String
        Try
            reason = Refusal(context.Request.InputStream)
        Catch ex As XmlException
            reason = "Not a SOAP request: " & ex.Message
        End Try
        context.Response.StatusCode = HttpStatusCode.InternalServerError
        context.Response.ContentType = "text/xml; charset=utf-8"
        Using writer As XmlWriter = XmlWriter.Create(context.Response.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            writer.WriteStartElement("soap", "Envelope", SoapNamespace)
            writer.WriteStartElement("soap", "Body", SoapNamespace)
            writer.WriteStartElement("soap", "Fault", SoapNamespace)
            writer.WriteElementString("faultcode", "soap:Client")
            writer.WriteElementString("faultstring", reason)
            writer.WriteElementString("detail", "") ' a fault of the Body, not of a header
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' The refusal of one SOAP request: the operation, the element in the Body, and each value
    ''' that it carries, as Name=value.
    ''' </summary>
    Private Function Refusal(ByVal request As IO.Stream) As String
        Dim document As New XmlDocument()
        document.Load(request)
        Dim names As New XmlNamespaceManager(document.NameTable)
        names.AddNamespace("soap", SoapNamespace)
        Dim operation As XmlNode = document.SelectSingleNode("/soap:Envelope/soap:Body/*", names)
        If operation Is Nothing OrElse operation.NamespaceURI <> ServiceNamespace Then
            Return "No operation of the registration service in the request"
        End If

        Dim values As New List(Of String)
        For Each value As XmlNode In operation.ChildNodes
            If value.NodeType = XmlNodeType.Element Then values.Add(value.LocalName & "=" & value.InnerText)
        Next
        Return "Registration refused: " & operation.LocalName & "(" & String.Join(", ", values) & ")"
    End Function

End Module

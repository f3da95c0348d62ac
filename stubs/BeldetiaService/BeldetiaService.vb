' Stand-in for the Beldetia staffing web service, a server these machines can't reach. It answers
' the SOAP 1.1 calls of PrinoNix's BeldetiaConnect on http://localhost:<port>/BeldetiaConnect.asmx
' (port from the first argument, 8080 by default), each answer computed from the request.
Imports System.Net
Imports System.Xml.Linq

''' <summary>
''' Each request body is loaded as a SOAP envelope and passed to Answer along with its SOAPAction
''' header. Any exception from loading or answering, such as an unknown operation or a missing
''' TokenHeader, is sent back as a SOAP Fault with status 500. Text operations echo their arguments
''' as an XML string, and Boolean operations give true only when every argument is non-empty.
''' </summary>
Module BeldetiaService
    Private ReadOnly Service As XNamespace = "http://beldetia.se/webservices/"
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly TokenOperations() As String = {"ConfirmAlterations", "ConfirmLogin", "ConfirmLogout", "GetLeaveApplications", "GetAlterationsWithGUID", "GetAlterations", "GetAttendance", "GetSequentialAttendance", "PutXmlFile", "PutGKFile"}
    Private ReadOnly TextOperations() As String = {"GetAlterations", "GetAlterationsWithGUID", "GetAttendance", "GetSequentialAttendance", "GetLeaveApplications"}
    Private ReadOnly BooleanOperations() As String = {"ConfirmAlterations", "ConfirmLogin", "ConfirmLogout", "PutXmlFile", "PutGKFile", "MoveAndRemoveOldFiles", "SynchronizeWorksoft"}
    Private ReadOnly EmptyOperations() As String = {"SendMail", "UpdatePublishDate"}

    Sub Main(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & If(args.Length > 0, args(0), "8080") & "/BeldetiaConnect.asmx/")
        listener.Start()
        Console.WriteLine("Listening on " & listener.Prefixes.First())
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim status As Integer = 200
            Dim body As XElement
            Try
                body = Answer(context.Request.Headers("SOAPAction"), XDocument.Load(context.Request.InputStream).Root)
            Catch ex As Exception
                status = 500
                body = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message))
            End Try
            Dim reply As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", body)))
            Try
                context.Response.StatusCode = status
                context.Response.ContentType = "text/xml; charset=utf-8"
                reply.Save(context.Response.OutputStream)
                context.Response.Close()
            Catch ex As Exception
                ' The caller went away, as a cancelled call does: there is no one to answer.
            End Try
        Loop
    End Sub

    ' The response element of the operation named by the SOAPAction, or an exception for a fault.
    Private Function Answer(action As String, envelope As XElement) As XElement
        Dim operation As String = Replace(If(action, ""), """", "").Replace(Service.NamespaceName, "")
        Dim arguments As List(Of XElement) = envelope.Element(Soap + "Body").Element(Service + operation)?.Elements().ToList()
        If arguments Is Nothing Then Throw New ArgumentException("Unknown operation '" & operation & "'")
        If TokenOperations.Contains(operation) AndAlso envelope.Element(Soap + "Header")?.Element(Service + "TokenHeader") Is Nothing Then
            Throw New ArgumentException(operation & " needs a TokenHeader")
        End If
        Dim response As New XElement(Service + (operation & "Response"))
        Dim result As Object
        If operation = "HelloWorld" Then
            result = "Hello World"
        ElseIf operation = "HelloWhat" Then
            result = "Hello " & arguments(0).Value
        ElseIf TextOperations.Contains(operation) Then
            result = New XElement(operation, arguments.Select(Function(a) New XElement(a.Name.LocalName, a.Value))).ToString(SaveOptions.DisableFormatting)
        ElseIf BooleanOperations.Contains(operation) Then
            result = arguments.All(Function(a) a.Value.Length > 0)
        ElseIf EmptyOperations.Contains(operation) Then
            Console.WriteLine(operation & ": " & String.Join(", ", arguments.Select(Function(a) a.Name.LocalName & "=" & a.Value)))
            Return response
        Else
            Throw New ArgumentException("Unknown operation '" & operation & "'")
        End If
        response.Add(New XElement(Service + (operation & "Result"), result))
        Return response
    End Function
End Module

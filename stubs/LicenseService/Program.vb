' Stand-in for the vendor's licence and update web service: answers the SOAP calls of the
' program's RemoteReference.Services and localhost.Services proxies, in the namespace each asks in.
' It issues no licence: ImportRequest and GetLicense always answer with an error.
'   LicenseService.exe [--prefix http://localhost:1924/] [--parent PID] [product=latestVersion ...]
' With --parent it ends when that process ends.
' IsNewOldVersion(product, currentVersion) is true when currentVersion is older than the latest
' version given for that product.
Imports System.IO
Imports System.Net
Imports System.Xml.Linq

Module Program

    Private ReadOnly Latest As New Dictionary(Of String, Version)(StringComparer.OrdinalIgnoreCase)

    Sub Main(ByVal args As String())
        Dim prefix As String = "http://localhost:1924/"
        For i As Integer = 0 To args.Length - 1
            If args(i) = "--prefix" Then
                i += 1
                prefix = args(i)
            ElseIf args(i) = "--parent" Then
                i += 1
                Dim parent As Integer = CInt(args(i))
                Dim watch As New Threading.Thread(Sub()
                                                      Do
                                                          Threading.Thread.Sleep(1000)
                                                      Loop While Process.GetProcesses().Any(Function(p) p.Id = parent)
                                                      Environment.Exit(0)
                                                  End Sub) With {.IsBackground = True}
                watch.Start()
            ElseIf args(i).Contains("=") Then
                Latest(args(i).Substring(0, args(i).LastIndexOf("="))) = New Version(args(i).Substring(args(i).LastIndexOf("=") + 1))
            End If
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        ' An instance that is ending may still hold the address for a moment.
        For tries As Integer = 1 To 20
            Try
                listener.Start()
                Exit For
            Catch ex As HttpListenerException When tries < 20
                Threading.Thread.Sleep(500)
                listener = New HttpListener
                listener.Prefixes.Add(prefix)
            End Try
        Next
        Console.WriteLine("Licence service stand-in listening at " & prefix)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Dim request As XElement
        Using reader As New StreamReader(context.Request.InputStream)
            request = XDocument.Parse(reader.ReadToEnd).Root.Element(soap + "Body").Elements.First
        End Using
        Dim ns As XNamespace = request.Name.Namespace
        Dim arg = Function(name As String) CStr(request.Element(ns + name))
        Dim result As String
        Select Case request.Name.LocalName
            Case "GetPing"
                result = "ok"
            Case "ImportRequest", "GetLicense"
                result = "error: this licence service is a stand-in and issues no licence."
            Case "IsNewOldVersion"
                Dim known As Version = Nothing
                Dim current As Version = Nothing
                result = If(Latest.TryGetValue(arg("product"), known) AndAlso Version.TryParse(arg("currentVersion"), current) AndAlso current < known, "true", "false")
            Case Else
                Reply(context, 500, New XElement(soap + "Fault", New XElement("faultcode", "soap:Client"), New XElement("faultstring", "Not served: " & request.Name.LocalName)))
                Return
        End Select
        Console.WriteLine(request.Name.LocalName & " -> " & result)
        Reply(context, 200, New XElement(ns + (request.Name.LocalName & "Response"), New XElement(ns + (request.Name.LocalName & "Result"), result)))
    End Sub

    Private Sub Reply(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal content As XElement)
        Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(New XDeclaration("1.0", "utf-8", Nothing).ToString &
            New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap), New XElement(soap + "Body", content)).ToString(SaveOptions.DisableFormatting))
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

End Module

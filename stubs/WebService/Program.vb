' Stand-in for the vendor's pmsWebService (pmswebservice.asmx), which can't be had here: a small
' SOAP 1.1 server on loopback that answers the three operations the program's proxy
' (src/com/telsavia, class pmsWebService) calls - mpSendSMSAll, mpSendMailAdmin1All and
' dmUploadXMLFileToWeb - and keeps what it receives in the folder named on its command line.
' A plain GET, for any host, gets a short page: started with http_proxy pointing here, the
' program's internet check (src/pmsMDLBackGroundWorker.vb) finds its addresses answered.
' Usage: mono pmsWebServiceStub.exe <folder>   (listens on port 18380 for any host; the URL of
' src/app.config is http://127.0.0.1:18380/)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>
''' Serves one request at a time on port 18380, so a slow request holds up every later one. A GET
''' gets a fixed page. Any other method is read as a SOAP envelope, and the first element of its
''' body names the operation. Each of the three known operations only writes what it received to
''' files in the folder, sends nothing on, and answers with a fixed result string. Any other
''' operation gets 400, and an exception gets 500.
''' </summary>
Module Program

    Const Prefix As String = "http://+:18380/"
    Const ServiceNamespace As String = "http://tempuri.org/"
    Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Dim folder As String

    Function Main(ByVal args() As String) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: pmsWebServiceStub <folder>")
            Return 2
        End If
        folder = Path.GetFullPath(args(0))
        Directory.CreateDirectory(folder)

        Dim listener As New HttpListener()
        listener.Prefixes.Add(Prefix)
        listener.Start()
        Console.WriteLine("pmsWebService stand-in listening on " & Prefix & ", keeping to " & folder)

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Function

    Sub Answer(ByVal context As HttpListenerContext)
        If context.Request.HttpMethod = "GET" Then
            Dim page() As Byte = Encoding.UTF8.GetBytes("<html><body>pmsWebService stand-in</body></html>")
            context.Response.ContentType = "text/html; charset=utf-8"
            context.Response.OutputStream.Write(page, 0, page.Length)
            Return
        End If
        Dim request As New XmlDocument()
        request.Load(context.Request.InputStream)

        Dim ns As New XmlNamespaceManager(request.NameTable)
        ns.AddNamespace("soap", SoapNamespace)
        Dim operation As XmlElement = CType(request.SelectSingleNode("/soap:Envelope/soap:Body/*", ns), XmlElement)

        Dim stamp As String = Format(Now, "yyyyMMddHHmmssfff")
        Dim result As String
        Select Case operation.LocalName
            Case "mpSendSMSAll"
                File.WriteAllText(Path.Combine(folder, "sms_" & stamp & ".txt"), Parameters(operation))
                result = "SMS SENT"
            Case "mpSendMailAdmin1All"
                File.WriteAllText(Path.Combine(folder, "mail_" & stamp & ".txt"), Parameters(operation))
                result = "MAIL SENT"
            Case "dmUploadXMLFileToWeb"
                Dim bytes() As Byte = Convert.FromBase64String(Value(operation, "fileBytes"))
                Dim fileName As String = Path.GetFileName(Value(operation, "fileName"))
                File.WriteAllBytes(Path.Combine(folder, fileName), bytes)
                File.WriteAllText(Path.Combine(folder, "upload_" & stamp & ".txt"), "fileName: " & fileName & vbNewLine & "licNo: " & Value(operation, "licNo") & vbNewLine & "bytes: " & bytes.Length & vbNewLine)
                result = "UPLOADED " & fileName & " (" & bytes.Length & " bytes)"
            Case Else
                context.Response.StatusCode = 400
                Return
        End Select
        Console.WriteLine(operation.LocalName & ": " & result)

        Dim body As New MemoryStream()
        Using writer As XmlWriter = XmlWriter.Create(body, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            writer.WriteStartDocument()
            writer.WriteStartElement("soap", "Envelope", SoapNamespace)
            writer.WriteStartElement("soap", "Body", SoapNamespace)
            writer.WriteStartElement(operation.LocalName & "Response", ServiceNamespace)
            writer.WriteElementString(operation.LocalName & "Result", ServiceNamespace, result)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using

        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body.ToArray(), 0, CInt(body.Length))
    End Sub

    ' Every parameter of the call as "name: value" lines.
    Function Parameters(ByVal operation As XmlElement) As String
        Dim text As New StringBuilder()
        For Each parameter As XmlNode In operation.ChildNodes
            If parameter.NodeType = XmlNodeType.Element Then text.Append(parameter.LocalName & ": " & parameter.InnerText & vbNewLine)
        Next
        Return text.ToString()
    End Function

    Function Value(ByVal operation As XmlElement, ByVal name As String) As String
        For Each parameter As XmlNode In operation.ChildNodes
            If parameter.LocalName = name Then Return parameter.InnerText
        Next
        Return ""
    End Function

End Module

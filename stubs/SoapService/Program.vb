' Stand-in for the SOAP web service that src/SMS_webservice/Service.vb calls: an HttpListener on
' 127.0.0.1 that reads SOAP 1.1 document/literal requests at /service.asmx, answers them from
' Operations.vb, and serves the files of its files/ folder at /files/<name> (update downloads).
' Start: mono SoapService.exe [port] [dataDir]  (or env SOAP_PORT, SOAP_DATA; defaults 8081, ./data beside the exe).
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module Program
    Public Const Ns As String = "http://sms-gateway.example/webservices/"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Public BaseUrl As String
    ReadOnly FilesDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "files")

    Sub Main(args As String())
        Dim port = If(args.Length > 0, args(0), If(Environment.GetEnvironmentVariable("SOAP_PORT"), "8081"))
        Dim dataDir = If(args.Length > 1, args(1), If(Environment.GetEnvironmentVariable("SOAP_DATA"), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")))
        BaseUrl = "http://127.0.0.1:" & port
        Store.Open(dataDir)
        Dim listener As New HttpListener
        listener.Prefixes.Add(BaseUrl & "/")
        listener.Start()
        Console.WriteLine("SoapService listening on " & BaseUrl & "/service.asmx (data in " & dataDir & ")")
        Do
            Dim ctx = listener.GetContext()
            Try
                Handle(ctx.Request, ctx.Response)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    Sub Handle(req As HttpListenerRequest, res As HttpListenerResponse)
        Dim p = req.Url.AbsolutePath
        If req.HttpMethod = "POST" AndAlso p.Equals("/service.asmx", StringComparison.OrdinalIgnoreCase) Then
            Dim doc As New XmlDocument
            doc.Load(req.InputStream)
            Dim op = CType(doc.GetElementsByTagName("Body", SoapNs)(0).SelectSingleNode("*"), XmlElement)
            Console.WriteLine(op.LocalName)
            Try
                Send(res, 200, "text/xml; charset=utf-8", Answer(op.LocalName, Operations.Invoke(op), Nothing))
            Catch ex As Exception
                Send(res, 500, "text/xml; charset=utf-8", Answer(op.LocalName, Nothing, ex))
            End Try
        ElseIf req.HttpMethod = "GET" AndAlso p.StartsWith("/files/") AndAlso File.Exists(Path.Combine(FilesDir, Path.GetFileName(p))) Then
            Send(res, 200, "application/octet-stream", File.ReadAllBytes(Path.Combine(FilesDir, Path.GetFileName(p))))
        Else
            res.StatusCode = 404
        End If
    End Sub

    Sub Send(res As HttpListenerResponse, status As Integer, type As String, body As Byte())
        res.StatusCode = status
        res.ContentType = type
        res.ContentLength64 = body.Length
        res.OutputStream.Write(body, 0, body.Length)
    End Sub

    ' The SOAP envelope: <opResponse><opResult>value</opResult></opResponse>, a DataSet as its
    ' schema followed by its diffgram, Nothing as no Result element; or a fault for an error.
    Function Answer(name As String, result As Object, err As Exception) As Byte()
        Dim ms As New MemoryStream
        Using w = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("soap", "Body", SoapNs)
            If err IsNot Nothing Then
                w.WriteStartElement("soap", "Fault", SoapNs)
                w.WriteElementString("faultcode", If(TypeOf err Is NotSupportedException, "soap:Client", "soap:Server"))
                w.WriteElementString("faultstring", err.Message)
                w.WriteEndElement()
            Else
                w.WriteStartElement(name & "Response", Ns)
                If result IsNot Nothing Then
                    w.WriteStartElement(name & "Result", Ns)
                    If TypeOf result Is DataSet Then
                        CType(result, DataSet).AcceptChanges()
                        CType(result, DataSet).WriteXmlSchema(w)
                        CType(result, DataSet).WriteXml(w, XmlWriteMode.DiffGram)
                    ElseIf TypeOf result Is Date Then
                        w.WriteString(XmlConvert.ToString(CDate(result), XmlDateTimeSerializationMode.Local))
                    Else
                        w.WriteString(CStr(result))
                    End If
                    w.WriteEndElement()
                End If
                w.WriteEndElement()
            End If
        End Using
        Return ms.ToArray()
    End Function
End Module

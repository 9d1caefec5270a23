' Stand-in for the prescription service (ChufangService): the SOAP 1.1 host.
' Usage: mono ChufangServer.exe <loopback address> <port> [data folder] [pid to outlive]
' Each operation's wire shape (action, element names, namespaces) is read from the client's own
' proxy, GartaTia.oblavik.ChufangService, and its arguments and result go through XmlSerializer,
' so the bodies are what the client writes and reads. The answers come from Service.vb.
Imports System.Net
Imports System.Reflection
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Module Program
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Class Operation
        Public Name As String
        Public RequestSer, ResponseSer As XmlSerializer
    End Class

    ReadOnly ops As New Dictionary(Of String, Operation)

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 OrElse Not IPAddress.IsLoopback(IPAddress.Parse(args(0))) Then
            Console.Error.WriteLine("usage: ChufangServer.exe <loopback address> <port> [data folder] [pid]")
            Return 2
        End If
        Service.DataDir = If(args.Length > 2, args(2), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "ChufangServer", "data"))
        If args.Length > 3 Then WatchParent(CInt(args(3)))
        For Each m As MethodInfo In GetType(ChufangService).GetMethods()
            Dim sd As SoapDocumentMethodAttribute = Attribute.GetCustomAttribute(m, GetType(SoapDocumentMethodAttribute))
            If sd IsNot Nothing Then MapOperation(m, sd)
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://" & args(0) & ":" & args(1) & "/")
        listener.Start()
        Console.WriteLine("listening on http://" & args(0) & ":" & args(1) & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
            End Try
        Loop
    End Function

    ''' <summary>Exits once the process that started the stand-in is gone.</summary>
    Sub WatchParent(ByVal pid As Integer)
        Dim t As New Threading.Thread(Sub()
                                          Do
                                              Threading.Thread.Sleep(1000)
                                              Try
                                                  If Process.GetProcessById(pid).HasExited Then Exit Do
                                              Catch
                                                  Exit Do
                                              End Try
                                          Loop
                                          Environment.Exit(0)
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>The wrapped literal request and response of one proxy method, as the client maps them, for the operations Service serves.</summary>
    Sub MapOperation(ByVal m As MethodInfo, ByVal sd As SoapDocumentMethodAttribute)
        Dim wm As WebMethodAttribute = Attribute.GetCustomAttribute(m, GetType(WebMethodAttribute))
        Dim msg As String = If(wm IsNot Nothing AndAlso wm.MessageName <> "", wm.MessageName, m.Name)
        Dim op As New Operation With {.Name = If(sd.RequestElementName <> "", sd.RequestElementName, msg)}
        If GetType(Service).GetMethod(op.Name) Is Nothing Then Exit Sub
        Dim reqs As New List(Of XmlReflectionMember)
        For Each p As ParameterInfo In m.GetParameters()
            reqs.Add(New XmlReflectionMember With {.MemberName = p.Name, .MemberType = p.ParameterType, .XmlAttributes = New XmlAttributes(p)})
        Next
        Dim res As New XmlReflectionMember With {.MemberName = msg & "Result", .MemberType = m.ReturnType, .XmlAttributes = New XmlAttributes(m.ReturnTypeCustomAttributes)}
        Dim imp As New XmlReflectionImporter
        Dim mappings() As XmlMembersMapping = {
            imp.ImportMembersMapping(op.Name, sd.RequestNamespace, reqs.ToArray(), True),
            imp.ImportMembersMapping(If(sd.ResponseElementName <> "", sd.ResponseElementName, msg & "Response"), sd.ResponseNamespace, {res}, True)}
        mappings(0).SetKey(op.Name & ":Request")
        mappings(1).SetKey(op.Name & ":Response")
        Dim sers() As XmlSerializer = XmlSerializer.FromMappings(mappings)
        op.RequestSer = sers(0)
        op.ResponseSer = sers(1)
        ops(sd.Action) = op
    End Sub

    Sub Answer(ByVal ctx As HttpListenerContext)
        Dim action As String = If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c)
        Dim status As Integer = 200
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("soap", "Body", SoapNs)
            Try
                If Not ops.ContainsKey(action) Then Throw New NotSupportedException("the stand-in does not serve " & action)
                Dim op As Operation = ops(action)
                Dim impl As MethodInfo = GetType(Service).GetMethod(op.Name)
                Dim doc As New XmlDocument
                doc.Load(ctx.Request.InputStream)
                Dim body As XmlNode = doc.DocumentElement.Item("Body", SoapNs)
                Dim args() As Object = op.RequestSer.Deserialize(New XmlNodeReader(body.FirstChild))
                op.ResponseSer.Serialize(w, New Object() {impl.Invoke(Nothing, args)})
            Catch ex As Exception
                status = 500
                Dim inner As Exception = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                w.WriteStartElement("soap", "Fault", SoapNs)
                w.WriteElementString("faultcode", "soap:Server")
                w.WriteElementString("faultstring", inner.Message)
                w.WriteEndElement()
            End Try
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = ms.Length
        ctx.Response.OutputStream.Write(ms.ToArray(), 0, CInt(ms.Length))
        ctx.Response.Close()
    End Sub
End Module

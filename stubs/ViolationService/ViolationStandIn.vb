' Stand-in for the remote violation-logging web service, which can't be had here: a small working
' replacement. It listens with HttpListener, reads the SOAP 1.1 requests that App.exe's client
' sends, keeps the records it is sent and answers in the reply elements the client expects.
Public Module ViolationStandIn
    Const Ns As String = "https://velderaware.org"

    ''' <summary>
    ''' The records LogViolation was sent, each as its element names and values.
    ''' </summary>
    Public ReadOnly Records As New List(Of Dictionary(Of String, String))

    ''' <summary>
    ''' Serves until the process ends, on the address that App.config names or on the first argument.
    ''' </summary>
    Public Sub Main(args As String())
        Dim listener As New HttpListener()
        listener.Prefixes.Add(If(args.Length > 0, args(0), "http://localhost:8731/"))
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Dim request = XElement.Load(context.Request.InputStream).Elements().Single(Function(e) e.Name.LocalName = "Body").Elements().Single()
            Dim record = {"LicenseKey", "ProductName", "ProductVersion", "MachineId", "UserName"}.ToDictionary(Function(name) name, Function(name) CStr(request.Element(XName.Get(name, Ns))))
            Dim success As Boolean
            SyncLock Records
                If request.Name.LocalName = "LogViolation" Then
                    Records.Add(record)
                    success = Not String.IsNullOrEmpty(record("LicenseKey"))
                Else
                    success = Records.Any(Function(r) r("LicenseKey") = record("LicenseKey") AndAlso r("MachineId") = record("MachineId"))
                End If
            End SyncLock
            Console.WriteLine("{0}: key {1}, machine {2}, user {3}, product {4}, version {5}: {6}", request.Name.LocalName, record("LicenseKey"), record("MachineId"), record("UserName"), record("ProductName"), record("ProductVersion"), success)
            Dim reply = <s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/">
                            <s:Body>
                                <<%= XName.Get(request.Name.LocalName & "Response", Ns) %>>
                                    <<%= XName.Get("Success", Ns) %>><%= XmlConvert.ToString(success) %></>
                                </>
                            </s:Body>
                        </s:Envelope>
            context.Response.ContentType = "text/xml; charset=utf-8"
            reply.Save(context.Response.OutputStream)
            context.Response.Close()
        Loop
    End Sub
End Module

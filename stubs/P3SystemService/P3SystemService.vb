' Stand-in for the vendor's web service P3System (p3systemws/p3system.asmx), the licence, backup,
' shopping and error-log server that the program's proxy p3_gui/P3SystemWS2/P3System.vb
' calls with SOAP 1.1 (document/literal, wrapped, namespace http://tempuri.org/P3SystemWS/P3System).
' It listens on 127.0.0.1 only:
'     mono P3SystemService.exe [--port 18080] [--store folder]
' As a licence server it refuses every registration: InitialRegistration and
' GenerateClientSerialNumber answer with a SOAP fault whose text starts "MESSAGE:". The other calls
' are answered as for an unpaid customer with nothing due: no backup due, no OffsiteGUARD
' subscription, no new version. LogError and UpdateClientStats are written to P3SystemService.log in
' the store folder and to standard output; ReceiveBackupDataset keeps each backup it is sent in the
' store folder and GetRecentBackups lists them; GetShoppingCatalog and GetShoppingCatalog2 list
' catalog.xml, which stands beside this program. GetScreeningProviders lists one tenant-screening
' provider, the stand-in in ScreeningProvider.vb, which answers on this same port;
' GetProviderReportTypes lists its report types and GetScreeningProviderURL(it, "REP_REQUEST") gives
' its URL on 127.0.0.1 and this port ("" for another provider or command).
Module P3SystemService
    Private Const SERVICE_NS As String = "http://tempuri.org/P3SystemWS/P3System"
    Private Const SOAP_NS As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const SERVICE_PATH As String = "/p3systemws/p3system.asmx"

    Private StoreFolder As String = Path.Combine(Path.GetTempPath(), "P3SystemService")
    Private Port As Integer = 18080

    Sub Main(ByVal args() As String)
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then Port = CInt(args(i + 1))
            If args(i) = "--store" Then StoreFolder = Path.GetFullPath(args(i + 1))
        Next
        Directory.CreateDirectory(StoreFolder)

        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & Port & "/p3systemws/")
        listener.Start()
        Console.WriteLine("P3SystemService on http://127.0.0.1:" & Port & SERVICE_PATH & ", store " & StoreFolder)
        Do
            Dim context As Net.HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine("P3SystemService: " & ex.Message)
            Finally
                context.Response.Close()
            End Try
        Loop
    End Sub

    ' Reads one SOAP request, performs it and sends its response envelope, or a SOAP fault (HTTP 500)
    ' carrying the message of whatever the call threw.
    Private Sub Answer(ByVal context As Net.HttpListenerContext)
        If String.Equals(context.Request.Url.AbsolutePath, ScreeningProvider.REQUEST_PATH, StringComparison.OrdinalIgnoreCase) Then
            ScreeningProvider.Answer(context)
            Return
        End If
        If context.Request.HttpMethod <> "POST" OrElse Not String.Equals(context.Request.Url.AbsolutePath, SERVICE_PATH, StringComparison.OrdinalIgnoreCase) Then
            context.Response.StatusCode = 404
            Return
        End If
        Dim operation As String = ""
        Dim reply As Byte()
        Try
            Dim request As New XmlDocument
            request.Load(context.Request.InputStream)
            Dim names As New XmlNamespaceManager(request.NameTable)
            names.AddNamespace("soap", SOAP_NS)
            Dim body As XmlElement = request.SelectSingleNode("/soap:Envelope/soap:Body/*", names)
            operation = body.LocalName
            Console.WriteLine(Now.ToString("s") & " " & operation)
            reply = Envelope(operation, Perform(body), Nothing)
        Catch ex As Exception
            Console.WriteLine(Now.ToString("s") & " " & operation & " fault: " & ex.Message)
            reply = Envelope(operation, Nothing, ex.Message)
            context.Response.StatusCode = 500
        End Try
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(reply, 0, reply.Length)
    End Sub

    Private Function Perform(ByVal request As XmlElement) As Object
        Select Case request.LocalName
            Case "InitialRegistration", "GenerateClientSerialNumber"
                Throw New Exception("MESSAGE: The serial number '" & Argument(request, "sOrderNumber") & "' cannot be registered. This licence server registers no installation; please contact support.")
            Case "LogError"
                Return Record(request)
            Case "UpdateClientStats"
                Record(request)
                Return True
            Case "IsClientDueForBackup", "OffsiteGUARDSubscriber", "NewVersionAvailable"
                Return False
            Case "ReceiveBackupDataset"
                Return StoreBackup(Argument(request, "sCOID"), request.Item("bDataset", SERVICE_NS))
            Case "GetRecentBackups"
                Return RecentBackups(Argument(request, "sCOID"))
            Case "GetShoppingCatalog", "GetShoppingCatalog2"
                Dim catalog As New DataSet
                catalog.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalog.xml"))
                Return catalog
            Case "GetScreeningProviders"
                Dim providers As DataSet = NewList("provider_name", "ts_provider_id")
                providers.Tables(0).Rows.Add(ScreeningProvider.PROVIDER_NAME, ScreeningProvider.PROVIDER_ID)
                Return providers
            Case "GetProviderReportTypes"
                Dim types As DataSet = NewList("ts_report_type_id", "description")
                If Argument(request, "sProviderID") = ScreeningProvider.PROVIDER_ID Then
                    For i As Integer = 0 To ScreeningProvider.ReportTypes.GetUpperBound(0)
                        types.Tables(0).Rows.Add(ScreeningProvider.ReportTypes(i, 0), ScreeningProvider.ReportTypes(i, 1))
                    Next
                End If
                Return types
            Case "GetScreeningProviderURL"
                If Argument(request, "sProviderID") <> ScreeningProvider.PROVIDER_ID OrElse Argument(request, "sCMD") <> "REP_REQUEST" Then Return ""
                Return "http://127.0.0.1:" & Port & ScreeningProvider.REQUEST_PATH
        End Select
        Throw New Exception("P3SystemService does not answer " & request.LocalName)
    End Function

    Private Function Argument(ByVal request As XmlElement, ByVal name As String) As String
        Dim value As XmlElement = request.Item(name, SERVICE_NS)
        If value Is Nothing Then Return ""
        Return value.InnerText
    End Function

    ' Appends the call with every argument it carries to P3SystemService.log and standard output,
    ' and returns the time it was recorded under.
    Private Function Record(ByVal request As XmlElement) As String
        Return Record(request.LocalName, request.ChildNodes.Cast(Of XmlNode).Select(Function(value) New KeyValuePair(Of String, String)(value.LocalName, value.InnerText)))
    End Function

    Public Function Record(ByVal operation As String, ByVal values As IEnumerable(Of KeyValuePair(Of String, String))) As String
        Dim stamp As String = Now.ToString("s")
        Dim text As New Text.StringBuilder(stamp & " " & operation & Environment.NewLine)
        For Each value As KeyValuePair(Of String, String) In values
            text.AppendLine("    " & value.Key & ": " & value.Value)
        Next
        File.AppendAllText(Path.Combine(StoreFolder, "P3SystemService.log"), text.ToString())
        Console.Write(text.ToString())
        Return stamp
    End Function

    Private Function CompanyFolder(ByVal sCOID As String) As String
        For Each c As Char In Path.GetInvalidFileNameChars()
            sCOID = sCOID.Replace(c, "_"c)
        Next
        Dim folder As String = Path.Combine(StoreFolder, "backups", "_" & sCOID)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' The wrapped DataSet arrives as its schema followed by a diffgram of its rows.
    Private Function StoreBackup(ByVal sCOID As String, ByVal data As XmlElement) As Boolean
        Dim backup As New DataSet
        backup.ReadXmlSchema(New XmlNodeReader(data.Item("schema", "http://www.w3.org/2001/XMLSchema")))
        Dim rows As XmlElement = data.Item("diffgram", "urn:schemas-microsoft-com:xml-diffgram-v1")
        If rows IsNot Nothing Then backup.ReadXml(New XmlNodeReader(rows), XmlReadMode.DiffGram)
        backup.WriteXml(Path.Combine(CompanyFolder(sCOID), Guid.NewGuid().ToString() & ".xml"), XmlWriteMode.WriteSchema)
        Return True
    End Function

    ' One row a stored backup, newest first, in the columns frmOffsiteGUARD lists.
    Private Function RecentBackups(ByVal sCOID As String) As DataSet
        Dim list As DataSet = NewList("creationdate", "bytes", "property", "tenant", "trans", "lease", "unique_id")
        Dim files() As FileInfo = New DirectoryInfo(CompanyFolder(sCOID)).GetFiles("*.xml")
        Array.Sort(files, Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
        For Each stored As FileInfo In files
            Dim backup As New DataSet
            backup.ReadXml(stored.FullName, XmlReadMode.ReadSchema)
            Dim row As DataRow = list.Tables(0).NewRow()
            row("creationdate") = stored.LastWriteTime.ToString()
            row("bytes") = stored.Length
            For Each table As String In New String() {"property", "tenant", "trans", "lease"}
                row(table) = If(backup.Tables.Contains(table), backup.Tables(table).Rows.Count, 0)
            Next
            row("unique_id") = Path.GetFileNameWithoutExtension(stored.Name)
            list.Tables(0).Rows.Add(row)
        Next
        Return list
    End Function

    Private Function NewList(ByVal ParamArray columns() As String) As DataSet
        Dim list As New DataSet("list")
        list.Tables.Add("item")
        For Each column As String In columns
            list.Tables(0).Columns.Add(column)
        Next
        Return list
    End Function

    Private Function Envelope(ByVal operation As String, ByVal result As Object, ByVal fault As String) As Byte()
        Dim buffer As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(buffer, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SOAP_NS)
            w.WriteStartElement("Body", SOAP_NS)
            If fault IsNot Nothing Then
                w.WriteStartElement("Fault", SOAP_NS)
                w.WriteElementString("faultcode", "soap:Server")
                w.WriteElementString("faultstring", fault)
                w.WriteElementString("detail", "")
                w.WriteEndElement()
            Else
                w.WriteStartElement(operation & "Response", SERVICE_NS)
                w.WriteStartElement(operation & "Result", SERVICE_NS)
                If TypeOf result Is DataSet Then
                    DirectCast(result, DataSet).WriteXmlSchema(w)
                    DirectCast(result, DataSet).WriteXml(w, XmlWriteMode.DiffGram)
                ElseIf TypeOf result Is Boolean Then
                    w.WriteString(XmlConvert.ToString(CBool(result)))
                Else
                    w.WriteString(CStr(result))
                End If
                w.WriteEndElement()
                w.WriteEndElement()
            End If
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return buffer.ToArray()
    End Function
End Module

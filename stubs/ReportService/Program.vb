' Stand-in for the report web service, which can't be had here: answers the SOAP calls DataFill
' and DataFillLimit by running each request's sql on an in-memory SQLite database loaded from a
' script. Usage: ReportService.exe <prefix> <script.sql>
Imports System.Data.Common
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Xml

Public Module Program
    Private Const Tempuri As String = "http://tempuri.org/"

    Sub Main(args As String())
        Start(args(0), args(1))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Loads the script, starts listening on the prefix and serves on a background thread.</summary>
    Public Sub Start(prefix As String, scriptPath As String)
        Dim factory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Dim connection = factory.CreateConnection()
        connection.ConnectionString = "Data Source=:memory:"
        connection.Open()
        Dim script = connection.CreateCommand()
        script.CommandText = File.ReadAllText(scriptPath)
        script.ExecuteNonQuery()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim serving As New Thread(Sub() Serve(listener, factory, connection)) With {.IsBackground = True}
        serving.Start()
    End Sub

    Private Sub Serve(listener As HttpListener, factory As DbProviderFactory, connection As DbConnection)
        Do
            Answer(listener.GetContext(), factory, connection)
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext, factory As DbProviderFactory, connection As DbConnection)
        Dim request As New XmlDocument()
        request.Load(context.Request.InputStream)
        Dim ns As New XmlNamespaceManager(request.NameTable)
        ns.AddNamespace("t", Tempuri)
        Dim body = request.SelectSingleNode("//t:DataFill | //t:DataFillLimit", ns)
        Dim adapter = factory.CreateDataAdapter()
        adapter.SelectCommand = connection.CreateCommand()
        adapter.SelectCommand.CommandText = body.SelectSingleNode("t:sql", ns).InnerText
        Dim dataset As New DataSet()
        Dim result = True
        Try
            ' DataFill has no window: start 0, and at most 0 records means all of them.
            adapter.Fill(dataset, Val(body.SelectSingleNode("t:startRecord", ns)?.InnerText),
                         Val(body.SelectSingleNode("t:maxRecords", ns)?.InnerText), "Table")
        Catch ex As DbException
            result = False
        End Try
        context.Response.ContentType = "text/xml; charset=utf-8"
        Using writer = XmlWriter.Create(context.Response.OutputStream)
            writer.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
            writer.WriteStartElement("soap", "Body", "http://schemas.xmlsoap.org/soap/envelope/")
            writer.WriteStartElement(body.LocalName & "Response", Tempuri)
            writer.WriteElementString(body.LocalName & "Result", Tempuri, XmlConvert.ToString(result))
            writer.WriteStartElement("dataset", Tempuri)
            dataset.WriteXmlSchema(writer)
            dataset.WriteXml(writer, XmlWriteMode.DiffGram)
            writer.WriteEndDocument()
        End Using
        context.Response.Close()
    End Sub
End Module

' A small stand-in for the on-line cube server (the SOAP web service MyReader and its cube files), written for ZalriDor.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports Mono.Data.Sqlite

Public Module Servidor
    Private Const Soap As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const Ns As String = "http://www.valtatix.com/"
    Private ReadOnly Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
    Private Db As SqliteConnection

    Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8089/")
        Iniciar(prefix)
        Console.WriteLine("WebService listening on " & prefix)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' Builds the database from datos.sql and serves the prefix on a background thread:
    ' POST = SOAP call MyReader, GET /Cubos/<name> = the file of the Cubos folder.
    Public Sub Iniciar(ByVal prefix As String)
        SqliteFunction.RegisterFunction(GetType(GetDate))
        Db = New SqliteConnection("Data Source=:memory:")
        Db.Open()
        Ejecutar(File.ReadAllText(Path.Combine(Carpeta, "datos.sql")))
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim hilo As New Thread(Sub()
                                   Do
                                       Atender(listener.GetContext())
                                   Loop
                               End Sub)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Private Sub Atender(ByVal ctx As HttpListenerContext)
        Dim respuesta As HttpListenerResponse = ctx.Response
        Try
            If ctx.Request.HttpMethod = "GET" Then
                Dim archivo As String = Path.Combine(Carpeta, "Cubos", Path.GetFileName(ctx.Request.Url.LocalPath))
                If File.Exists(archivo) Then Enviar(respuesta, File.ReadAllBytes(archivo)) Else respuesta.StatusCode = 404
            Else
                Dim ds As DataSet = MyReader(ctx.Request.InputStream)
                Responder(respuesta, Sub(w)
                                         w.WriteStartElement("MyReaderResponse", Ns)
                                         w.WriteStartElement("MyReaderResult", Ns)
                                         ds.WriteXmlSchema(w)
                                         ds.WriteXml(w, XmlWriteMode.DiffGram)
                                     End Sub)
            End If
        Catch ex As Exception
            respuesta.StatusCode = 500
            Responder(respuesta, Sub(w)
                                     w.WriteStartElement("soap", "Fault", Soap)
                                     w.WriteElementString("faultcode", "soap:Server")
                                     w.WriteElementString("faultstring", ex.Message)
                                     w.WriteElementString("detail", "")
                                 End Sub)
        End Try
        respuesta.Close()
    End Sub

    ' Runs the call's sql: with ToReader its rows come back as the table TableName, otherwise it is
    ' only executed and the DataSet stays empty.
    Private Function MyReader(ByVal peticion As Stream) As DataSet
        Dim doc As New XmlDocument
        doc.Load(peticion)
        Dim ds As New DataSet
        If XmlConvert.ToBoolean(Parametro(doc, "ToReader")) Then
            Using da As New SqliteDataAdapter(Parametro(doc, "sql"), Db)
                da.Fill(ds, Parametro(doc, "TableName"))
            End Using
        Else
            Ejecutar(Parametro(doc, "sql"))
        End If
        Return ds
    End Function

    Private Function Parametro(ByVal doc As XmlDocument, ByVal nombre As String) As String
        Return doc.GetElementsByTagName(nombre, Ns)(0).InnerText
    End Function

    Private Sub Ejecutar(ByVal sql As String)
        Using cmd As New SqliteCommand(sql, Db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Writes a SOAP 1.1 envelope whose body is written by cuerpo.
    Private Sub Responder(ByVal respuesta As HttpListenerResponse, ByVal cuerpo As Action(Of XmlWriter))
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", Soap)
            w.WriteStartElement("soap", "Body", Soap)
            cuerpo(w)
            w.WriteEndDocument()
        End Using
        respuesta.ContentType = "text/xml; charset=utf-8"
        Enviar(respuesta, ms.ToArray())
    End Sub

    Private Sub Enviar(ByVal respuesta As HttpListenerResponse, ByVal datos() As Byte)
        respuesta.ContentLength64 = datos.Length
        respuesta.OutputStream.Write(datos, 0, datos.Length)
    End Sub
End Module

' The SQL function getdate(): the current date and time as text.
<SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
Friend Class GetDate
    Inherits SqliteFunction

    Public Overrides Function Invoke(ByVal args() As Object) As Object
        Return Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function
End Class

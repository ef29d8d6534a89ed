' Stand-in for the maker's RENBEDOR update and licence server (it cannot be had).
' Host program: serves RENBEDORService.asmx (UpdateDienst.vb) and the files of <data>/Dateien/
' on http://127.0.0.1:<port>/ through an HttpListener that hands each request to ASP.NET.
' Start: mono bin/UpdateServer.exe <port> <data folder>
Imports System.Net
Imports System.Threading
Imports System.Web
Imports System.Web.Hosting
Imports Mono.Data.Sqlite

Module modHost

    Public Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("Aufruf: mono UpdateServer.exe <Port> <Datenordner>")
            Return 1
        End If
        Dim strSite As String = Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar))
        Dim aktHost As Host = CType(ApplicationHost.CreateApplicationHost(GetType(Host), "/", strSite), Host)
        aktHost.Starten(CInt(args(0)), Path.GetFullPath(args(1)), AppDomain.CurrentDomain.BaseDirectory)
        Console.WriteLine("UpdateServer bereit: http://127.0.0.1:" & args(0) & "/RENBEDORService.asmx")
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module

' Lives in the ASP.NET application domain; listens there and runs each request through HttpRuntime.
Public Class Host
    Inherits MarshalByRefObject

    Private lsnListener As HttpListener
    Private strDaten As String

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Sub Starten(ByVal intPort As Integer, ByVal strDatenPfad As String, ByVal strExePfad As String)
        strDaten = strDatenPfad
        AppDomain.CurrentDomain.SetData("UpdateServerDaten", strDaten)
        Directory.CreateDirectory(Path.Combine(strDaten, "Dateien"))
        ' Datenbanken, die im Datenordner fehlen, leer nach dem Schema anlegen
        DatenbankAnlegen("RENBEDOR3", File.ReadAllText(Path.Combine(strExePfad, "Datenbank", "RENBEDOR3.sql")))
        DatenbankAnlegen("FSVWB", File.ReadAllText(Path.Combine(strExePfad, "Datenbank", "FSVWB.sql")))
        DatenbankAnlegen("UpdateServer", "CREATE TABLE srvUpdateLog (IDUpdateLog INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Ort TEXT, MachineID TEXT, Lizenzkey TEXT, ClientInfo TEXT, Start DATETIME, Ende DATETIME, EndeCode TEXT, LogText TEXT);")

        lsnListener = New HttpListener
        lsnListener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        lsnListener.Start()
        Dim thrListener As New Thread(AddressOf Annehmen)
        thrListener.IsBackground = True
        thrListener.Start()
    End Sub

    Private Sub DatenbankAnlegen(ByVal strName As String, ByVal strSQL As String)
        Dim strDatei As String = Path.Combine(strDaten, strName & ".fgd")
        If File.Exists(strDatei) Then Exit Sub
        Using myConn As New SqliteConnection("Data Source=" & strDatei)
            myConn.Open()
            Using myCmd As New SqliteCommand(strSQL, myConn)
                myCmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub Annehmen()
        Do
            Dim ctx As HttpListenerContext = lsnListener.GetContext()
            ThreadPool.QueueUserWorkItem(AddressOf Bearbeiten, ctx)
        Loop
    End Sub

    Private Sub Bearbeiten(ByVal objCtx As Object)
        Dim ctx As HttpListenerContext = CType(objCtx, HttpListenerContext)
        Try
            Dim strPfad As String = ctx.Request.Url.AbsolutePath
            If strPfad.StartsWith("/Dateien/", StringComparison.OrdinalIgnoreCase) Then
                Dim strDatei As String = Path.Combine(strDaten, "Dateien", Path.GetFileName(Uri.UnescapeDataString(strPfad)))
                If File.Exists(strDatei) Then
                    Dim bytDatei() As Byte = File.ReadAllBytes(strDatei)
                    ctx.Response.ContentType = "application/octet-stream"
                    ctx.Response.ContentLength64 = bytDatei.Length
                    ctx.Response.OutputStream.Write(bytDatei, 0, bytDatei.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                ctx.Response.Close()
            Else
                HttpRuntime.ProcessRequest(New Anfrage(ctx))
            End If
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString)
            Try
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            Catch
            End Try
        End Try
    End Sub

End Class

' A request of the HttpListener as ASP.NET sees it: verb, headers and body pass through, the
' answer goes back to the listener's response.
Friend Class Anfrage
    Inherits SimpleWorkerRequest

    Private ctx As HttpListenerContext
    Private bytBody() As Byte
    Private msAntwort As New MemoryStream

    Public Sub New(ByVal ctxListener As HttpListenerContext)
        MyBase.New(ctxListener.Request.Url.AbsolutePath.TrimStart("/"c), ctxListener.Request.Url.Query.TrimStart("?"c), New StringWriter)
        ctx = ctxListener
        Using ms As New MemoryStream
            ctx.Request.InputStream.CopyTo(ms)
            bytBody = ms.ToArray
        End Using
    End Sub

    ''' <summary>
    ''' SimpleWorkerRequest on its own reports every request as GET; passing the listener's verb on
    ''' lets the SOAP POSTs to the .asmx service reach ASP.NET as POSTs.
    ''' </summary>
    Public Overrides Function GetHttpVerbName() As String
        Return ctx.Request.HttpMethod
    End Function

    Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
        Return ctx.Request.Headers(GetKnownRequestHeaderName(index))
    End Function

    Public Overrides Function GetUnknownRequestHeader(ByVal name As String) As String
        Return ctx.Request.Headers(name)
    End Function

    Public Overrides Function GetUnknownRequestHeaders() As String()()
        Dim lstHeader As New List(Of String())
        For Each strName As String In ctx.Request.Headers.AllKeys
            If GetKnownRequestHeaderIndex(strName) < 0 Then lstHeader.Add(New String() {strName, ctx.Request.Headers(strName)})
        Next
        Return lstHeader.ToArray
    End Function

    Public Overrides Function GetPreloadedEntityBody() As Byte()
        Return bytBody
    End Function

    ''' <summary>
    ''' SimpleWorkerRequest hands ASP.NET no request body; here the whole body read in the
    ''' constructor counts as preloaded, so ASP.NET takes it from GetPreloadedEntityBody and asks
    ''' for no further reads.
    ''' </summary>
    Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
        Return True
    End Function

    Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
        ctx.Response.StatusCode = statusCode
    End Sub

    Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
        SendUnknownResponseHeader(GetKnownResponseHeaderName(index), value)
    End Sub

    Public Overrides Sub SendUnknownResponseHeader(ByVal name As String, ByVal value As String)
        Select Case name.ToLowerInvariant
            Case "content-length", "transfer-encoding", "server", "date", "connection", "keep-alive"
            Case "content-type"
                ctx.Response.ContentType = value
            Case Else
                ctx.Response.Headers.Set(name, value)
        End Select
    End Sub

    ''' <summary>
    ''' SimpleWorkerRequest writes the response to the TextWriter given to its constructor; here the
    ''' bytes are collected in msAntwort and reach the listener only in EndOfRequest, after the
    ''' status and headers set before.
    ''' </summary>
    Public Overrides Sub SendResponseFromMemory(ByVal data() As Byte, ByVal length As Integer)
        msAntwort.Write(data, 0, length)
    End Sub

    Public Overrides Sub FlushResponse(ByVal finalFlush As Boolean)
    End Sub

    Public Overrides Sub EndOfRequest()
        ctx.Response.OutputStream.Write(msAntwort.ToArray, 0, CInt(msAntwort.Length))
        ctx.Response.Close()
    End Sub

End Class

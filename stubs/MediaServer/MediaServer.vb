' Stands in for the media and tracking server behind EcArch.ini [Settings] WebAccessURL: a small
' HTTP server on 127.0.0.1 (a free port it picks) that serves the files of a folder of its own
' (HEAD and GET, with Last-Modified and Content-Length; 404 for a missing file) and answers
' trk.php with 200. Each request ("METHOD /path?query") is kept in Richieste and appended to the
' log file given, where a run or a test reads what reached the server.
' Its folder (stubs/MediaServer/files, copied beside the program as MediaServer/) holds, as
' EC_IMG/<firm>/<file>, blank placeholders of the data sheets and images that the sample names.
Imports System.IO
Imports System.Net
Imports System.Threading

Public Class MediaServer

#Region "Campi"
    Private ReadOnly mstrCartella As String
    Private ReadOnly mstrLog As String
    Private ReadOnly mobjListener As HttpListener
    Private ReadOnly mlstRichieste As New List(Of String)
#End Region

#Region "Avvio"

    ''' <summary>Starts serving vstrCartella on a free port of 127.0.0.1; requests are logged to vstrLog.</summary>
    Public Sub New(ByVal vstrCartella As String, ByVal vstrLog As String)
        mstrCartella = vstrCartella
        mstrLog = vstrLog
        For intProva As Integer = 1 To 5
            Dim objPorta As New Sockets.TcpListener(IPAddress.Loopback, 0)
            objPorta.Start()
            Dim intPorta As Integer = CType(objPorta.LocalEndpoint, IPEndPoint).Port
            objPorta.Stop()
            mobjListener = New HttpListener()
            mobjListener.Prefixes.Add("http://127.0.0.1:" & intPorta & "/")
            Try
                mobjListener.Start()
                Url = "http://127.0.0.1:" & intPorta & "/"
                Exit For
            Catch ex As HttpListenerException When intProva < 5
                ' The port was taken meanwhile: pick another.
            End Try
        Next
        Dim objThread As New Thread(AddressOf Servi)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    ''' <summary>The address to write in EcArch.ini [Settings] WebAccessURL.</summary>
    Public ReadOnly Property Url As String

    ''' <summary>The requests seen so far, as "METHOD /path?query".</summary>
    Public ReadOnly Property Richieste As List(Of String)
        Get
            SyncLock mlstRichieste
                Return New List(Of String)(mlstRichieste)
            End SyncLock
        End Get
    End Property

    ''' <summary>Points the INI file at this server: WebAccessURL and CanAccessTheWeb (1 or 0).</summary>
    Public Sub ScriviIni(ByVal vstrIni As String, ByVal vblnWeb As Boolean)
        Valvano.EcSystem.IniSet(vstrIni, "Settings", "CanAccessTheWeb", If(vblnWeb, "1", "0"))
        Valvano.EcSystem.IniSet(vstrIni, "Settings", "WebAccessURL", Url)
    End Sub

#End Region

#Region "Richieste"

    Private Sub Servi()
        Do
            Dim objCtx As HttpListenerContext
            Try
                objCtx = mobjListener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                Rispondi(objCtx)
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Sub Rispondi(ByVal vobjCtx As HttpListenerContext)
        Dim strMetodo As String = vobjCtx.Request.HttpMethod
        Dim strRichiesta As String = strMetodo & " " & vobjCtx.Request.Url.PathAndQuery
        SyncLock mlstRichieste
            mlstRichieste.Add(strRichiesta)
            If Not String.IsNullOrEmpty(mstrLog) Then File.AppendAllText(mstrLog, strRichiesta & Environment.NewLine)
        End SyncLock

        Dim objRisposta As HttpListenerResponse = vobjCtx.Response
        Dim strPercorso As String = Uri.UnescapeDataString(vobjCtx.Request.Url.AbsolutePath).TrimStart("/"c)
        Dim strFile As String = Path.Combine(mstrCartella, strPercorso.Replace("/"c, Path.DirectorySeparatorChar))
        If strPercorso.EndsWith("trk.php", StringComparison.OrdinalIgnoreCase) Then
            Dim abytTesto() As Byte = Text.Encoding.ASCII.GetBytes("OK")
            objRisposta.StatusCode = 200
            objRisposta.ContentType = "text/plain"
            objRisposta.ContentLength64 = abytTesto.Length
            objRisposta.OutputStream.Write(abytTesto, 0, abytTesto.Length)
        ElseIf strPercorso.Length > 0 AndAlso File.Exists(strFile) Then
            Dim abytFile() As Byte = File.ReadAllBytes(strFile)
            objRisposta.StatusCode = 200
            objRisposta.ContentType = "application/octet-stream"
            objRisposta.AddHeader("Last-Modified", File.GetLastWriteTimeUtc(strFile).ToString("R"))
            objRisposta.ContentLength64 = abytFile.Length
            If strMetodo = "GET" Then objRisposta.OutputStream.Write(abytFile, 0, abytFile.Length)
        Else
            objRisposta.StatusCode = 404
        End If
        objRisposta.Close()
    End Sub

#End Region

End Class

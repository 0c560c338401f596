' Makes sure the local copy of a remote file is current and then opens it. Load first asks the
' server for the file's details through HeadHttpRequest, with RespCallback receiving the response.
' RespCallback compares the server's Last-Modified time with the local file's write time and, if
' the server copy is newer, downloads it to a ".new" file. The completion handler checks that
' file's size before it replaces the local copy. Each of these steps ends by setting
' mblnShowAndClose, which tmrClose polls on the UI thread to show any error, open the local file
' and close the form.
Imports System.Net
Imports System.IO

Imports Valvano.EcDitte
Imports EcArch.modArchivi

Namespace EcArch
Public Class frmDownloadData

    Private meIDArchivio As eArcDB
    Private mintIDDitta As Integer
    Private mstrNomeFile As String
    ''' <summary>
    ''' Set from the response callback, the download handlers and the cancel button, and read by
    ''' tmrClose, which hands the result back to the UI thread.
    ''' </summary>
    Private mblnShowAndClose As Boolean = False

    ''' <summary>
    ''' WithEvents binds the DownloadFileCompleted and DownloadProgressChanged handlers to this
    ''' client.
    ''' </summary>
    Private WithEvents mobjWebClient As WebClientEx

    ''' <summary>
    ''' The download is written to this path plus ".new", so the existing copy stays intact until
    ''' the new file passes the size check.
    ''' </summary>
    Private mstrLocalPath As String = ""
    ''' <summary>
    ''' Holds the server's ContentLength, which HttpWebResponse reports as -1 when the size is
    ''' unknown; in that case any non-empty download is accepted.
    ''' </summary>
    Private mintNewFileSize As Int64 = 0
    ''' <summary>
    ''' Receives the server's Last-Modified time and is later stamped onto the downloaded file, so
    ''' the next comparison sees matching times and skips the download.
    ''' </summary>
    Private mtsRemote As DateTime = New DateTime(1990, 1, 1)
    ''' <summary>
    ''' When this is not Nothing, tmrClose shows the download error message before opening the file.
    ''' </summary>
    Private mobjException As Exception = Nothing

#Region " Methods "

    Public Sub New(ByVal veIDArchivio As eArcDB, ByVal vintIDDitta As Integer, ByVal vstrNomeFile As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        meIDArchivio = veIDArchivio
        mintIDDitta = vintIDDitta
        mstrNomeFile = vstrNomeFile

        mstrLocalPath = Valvano.EcSystem.AddSlash(GetImagePath(eArcType.EC, meIDArchivio, mintIDDitta)) & mstrNomeFile

        mobjWebClient = New WebClientEx
        mobjWebClient.Timeout = 10000
        mobjWebClient.Proxy = WebAccessProxy
    End Sub

    Private Sub frmDownloadData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim tsLocal As DateTime = New DateTime(1990, 1, 1)
        Dim tsRemote As DateTime = New DateTime(1990, 1, 1)
        Dim strFileURL As String
        Dim objCallback As AsyncCallback = AddressOf RespCallback

        '---------------------------------------------------------------------------------------
        ' Se c'è un precedente errore di accesso alla rete e il file locale già esiste, allora 
        ' non procede con la verifica e mostra direttamente il file esistente all'utente
        '---------------------------------------------------------------------------------------
        If WebAccessError AndAlso File.Exists(mstrLocalPath) Then
            mblnShowAndClose = True

            Exit Sub
        End If

        If File.Exists(mstrLocalPath) Then
            tsLocal = File.GetLastWriteTime(mstrLocalPath)
        End If

        strFileURL = GetFileURL(mintIDDitta, mstrNomeFile)

        ' An empty URL leaves nothing to check, so the form only opens whatever local copy exists.
        If strFileURL.Length > 0 Then
            ' The response arrives on RespCallback, which touches only fields and never controls.
            HeadHttpRequest(strFileURL, objCallback)
        Else
            mblnShowAndClose = True
        End If
    End Sub

    Private Sub RespCallback(ByVal asynchronousResult As IAsyncResult)
        Try
            If asynchronousResult IsNot Nothing AndAlso asynchronousResult.AsyncState IsNot Nothing AndAlso TypeOf asynchronousResult.AsyncState Is HttpWebRequest Then
                Dim tsLocal As DateTime = New DateTime(1990, 1, 1)

                ' State of request is asynchronous
                Dim myHttpWebRequest As HttpWebRequest = CType(asynchronousResult.AsyncState, HttpWebRequest)
                ' EndGetResponse throws on HTTP or network failures, which the Catch below turns
                ' into a shown error.
                Dim myHttpWebResponse As HttpWebResponse = CType(myHttpWebRequest.EndGetResponse(asynchronousResult), HttpWebResponse)

                If Not myHttpWebResponse Is Nothing Then
                    mtsRemote = myHttpWebResponse.LastModified
                    ' When the server reports a size, the downloaded file must later match it
                    ' exactly, or it is thrown away.
                    mintNewFileSize = myHttpWebResponse.ContentLength
                    myHttpWebResponse.Close()

                    ' Ripristino (perchè il web ha risposto con successo) lo stato della variabile WebAccessError
                    WebAccessError = False
                End If

                If File.Exists(mstrLocalPath) Then
                    tsLocal = File.GetLastWriteTime(mstrLocalPath)
                End If

                ' If there is no local file, tsLocal stays at 1990, so any later server date
                ' triggers a download. For example, with a server time of 10:00 and a local time
                ' of 09:00 the file is fetched, while an earlier stamped copy at 10:00 is opened
                ' as is.
                If mtsRemote > tsLocal Then
                    If Not Directory.Exists(Path.GetDirectoryName(mstrLocalPath)) Then
                        Directory.CreateDirectory(Path.GetDirectoryName(mstrLocalPath))
                    End If

                    ' Reuses the URI of the request that was just answered.
                    mobjWebClient.DownloadFileAsync(myHttpWebRequest.RequestUri, mstrLocalPath & ".new")
                Else
                    mblnShowAndClose = True
                End If
            End If

        Catch e As Exception
            mobjException = e
            mblnShowAndClose = True
            ' Marks the network as failing, so later opens of an existing file skip the check in
            ' Load.
            WebAccessError = True
        End Try
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        If mblnShowAndClose Then
            tmrClose.Enabled = False
            barProgress.Value = 100
            Me.Refresh()

            ' After the message, an older local copy is still opened if one exists.
            If Not mobjException Is Nothing Then
                MsgBox(My.Resources.strErrDownloadFile, MsgBoxStyle.OkOnly)
            End If

            If File.Exists(mstrLocalPath) Then
                StartExternalProcess(mstrLocalPath)
            End If

            Me.Close()
        End If
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        ' A running download ends in DownloadFileCompleted, which treats a cancelled download as
        ' no error; the flag is also set here so the form closes even while still waiting for the
        ' response.
        mobjWebClient.CancelAsync()
        mblnShowAndClose = True
    End Sub

#End Region

#Region " mobjWebClient "

    Private Sub mobjWebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles mobjWebClient.DownloadFileCompleted
        Dim blnOK As Boolean = False
        Dim FileInfo As System.IO.FileInfo

        If e.Error Is Nothing Then
            If File.Exists(mstrLocalPath & ".new") Then
                FileInfo = New System.IO.FileInfo(mstrLocalPath & ".new")
                ' For example, with a reported size of 2048, a 2048-byte file passes and a
                ' 2000-byte file is rejected; a zero-length file never passes.
                If FileInfo IsNot Nothing AndAlso FileInfo.Length > 0 AndAlso (mintNewFileSize < 0 OrElse FileInfo.Length = mintNewFileSize) Then
                    blnOK = True
                    WebAccessError = False
                End If
            End If

            If blnOK Then
                ' The old copy is deleted first, because File.Move fails when the target already
                ' exists.
                If File.Exists(mstrLocalPath) Then
                    File.Delete(mstrLocalPath)
                End If
                File.Move(mstrLocalPath & ".new", mstrLocalPath)

                File.SetCreationTime(mstrLocalPath, mtsRemote)
                File.SetLastWriteTime(mstrLocalPath, mtsRemote)
            Else
                ' A rejected download is discarded, and the previous local copy, if any, is what
                ' gets opened.
                If File.Exists(mstrLocalPath & ".new") Then
                    File.Delete(mstrLocalPath & ".new")
                End If
            End If
        Else
            If e.Cancelled Then
                ' La cancellazione è stata richiesta dall'utente, non c'è anomalia
                mobjException = Nothing
            Else
                mobjException = e.Error
                WebAccessError = True
            End If

            If File.Exists(mstrLocalPath & ".new") Then
                File.Delete(mstrLocalPath & ".new")
            End If
        End If

        ' Every outcome reaches this line, so tmrClose always ends the form after a completed or
        ' cancelled download.
        mblnShowAndClose = True
    End Sub

    Private Sub mobjWebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles mobjWebClient.DownloadProgressChanged
        ' Progress events can come from another thread, so they are re-posted to the UI thread
        ' before the bar is touched.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DownloadProgressChangedEventHandler(AddressOf mobjWebClient_DownloadProgressChanged), sender, e)
            Return
        End If
        barProgress.Value = e.ProgressPercentage
        Me.Refresh()
    End Sub

#End Region

End Class
End Namespace

' Serves the archive windows of the application and reports usage to the web access server. It
' builds image paths and URLs, sends HTTP requests (HEAD checks, fire-and-forget tracking GETs,
' action tracking), and opens the archive dialogs for management, selection, printing, insulation
' thickness, component images and pump choice. Each dialog entry point saves the four shared
' filter and ordering tables (FiltroElementi, FiltroGruppi, OrdinamentoElementi,
' OrdinamentoGruppi) on mobjStack, installs its own, shows the form and then pops them back in
' reverse order. The helpers that pick a record first open each archive they need, unless
' TabArchivi already holds it, and then read CurrentRecord after SelezionaDato.
Imports System.IO
Imports EcLib2
Imports ECApp
Imports ECApp.clsGlobal
Imports Valvano

Namespace EcArch
Partial Public Module modArchivi
#Region "Campi dichiarati a livello di modulo"
	'Private Declarations
    'Variabili di gestione della ditta

    'Dati relativi al prodotto per il tracciamento di sessioni e azioni
#End Region

#Region "Proprietà a livello di modulo"

#Region "Funzioni e proprietà WebAccess"

    ''' <summary>
    ''' Return absolute URL for a file image stored in the Web Access server
    ''' </summary>
    Friend Function GetFileURL(ByVal vintIDDitta As Integer, ByVal vstrNomeFile As String) As String
        ' Stays empty unless both a positive company ID and a non-empty file name are given, so
        ' callers can test the result's length.
        Dim mvarRet As String = ""
        If vintIDDitta > 0 AndAlso vstrNomeFile.Length > 0 Then
            mvarRet = String.Format(AddSlash(WebAccessURL, "/"c) & "EC_IMG/{0}/{1}", vintIDDitta, vstrNomeFile)
        End If
        Return mvarRet
    End Function

    ''' <summary>
    ''' Returns the local image folder for an archive: the EC or US image root, then either
    ''' "Others\" for Anagrafiche or the company ID as a subfolder. The result is empty when the
    ''' type is -1, or when the company ID is not positive and the archive is not Anagrafiche.
    ''' </summary>
    Friend Function GetImagePath(ByVal veArcType As EcDitte.eArcType, ByVal veIDArchivio As EcDitte.eArcDB, ByVal vintIDDitta As Integer) As String
        Dim mvarRet As String = ""
        ' Anagrafiche is the only archive accepted without a positive company ID, because its
        ' folder does not depend on the company.
        If vintIDDitta > 0 OrElse (veIDArchivio = EcDitte.eArcDB.Anagrafiche) Then
            If veArcType <> -1 Then
                ' Any archive type other than EC, including None, falls through to the US image
                ' root.
                If veArcType = EcDitte.eArcType.EC Then
                    mvarRet = PathECImages
                Else
                    mvarRet = PathUSImages
                End If
                ' For example, EC with company 5 for a non-Anagrafiche archive gives
                ' AddSlash(PathECImages) & "5"; for Anagrafiche it ends in "Others\" whatever the
                ' ID.
                If veIDArchivio = EcDitte.eArcDB.Anagrafiche Then
                    mvarRet = AddSlash(mvarRet) & "Others\"
                Else
                    mvarRet = AddSlash(mvarRet) & vintIDDitta.ToString.Trim
                End If
            End If
        End If
        Return mvarRet
    End Function
#End Region
#End Region

#Region "Funzioni per il WebAccess"

    ''' <summary>
    ''' Send a HEAD request (synchronous or asynchronous) to the given URL
    ''' </summary>
    ''' <param name="vstrURL">Absolute URL to the file to be checked</param>
    ''' <param name="callback">Callback for the asynchronous request, or nothing for a synchronous one</param>
    ''' <returns>The response or nothing</returns>
    Friend Function HeadHttpRequest(ByVal vstrURL As String, ByRef callback As System.AsyncCallback) As Net.HttpWebResponse
        ' In synchronous mode the caller receives the open response and must close it; in
        ' asynchronous mode the result is always Nothing and the response arrives through the
        ' callback.
        Dim mywebRequest As Net.HttpWebRequest
        Dim myHttpWebResponse As Net.HttpWebResponse = Nothing
        Try
            'Utilizzo il metodo HEAD (più veloce perchè non richiede il corpo della risposta
            mywebRequest = Net.WebRequest.Create(vstrURL)
            ' HEAD asks only for headers, so the request can test whether a file exists without
            ' downloading it.
            mywebRequest.Method = "HEAD"
            ' The timeout is in milliseconds (10 seconds) and applies to the synchronous
            ' GetResponse call.
            mywebRequest.Timeout = 10000
            mywebRequest.Proxy = WebAccessProxy

            ' No callback means a blocking call. On success WebAccessError is cleared here; the
            ' asynchronous branch leaves the flag as it was.
            If callback Is Nothing Then
                myHttpWebResponse = mywebRequest.GetResponse()
                WebAccessError = False
            Else
                ' The request object is passed as the state so that the callback can call
                ' EndGetResponse on it.
                mywebRequest.BeginGetResponse(callback, mywebRequest)
            End If
        Catch ex As Exception
            ' GetResponse throws for error status codes as well as for network failures, so a
            ' missing file also lands here and sets WebAccessError.
            myHttpWebResponse = Nothing
            WebAccessError = True
        End Try
        Return myHttpWebResponse
    End Function

    ''' <summary>
    ''' Sends a tracking GET to trk.php without waiting for the answer; TrackAsync_Callback closes
    ''' the response later. Nothing is sent when CanAccessTheWeb is false, and every exception is
    ''' swallowed so tracking never disturbs the caller.
    ''' </summary>
    Friend Sub TrackAsync(ByVal veAction As eTrackActions, veIDArchivio As EcDitte.eArcDB, ByVal vintIDDitta As Integer, ByVal vintIDGruppo As Integer, ByVal vintIDElemento As Integer)

        Try
            If CanAccessTheWeb Then
                ' Group and element IDs below zero are left out of the query. For example, action
                ' X, archive 3, company 7, group -1 and element 4 give
                ' "trk.php?app=<assembly>&act=X&ida=3&idd=7&ide=4", plus "&user=..." only when
                ' CustomerCode is not empty.
                Dim myReq As Net.HttpWebRequest = System.Net.WebRequest.Create( _
                String.Format(AddSlash(WebAccessURL, "/"c) & "trk.php?app={0}&act={1}&ida={2}&idd={3}{4}{5}{6}" _
                    , My.Application.Info.AssemblyName, veAction.ToString, CInt(veIDArchivio), vintIDDitta _
                    , IIf(vintIDGruppo < 0, "", "&idg=" & vintIDGruppo) _
                    , IIf(vintIDElemento < 0, "", "&ide=" & vintIDElemento) _
                    , IIf(CustomerCode.Length > 0, "&user=" & CustomerCode, "")))
                myReq.Method = "GET"
                myReq.Timeout = 10000
                myReq.Proxy = WebAccessProxy
                ' The request travels as the async state, so the callback can finish it and
                ' release the connection.
                myReq.BeginGetResponse(New System.AsyncCallback(AddressOf TrackAsync_Callback), myReq)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Register an online (asyncronous) visit to resource (web server) without referrer and not making use of cookies
    ''' </summary>
    ''' <param name="veAction">Action on resource</param>
    ''' <remarks>IP and useragent are supplied through webserver tracking</remarks>
    Friend Sub TrackAsync(ByVal veAction As eTrackActions, veIDArchivio As EcDitte.eArcDB, ByVal vintIDDitta As Integer, ByVal vintIDGruppo As Integer)
        ' Passes -1 as the element ID so that "ide" is left out of the query.
        TrackAsync(veAction, veIDArchivio, vintIDDitta, vintIDGruppo, -1)
    End Sub
    ''' <summary>
    ''' Register an online (asyncronous) visit to resource (web server) without referrer and not making use of cookies
    ''' </summary>
    ''' <param name="veAction">Action on resource</param>
    ''' <remarks>IP and useragent are supplied through webserver tracking</remarks>
    Friend Sub TrackAsync(ByVal veAction As eTrackActions, veIDArchivio As EcDitte.eArcDB, ByVal vintIDDitta As Integer)
        ' Passes -1 for both group and element, so the query carries only app, act, ida, idd and
        ' an optional user.
        TrackAsync(veAction, veIDArchivio, vintIDDitta, -1, -1)

    End Sub
    ''' <summary>
    ''' Completes a tracking request started by TrackAsync. It checks that the state is an
    ''' HttpWebRequest before the cast, ends the call and closes the response so the connection is
    ''' returned; errors are ignored.
    ''' </summary>
    Private Sub TrackAsync_Callback(ByVal asynchronousResult As System.IAsyncResult)
        'declare a Net.HttpWebResponse object
        Dim myHttpWebRequest As Net.HttpWebRequest
        Dim myWebResponse As Net.HttpWebResponse

        Try
            ' Guards against a missing or foreign state object before the implicit cast on the
            ' next line.
            If (Not asynchronousResult Is Nothing AndAlso Not asynchronousResult.AsyncState Is Nothing AndAlso TypeOf asynchronousResult.AsyncState Is Net.HttpWebRequest) Then
                myHttpWebRequest = asynchronousResult.AsyncState
                'end the Async call
                myWebResponse = myHttpWebRequest.EndGetResponse(asynchronousResult)
                ' Closing matters even though the body is not read, because an unclosed response
                ' keeps the connection busy.
                If Not myWebResponse Is Nothing Then
                    'close the stream object
                    myWebResponse.Close()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Funzione per il tracciamento delle attività"

    ''' <summary>
    ''' Remembers the last tutorial ID in mintLastIDPillola and opens the player for the entry of
    ''' VideoPilloleEC700v9 at that index, using its file and title in a 1000 by 600 window.
    ''' YTPlayerPlayCallback then records the playback.
    ''' </summary>
    Friend Sub ShowVideopillola(ByVal vintIDPillola As Integer)
        mintLastIDPillola = vintIDPillola
        ShowYTPlayer(VideoPilloleEC700v9(vintIDPillola).file, False, 1000, 600, VideoPilloleEC700v9(vintIDPillola).title, True, AddressOf YTPlayerPlayCallback)
    End Sub

    Private Sub YTPlayerPlayCallback(ByVal videoID As String)
        ' Playback is logged as a Video action, with the video ID as the action data.
        TrackAction(EcSystem.eTrackActionTypes.Video, videoID)
    End Sub

    ''' <summary>
    ''' Fire-and-forget action tracking. Key data is loaded on demand, the executable's version
    ''' information is cached in mobjFileVersion on first use, and then EcSystem.TrackAction
    ''' receives the executable name without extension, the product version parts and the key
    ''' fields; any failure is swallowed.
    ''' </summary>
    Friend Sub TrackAction(ByVal veActionType As EcSystem.eTrackActionTypes, ByVal data As String)
        Try
            ' Fills mstrUserCode, mintKeyType, mstrKeySerial and mstrKeyInfo before they are
            ' passed on; it does nothing when they are already set.
            GetKeyDataXEC711()
            If mobjFileVersion Is Nothing Then mobjFileVersion = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
            EcSystem.TrackAction(Path.GetFileNameWithoutExtension(Application.ExecutablePath), mobjFileVersion.ProductMajorPart, mobjFileVersion.ProductMinorPart, mobjFileVersion.ProductPrivatePart, mstrUserCode, mintKeyType, mstrKeySerial, veActionType, data, mstrKeyInfo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tracking dell'azione specififa
    ''' </summary>
    ''' <param name="veActionType">Tipo di azione</param>
    ''' <param name="data">Dati specifici per l'azione</param>
    ''' <returns>Status msg</returns>
    Friend Function TrackActionWait(ByVal veActionType As EcSystem.eTrackActionTypes, ByVal data As String) As Integer
        ' -1 is the result for any failure: an exception, or no response from
        ' EcSystem.TrackActionWait.
        Dim mintRet As Integer = -1
        Try
            GetKeyDataXEC711()
            If mobjFileVersion Is Nothing Then mobjFileVersion = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
            ' Unlike TrackAction, the application name comes from the version resource's
            ' OriginalFilename, not from the executable path on disk.
            Dim myResp As System.Net.HttpWebResponse = _
                EcSystem.TrackActionWait(Path.GetFileNameWithoutExtension(mobjFileVersion.OriginalFilename), mobjFileVersion.ProductMajorPart, mobjFileVersion.ProductMinorPart, mobjFileVersion.ProductPrivatePart, mstrUserCode, mintKeyType, mstrKeySerial, veActionType, data, mstrKeyInfo)
            If myResp IsNot Nothing Then
                ' The HTTP status is returned as its numeric value (for example 200 for OK), and
                ' the response is closed at once because only the code is needed.
                mintRet = myResp.StatusCode
                myResp.Close()
            End If
        Catch ex As Exception
        End Try
        Return mintRet
    End Function
    ''' <summary>
    ''' Loads the licence key data only when one of the three fields is still missing (key type
    ''' below zero, empty serial or empty user code). If the licence file is absent or the check
    ''' fails, the fields stay unset and the next tracking call tries again.
    ''' </summary>
    Private Sub GetKeyDataXEC711()
        If mintKeyType < 0 OrElse mstrKeySerial.Length = 0 OrElse mstrUserCode.Length = 0 Then
            ' The product code is set on EcHwk before the licence check, which runs against it.
            EcHwk.KeyProduct = CInt(EcDitte.eProdType.EC500v7)
            ' The licence file EC.lic is looked for in the folder read from the "INSTALLAZIONE"
            ' entry of the "EC-Menu" section.
            Dim strLicPath As String = AddSlash(IniGetPath("EC-Menu", "INSTALLAZIONE")) & "EC.lic"
            If File.Exists(strLicPath) Then
                Dim strSerialNumber As String = ""
                Dim strHdSerialNumber As String = ""
                Dim aintProdotti As Integer()
                ' mstrUserCode is passed to the check directly; key type, serial and info are read
                ' only when the check returns True.
                If EcHwk.Hwk(strSerialNumber, strHdSerialNumber, mstrUserCode, strLicPath, "D", aintProdotti) Then
                    'Recupero i dati della chiave
                    Dim strKeyExpiration As String = ""
                    ' The expiration value is read but not kept, because tracking sends only type,
                    ' serial and info.
                    EcHwk.ReadKeyData(mintKeyType, mstrKeySerial, strKeyExpiration, mstrKeyInfo)
                End If
            End If
        End If
    End Sub

#End Region


#Region "Sub-routine documentate in classe clsArchiviNew"
    ''' <summary>
    ''' Opens the management window limited to one company (mintGestDitteID) over the archives in
    ''' maeGestDitteArch. Nothing happens unless ReadSettingsDat succeeds. The shared filters are
    ''' saved, replaced by per-archive company filters and restored afterwards.
    ''' </summary>
    Public Sub GestioneDitta(ByVal frmOwner As IWin32Window)
        If ReadSettingsDat() Then
            ' Shows the wait cursor while the archives and the form are prepared.
            Cursor.Current = Cursors.WaitCursor

            gfrmOwner = frmOwner

            'Salvo le condizioni di filtro correnti 
            mobjStack.Push(FiltroElementi) 'Indice 0
            ' The push order must mirror the four Pops at the end, which restore the values in
            ' reverse.
            mobjStack.Push(FiltroGruppi) 'Indice 1
            mobjStack.Push(OrdinamentoElementi) 'Indice 2
            mobjStack.Push(OrdinamentoGruppi) 'Indice 3

            'Imposto i filtri per la gestione della ditta

            FiltroElementi = Nothing

            ' FiltroGruppi is keyed by archive number, and each value is a condition in which @n@
            ' names the field at position n.
            FiltroGruppi = New Hashtable

            ' Builds one group filter for each archive being managed, so that every archive shows
            ' only rows linked to the current company.
            For intCiclo As Integer = maeGestDitteArch.GetLowerBound(0) To maeGestDitteArch.GetUpperBound(0)

                Dim aintCodTabella(1) As Integer
                Dim aintListaCampi(18) As Integer

                aintCodTabella = modUtility.creaCodTabella(maeGestDitteArch(intCiclo))
                aintListaCampi = modUtility.creaArrayCampi(maeGestDitteArch(intCiclo), aintCodTabella(0))

                ' For Impianti the company condition also hides records whose state is
                ' AggiuntoDaUtente, Eliminato or 0.
                If maeGestDitteArch(intCiclo) = EcDitte.eArcDB.Impianti Then
                    FiltroGruppi.Add(CInt(maeGestDitteArch(intCiclo)), String.Format("@{0}@ = {1} AND @{2}@<>{3} AND @{2}@<>{4} AND @{2}@<>0", aintListaCampi(1), mintGestDitteID, CInt(EcDitte.eImpiantiFields.CodStatoRecord), CInt(EcDitte.eStatiRecord.AggiuntoDaUtente), CInt(EcDitte.eStatiRecord.Eliminato)))
                ElseIf maeGestDitteArch(intCiclo) = EcDitte.eArcDB.Ditte Then
                    ' Ditte filters on its first listed field (index 0) instead of index 1 used by
                    ' the other archives. For example, if that field is 2 and the company is 42,
                    ' the filter is "@2@ = 42".
                    FiltroGruppi.Add(CInt(maeGestDitteArch(intCiclo)), String.Format("@{0}@ = {1}", aintListaCampi(0), mintGestDitteID))
                Else
                    FiltroGruppi.Add(CInt(maeGestDitteArch(intCiclo)), String.Format("@{0}@ = {1}", aintListaCampi(1), mintGestDitteID))
                End If


            Next

            ' Orderings are cleared so that the window uses its default sorting; the caller's
            ' values come back from the stack.
            OrdinamentoElementi = Nothing

            OrdinamentoGruppi = Nothing

            ' Company management always works on the user (US) archives, with no preselected
            ' archive and neither multi-selection nor read-only.
            Dim fViewModel As New clsViewModel(EcDitte.eArcType.US, maeGestDitteArch, modConstants.eCodFinestra.GestioneDitta, -1, "", False, False)
            Dim fArchivi As frmArchiviNew = fViewModel.FormArchivi
            ' ResumeArchState runs only when the form was actually built and shown.
            If fArchivi IsNot Nothing Then
                fArchivi.ShowDialog(frmOwner)
                'Libero gli arrieri

                ResumeArchState(maeGestDitteArch, EcDitte.eArcType.US)
            End If

            'Ripristino le condizioni di filtro cor
            OrdinamentoGruppi = DirectCast(mobjStack.Pop(), Hashtable)
            ' Pops in reverse push order: Ordinamento ones first, then Filtro ones.
            OrdinamentoElementi = DirectCast(mobjStack.Pop(), Hashtable)
            FiltroGruppi = DirectCast(mobjStack.Pop(), Hashtable)
            FiltroElementi = DirectCast(mobjStack.Pop(), Hashtable)

        End If
    End Sub

    ''' <summary>
    ''' Opens the general management window for the given archives. The current filters are saved,
    ''' group filters are installed that hide deleted rows and the new-company placeholder row, the
    ''' caller's orderings are applied, and after the dialog everything is restored.
    ''' </summary>
    Public Sub Gestione(ByVal frmOwner As IWin32Window, ByVal vshtArchivi() As EcDitte.eArcDB, ByVal vblnAllReadOnly As Boolean, Optional ByVal vobjOrderG As Hashtable = Nothing, Optional ByVal vobjOrderI As Hashtable = Nothing, Optional ByVal vobjArcType As EcDitte.eArcType = EcDitte.eArcType.None)

        ' Shows the wait cursor while the archives and the form are prepared.
        Cursor.Current = Cursors.WaitCursor

        gfrmOwner = frmOwner

        'Salvo le condizioni di filtro correnti 
        mobjStack.Push(FiltroElementi) 'Indice 0
        ' Same save order as the other entry points: element filter, group filter, element order,
        ' group order.
        mobjStack.Push(FiltroGruppi) 'Indice 1
        mobjStack.Push(OrdinamentoElementi) 'Indice 2
        mobjStack.Push(OrdinamentoGruppi) 'Indice 3
        FiltroElementi = Nothing
        ' A fresh table replaces the caller's group filters; the caller's table is restored from
        ' the stack afterwards.
        FiltroGruppi = New Hashtable
        'Filtro i gruppi per escludere quelli cancellati
        FiltroGruppi.Add(0, String.Format("@{0}@ <> {1} AND (@{2}@ <> '- inserimento nuova ditta -' OR @{2}@ IS NULL)", 0.ToString.Trim, -1, 1.ToString.Trim))

        ' For Impianti, records whose state is AggiuntoDaUtente, Eliminato or 0 are left out,
        ' without any company condition.
        FiltroGruppi.Add(CInt(EcDitte.eArcDB.Impianti), String.Format("@{0}@<>{1} AND @{0}@<>{2} AND @{0}@<>0", CInt(EcDitte.eImpiantiFields.CodStatoRecord), CInt(EcDitte.eStatiRecord.AggiuntoDaUtente), CInt(EcDitte.eStatiRecord.Eliminato)))
        OrdinamentoElementi = vobjOrderI
        OrdinamentoGruppi = vobjOrderG
        ' vblnAllReadOnly is handed to the view model, which builds the form for the Gestione
        ' window code.
        Dim fViewModel As New clsViewModel(vobjArcType, vshtArchivi, modConstants.eCodFinestra.Gestione, -1, "", False, vblnAllReadOnly)
        Dim fArchivi As frmArchiviNew = fViewModel.FormArchivi
        If fArchivi IsNot Nothing Then
            fArchivi.ShowDialog(frmOwner)
            'Libero gli arrieri
            ResumeArchState(vshtArchivi, vobjArcType)
        End If

        'Ripristino le condizioni di filtro cor
        OrdinamentoGruppi = DirectCast(mobjStack.Pop(), Hashtable)
        ' Restores in reverse order of the pushes above, so each table gets its own saved value
        ' back.
        OrdinamentoElementi = DirectCast(mobjStack.Pop(), Hashtable)
        FiltroGruppi = DirectCast(mobjStack.Pop(), Hashtable)
        FiltroElementi = DirectCast(mobjStack.Pop(), Hashtable)
    End Sub
    Public Sub Gestione(ByVal frmOwner As IWin32Window, ByVal vshtArchivi() As EcDitte.eArcDB, Optional ByVal vobjOrderG As Hashtable = Nothing, Optional ByVal vobjOrderI As Hashtable = Nothing, Optional ByVal vobjArcType As EcDitte.eArcType = EcDitte.eArcType.None)
        ' Overload that opens management with editing allowed (read-only False).
        Gestione(frmOwner, vshtArchivi, False, vobjOrderG, vobjOrderI, vobjArcType)
    End Sub

    Public Function Selezione(ByVal frmOwner As IWin32Window, ByVal vshtArchivi() As EcDitte.eArcDB, Optional ByVal vshtArcSel As Short = -1, Optional ByVal vblnMultiSelection As Boolean = False, Optional ByVal vobjECArch As EcDitte.eArcType = EcDitte.eArcType.None, Optional ByVal vstrSelected As String = "", Optional ByVal vobjWhereG As Hashtable = Nothing, Optional ByVal vobjOrderG As Hashtable = Nothing, Optional ByVal vobjWhereI As Hashtable = Nothing, Optional ByVal vobjOrderI As Hashtable = Nothing) As Long
        ' Single-page selection: IntSelezione receives False, so the group table code at index 1
        ' is used and the chosen group is selected.
        Return IntSelezione(False, frmOwner, vshtArchivi, vshtArcSel, vblnMultiSelection, vobjECArch, vstrSelected, vobjWhereG, vobjOrderG, vobjWhereI, vobjOrderI)
    End Function
    Public Function SelezionePag(ByVal frmOwner As IWin32Window, ByVal vshtArchivi() As EcDitte.eArcDB, Optional ByVal vshtArcSel As Short = -1, Optional ByVal vblnMultiSelection As Boolean = False, Optional ByVal vobjECArch As EcDitte.eArcType = EcDitte.eArcType.None, Optional ByVal vstrSelected As String = "", Optional ByVal vobjWhereG As Hashtable = Nothing, Optional ByVal vobjOrderG As Hashtable = Nothing, Optional ByVal vobjWhereI As Hashtable = Nothing, Optional ByVal vobjOrderI As Hashtable = Nothing) As Long
        ' Paged selection: IntSelezione receives True, so the table code at index 0 is used and
        ' CurrentRecord is kept as the current group.
        Return IntSelezione(True, frmOwner, vshtArchivi, vshtArcSel, vblnMultiSelection, vobjECArch, vstrSelected, vobjWhereG, vobjOrderG, vobjWhereI, vobjOrderI)
    End Function
    ''' <summary>
    ''' Shared selection logic. It returns 0 only when the user confirms with OK and FiltraDati
    ''' succeeds for the archive chosen in the view model, and 1 otherwise. The shared filters and
    ''' orderings are replaced for the dialog and restored afterwards.
    ''' </summary>
    Friend Function IntSelezione(ByVal vblnSelPagina As Boolean, ByVal frmOwner As IWin32Window, ByVal vshtArchivi() As EcDitte.eArcDB, Optional ByVal vshtArcSel As Short = -1, Optional ByVal vblnMultiSelection As Boolean = False, Optional ByVal vobjECArch As EcDitte.eArcType = EcDitte.eArcType.None, Optional ByVal vstrSelected As String = "", Optional ByVal vobjWhereG As Hashtable = Nothing, Optional ByVal vobjOrderG As Hashtable = Nothing, Optional ByVal vobjWhereI As Hashtable = Nothing, Optional ByVal vobjOrderI As Hashtable = Nothing) As Long

        Cursor.Current = Cursors.WaitCursor
        Dim mobjViewModel As clsViewModel
        ' 1 is the "nothing selected" result; it changes to 0 only after a confirmed selection
        ' that filters successfully.
        Dim mlngRetVal As Long = 1

        gfrmOwner = frmOwner

        'Salvo le condizioni di filtro correnti e l'ultimo gruppo selezionato
        mobjStack.Push(FiltroElementi) 'Indice 0
        mobjStack.Push(FiltroGruppi) 'Indice 1
        mobjStack.Push(OrdinamentoElementi) 'Indice 2
        mobjStack.Push(OrdinamentoGruppi) 'Indice 3

        FiltroElementi = vobjWhereI
        ' The group filter table is cloned so that the clause added below does not change the
        ' caller's Hashtable.
        FiltroGruppi = If(vobjWhereG Is Nothing, Nothing, DirectCast(vobjWhereG.Clone(), Hashtable))

        'Filtro i gruppi per escludere quelli cancellati
        Dim mstrClauWhere As String = String.Format("@{0}@ <> {1} AND (@{2}@ <> '- inserimento nuova ditta -' OR @{2}@ IS NULL)", 0.ToString.Trim, -1, 1.ToString.Trim)
        If FiltroGruppi Is Nothing Then FiltroGruppi = New Hashtable
        If FiltroGruppi.ContainsKey(0) Then
            ' A caller condition under key 0 is kept and combined with AND. For example, "@3@ = 1"
            ' becomes "@3@ = 1 AND @0@ <> -1 AND (...)".
            FiltroGruppi(0) = modUtility.checkString(FiltroGruppi(0)) & " AND " & mstrClauWhere
        Else
            FiltroGruppi.Add(0, mstrClauWhere)
        End If

        OrdinamentoElementi = vobjOrderI
        OrdinamentoGruppi = vobjOrderG

        ' The window code follows the paging flag, and the preselected archive, preselected text
        ' and multi-selection flag go to the view model unchanged.
        mobjViewModel = New clsViewModel(vobjECArch, vshtArchivi, IIf(vblnSelPagina, eCodFinestra.SelezionePag, eCodFinestra.Selezione), vshtArcSel, vstrSelected, vblnMultiSelection, False)
        Dim mfrmArchivi As frmArchiviNew = mobjViewModel.FormArchivi

        If mfrmArchivi IsNot Nothing Then



            If mfrmArchivi.ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                Dim mblnFiltered As Boolean = False

                If vblnSelPagina Then
                    ' Paged mode filters the table whose code is at index 0 of creaCodTabella,
                    ' using the view model's WhereXFiltra condition.
                    mblnFiltered = FiltraDati(mobjViewModel.CurrentArchive, CType(modUtility.creaCodTabella(mobjViewModel.CurrentArchive)(0), EcDitte.eArcTable), mobjViewModel.CurrentArchiveType, mobjViewModel.WhereXFiltra, String.Empty)

                Else
                    ' Non-paged mode filters the table whose code is at index 1 instead.
                    mblnFiltered = FiltraDati(mobjViewModel.CurrentArchive, CType(modUtility.creaCodTabella(mobjViewModel.CurrentArchive)(1), EcDitte.eArcTable), mobjViewModel.CurrentArchiveType, mobjViewModel.WhereXFiltra, String.Empty)
                End If
                If mblnFiltered Then
                    mlngRetVal = 0
                    If vblnSelPagina Then
                        ' In paged mode the record left current by FiltraDati becomes
                        ' mobjCurrentGroup.
                        mobjCurrentGroup = CurrentRecord
                    Else
                        ' Archive 0 is skipped, so a group is selected only when a real archive
                        ' was chosen.
                        If mobjViewModel.CurrentArchive <> 0 Then
                            selezionaGruppo(mobjViewModel.CurrentArchive, modUtility.creaCodTabella(mobjViewModel.CurrentArchive), mobjViewModel.CurrentArchiveType)
                        End If
                    End If
                End If
            End If
            'Libero gli arrieri solo se ho richiesto un archivio in selezione o sono in paginazione
            ResumeArchState(vshtArchivi, vobjECArch)
        End If

        'Ripristino le condizioni di filtro cor
        OrdinamentoGruppi = DirectCast(mobjStack.Pop(), Hashtable)
        ' The filters are restored whether or not a selection was made; this block runs on every
        ' path that does not throw.
        OrdinamentoElementi = DirectCast(mobjStack.Pop(), Hashtable)
        FiltroGruppi = DirectCast(mobjStack.Pop(), Hashtable)
        FiltroElementi = DirectCast(mobjStack.Pop(), Hashtable)

        Return mlngRetVal
    End Function


    Public Function controlloDitteInesistenti() As Integer
        Return 0
    End Function

    'SRI (Stampa Report Integrata)
    Public Sub Stampa(Optional ByVal vshtArchivi() As Integer = Nothing, Optional ByVal vobjECArch As EcDitte.eArcType = EcDitte.eArcType.None)
        ' A new Form object is passed as the owner of every report printed in the loop.
        Dim frmOwner As New Form
        ' A Nothing array is treated as empty, so nothing is printed.
        For Each intArchivio As Integer In If(vshtArchivi, New Integer() {})
            'Apro l'archivio se non è già aperto, come EsportaXML
            If Not TabArchivi.ContainsKey(intArchivio) Then
                ' The archive is opened in selection mode with the last argument False before
                ' printing; already opened archives are reused.
                ApriArchivio(CType(intArchivio, EcDitte.eArcDB), vobjECArch, eCodFinestra.Selezione, False)
            End If
            modStampe.StampaArchivio(CType(intArchivio, EcDitte.eArcDB), vobjECArch, TipoStampa.Archivio, frmOwner)
        Next
    End Sub
#End Region

#Region "Da spostare"
    ''' <summary>
    ''' Lets the user pick an insulation thickness. CodSpessIsol and ValSpessIsol are set and 0 is
    ''' returned on OK; 1 is returned on cancel or when an archive cannot be opened. ValSpessIsol
    ''' also passes the current value into the form.
    ''' </summary>
    Public Function selectSpessIsolante(ByVal hWndOwner As Integer, ByVal vobjECArch As EcDitte.eArcType, ByVal CodIsol As Integer, ByRef CodSpessIsol As Integer, ByRef ValSpessIsol As Double) As Integer


        Dim mintLngKey As Integer
        ' Each ApriArchivio result is combined with And, so a single failed open makes the whole
        ' call return 1.
        Dim mblnOk As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        'Inizializzo la struttura degli archivi
        ARCHIVIOInit(False, True)
        'Vedo se sono in edicola
        If vobjECArch = 0 Then
            'Se procedo in edicola, devo aprire anche gli archivi dell'utente
            mintLngKey = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Isolanti)
            ' The EC Isolanti and Ditte archives are opened only when vobjECArch is 0 and they are
            ' not already in TabArchivi.
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Isolanti, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            mintLngKey = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
        End If
        If mblnOk Then
            ' The archive key is type * 100 + archive number; with type 0 it is simply the
            ' Isolanti value. The thickness table is taken from that archive's Dettagli table.
            Dim mobjSpessIso As clsTabSpessoriIsolanti = DirectCast(TabArchivi(CInt(vobjECArch) * 100 + EcDitte.eArcDB.Isolanti), clsGenericArchive).TrovaTabella(EcDitte.eArcTable.Dettagli)
            ' Using disposes the dialog on every exit path, including the OK branch that copies
            ' the results out.
            Using mfrmSpess As New frmSpessoreIsolanti(CodIsol, mobjSpessIso, False, mobjSpessIso.DataBase.DBConnection, ValSpessIsol)
            With mfrmSpess
                .Selectable = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The ByRef outputs change only on OK; on cancel the caller's values stay as
                    ' they were.
                    CodSpessIsol = .CodSpessoreSelezionato
                    ValSpessIsol = .SpessoreSelezionato
                    selectSpessIsolante = 0
                Else
                    selectSpessIsolante = 1
                End If
            End With
            End Using
        Else
            ' The wait cursor is reset only on this failure path; the success path leaves it to
            ' the dialog.
            Cursor.Current = Cursors.Default
            selectSpessIsolante = 1
        End If
    End Function
    ''' <summary>
    ''' Funzione che permette di far visualizzare l'immagine per il componente
    ''' attualmente visualizzato
    ''' </summary>
    Public Function MostraImmagineComponente(ByVal hWndOwner As Integer, ByVal vobjECArch As EcDitte.eArcType, ByVal vobjArchNum As EcDitte.eArcDB, ByVal CodComp As Integer) As Integer
        ' Starts at 1 so that a failed or skipped SelezionaDato still leaves the "not found"
        ' value.
        Dim mlngRet As Long = 1
        'Dichiarazione variabili
        Cursor.Current = Cursors.WaitCursor
        ' Stays empty for archive types other than EC or US, which makes the function return 1
        ' without looking anything up.
        Dim mstrPathImmagini As String = String.Empty
        Dim mblnOk As Boolean = True

        'Inizializzo la struttura degli archivi
        ARCHIVIOInit(False, True)

        'Vedo se sono in edicola
        If vobjECArch = EcDitte.eArcType.EC Then
            ' Each of the EC and US branches picks its image root and then opens the component
            ' archive and Ditte, unless they are already open.
            mstrPathImmagini = AddSlash(PathECImages)
            Dim mintLngKey As Integer = checkArcType(EcDitte.eArcType.EC, vobjArchNum)
            If Not TabArchivi.ContainsKey(mintLngKey) Then
                mblnOk = mblnOk And ApriArchivio(vobjArchNum, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            If mblnOk Then
                mintLngKey = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
                If Not TabArchivi.ContainsKey(mintLngKey) Then
                    mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
                End If
            End If
        ElseIf vobjECArch = EcDitte.eArcType.US Then
            mstrPathImmagini = AddSlash(PathUSImages)
            Dim mintLngKey As Integer = checkArcType(EcDitte.eArcType.US, vobjArchNum)
            If Not TabArchivi.ContainsKey(mintLngKey) Then
                mblnOk = mblnOk And ApriArchivio(vobjArchNum, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            If mblnOk Then
                mintLngKey = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
                If Not TabArchivi.ContainsKey(mintLngKey) Then
                    mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
                End If
            End If
        End If
        ' Lookup happens only when every needed archive opened and an image root was chosen.
        If mblnOk AndAlso mstrPathImmagini.Length > 0 Then
            Dim mstrIDMarca As String = String.Empty
            Dim mstrImmaginePIF As String = String.Empty
            Dim aintCodTabella(1) As Integer
            Dim aintPosCampoPIF(1) As Integer
            Dim mintPosCampoIDMarca As Integer

            ' Index 0 of these arrays refers to the group table and index 1 to the detail table; a
            ' negative detail position means that archive has no detail image field.
            aintCodTabella = CreaCodTabella(CInt(vobjArchNum))
            aintPosCampoPIF = CreaCodCampoImgPath(CInt(vobjArchNum))
            mintPosCampoIDMarca = creaCodCampoIDMarca(CInt(vobjArchNum))

            ' The group that owns CodComp is selected first; its brand ID and group image are read
            ' from CurrentRecord.
            mlngRet = SelezionaDato(vobjArchNum, aintCodTabella(0), vobjECArch, GetGruppoDaElemento(CodComp))
            If mlngRet = 0 Then
                If (Not CurrentRecord Is Nothing AndAlso CurrentRecord.ContainsKey(mintPosCampoIDMarca)) Then
                    mstrIDMarca = CurrentRecord.Item(mintPosCampoIDMarca)
                Else
                    mstrIDMarca = ""
                End If
                If (Not CurrentRecord Is Nothing AndAlso CurrentRecord.ContainsKey(aintPosCampoPIF(0))) Then
                    mstrImmaginePIF = CurrentRecord.Item(aintPosCampoPIF(0))
                Else
                    mstrImmaginePIF = ""
                End If
            End If
            'Verifico se ho trovato l'immagine, devo andare sul dettagli ed eventualmente sulle righe
            If mstrIDMarca.Length > 0 Then
                If aintPosCampoPIF(1) >= 0 Then
                    ' The detail record for CodComp is then selected; its image, when not empty,
                    ' replaces the group image.
                    mlngRet = SelezionaDato(vobjArchNum, aintCodTabella(1), vobjECArch, CodComp)

                    If mlngRet = 0 Then
                        Dim mstrImmaginePIFRighe As String = String.Empty
                        If (Not CurrentRecord Is Nothing AndAlso CurrentRecord.ContainsKey(aintPosCampoPIF(1))) Then
                            mstrImmaginePIFRighe = CurrentRecord.Item(aintPosCampoPIF(1))
                        Else
                            mstrImmaginePIFRighe = ""
                        End If
                        ' For example, group image "g.png" with detail image "d.png" shows
                        ' "d.png"; an empty detail image keeps "g.png".
                        If mstrImmaginePIFRighe.Length > 0 Then mstrImmaginePIF = mstrImmaginePIFRighe
                    End If
                End If
            Else
                mstrImmaginePIF = String.Empty
            End If
            'Verifico di avere l'immagine: 
            'nel caso in cui NON CI SIA, mando un msg che specifica il tipo di componente; stiamo cercando anche nei compomenti di EC "pobero"
            'nel caso in cui ci sia, mostriamo l'immagine
            If mstrImmaginePIF.Length > 0 Then
                'Sono sicuro di avere l'immagine e la visualizzo
                Dim mfrmTemp As New frmIMG(mstrPathImmagini & AddSlash(mstrIDMarca), mstrImmaginePIF, False, vobjArchNum, vobjECArch, CInt(mstrIDMarca))
                ' Shows the image scaled to the window, modally, then releases the form and
                ' reports 0.
                mfrmTemp.stretchImage = True
                mfrmTemp.ShowDialog()
                mfrmTemp.Dispose()
                Return 0
            Else
                'L'immagine non c'è e mando un msg
                Return 1
            End If
        Else
            ' Resets the wait cursor here because no dialog will be shown.
            Cursor.Current = Cursors.Default
            'Come risultato di questa funzione, mando il valore di default se non trovo nulla o se sbaglio qualcosa
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Lets the user choose a pump for a required flow rate and pressure drop. It opens the needed
    ''' archives, shows the choice dialog, and on OK selects the chosen pump and its group. CodPompa
    ''' is set only when both selections return 0; the result is 1 on cancel or open failure, or
    ''' otherwise the first non-zero selection result.
    ''' </summary>
    Public Function ScegliPompa(ByVal frmOwner As IWin32Window, ByVal vobjECArch As EcDitte.eArcType, ByVal Portata As Double, ByVal Dp As Double, ByRef CodPompa As Integer, ByVal vintImpieghi As Integer, ByVal vblnImpieghiTutti As Boolean) As Long

        Dim mintLngKey As Integer
        Dim mblnOk As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        'Inizializzo la struttura degli archivi
        ARCHIVIOInit(False, True)
        'Vedo se sono in edicola
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.EC Then
            'Se procedo in edicola, devo aprire anche gli archivi dell'utente
            mintLngKey = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Pompe)
            ' None or EC opens the EC Pompe and Ditte archives; None opens the US ones as well
            ' below, so both sources are available.
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            mintLngKey = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
        End If
        ' US, or None, adds the user's archives so that their own pump copies are included.
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.US Then 'Apro l'archivio della ditta per prendere eventuali copie personalizzate
            mintLngKey = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            mintLngKey = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(mintLngKey) Then mblnOk = mblnOk And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
        End If
        If mblnOk Then
            Using mfrmPompa As New frmSceltaPompaBase(vobjECArch, vintImpieghi, vblnImpieghiTutti)
            With mfrmPompa
                ' The form receives the required flow and head to match against the pump curves.
                .portataRich = Portata
                .dpRich = Dp
                If .ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                    ' The element is selected in the archive type reported by the form
                    ' (.intArchiveType), which can differ from vobjECArch when None was passed.
                    ScegliPompa = SelezionaDato(EcDitte.eArcDB.Pompe, EcDitte.eArcTable.Elementi, .intArchiveType, .lngCodicePompaScelta)
                    If ScegliPompa = 0 Then
                        ' The pump's group is selected only after its element was found, so both
                        ' records are current for the caller.
                        ScegliPompa = selezionaGruppo(EcDitte.eArcDB.Pompe, creaCodTabella(EcDitte.eArcDB.Pompe), .intArchiveType)
                        If ScegliPompa = 0 Then
                            'Mando la pompa scelta
                            CodPompa = .lngCodicePompaScelta
                        End If
                    End If
                Else
                    ScegliPompa = 1
                End If
            End With
            End Using
        Else
            ScegliPompa = 1
        End If
    End Function
    Public Function ScegliPompaExEx(ByVal frmOwner As IWin32Window, ByVal vobjECArch As EcDitte.eArcType, ByVal DatiCurve As Double(,)) As Long
        ' Delegates to the five-argument overload with 0 and False as the last two arguments.
        Return ScegliPompaExEx(frmOwner, vobjECArch, DatiCurve, 0, False)
    End Function

#End Region

End Module
End Namespace

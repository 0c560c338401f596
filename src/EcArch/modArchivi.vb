Option Strict On
Option Explicit On

Imports Valvano
Imports Valvano.EcSystem
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Module modArchivi
    Private mstrPathUSArch As String = String.Empty
    Private mstrPathCFGArch As String = String.Empty
    Private mtabArchivi As New Hashtable
    Private mintDitta As Integer = 0
    Private mstrDitta As String = String.Empty
    Private mlstData As New List(Of Hashtable)
    Private mintCurrent As Integer = 0
    Private mobjCurrentTable As eArcTable = eArcTable.None
    Private mobjCurrentArcType As eArcType = eArcType.None
    Private mobjCurrentGroup As Hashtable
    Private mintApertiEc As Integer = 0
    Private mintApertiUs As Integer = 0
    Private mobjConnectionEC As Common.DbConnection
    Private mobjConnectionUS As Common.DbConnection
    Private mobjConnectionCFG As Common.DbConnection
    Private mobjCurrArchive As eArcDB
    Private mobjFiltroGruppi As Hashtable
    Private mobjOrdinamentoGruppi As Hashtable
    Private mobjFiltroElementi As Hashtable
    Private mobjOrdinamentoElementi As Hashtable
    Private mobjStack As New Stack(Of Hashtable)
    Private mblnAlreadyInit As Boolean = False
    Private mblnInitializing As Boolean = False

    ''' <summary>
    ''' Both stack arrays are indexed directly by the eArcDB value, so every eArcDB used here must
    ''' lie in 0..35. The US stacks stay Nothing after an EC-only initialization.
    ''' </summary>
    Private maStackArchiviEC(35) As Stack(Of clsStackArchivioElem)
    Private maStackArchiviUS(35) As Stack(Of clsStackArchivioElem)
    Private mlogCheck As List(Of String)
    ''' <summary>
    ''' Owner dei form aperti dalle varie procedure dell'archivio.
    ''' Da inizializzare con un riferimento del form chiamante,
    ''' al fine di responsabilizzare la gestione dei form figlio
    ''' (cui lo stash si dovrà fare carico), facendo in modo che
    ''' i form possano venir ricollocati nell'ordine esatto rispetto
    ''' alle altre finestre
    ''' </summary>
    Friend gfrmOwner As IWin32Window = Nothing
    ''' <summary>
    ''' vettore contenente gli ID delle ditte di gestione archivi
    ''' centralizzati
    ''' </summary>
    Private maeGestDitteArch() As eArcDB = Nothing
    Private mintGestDitteID As Integer = -1
    Private mstrGestDitteMail As String = String.Empty
    Private meGestDitteFullArch As eGestDitteFullArch = eGestDitteFullArch.eFull
    Private mblnReadSettingsDat As Boolean = True
    Private mhtSyncList As Hashtable

    Private mstrFormTreeImagePath As String = ""
    Private mstrFormDetailsImagePath As String = ""
    Private mstrFormImageImagePath As String = ""
    Private mobjShowImageLock As Object

    Friend gintLastIDInserted As Integer
    Friend gblnNascondiFuoriProduzione As Boolean = False

    Private mintKeyType As Integer = -1

    Private mstrKeySerial As String = ""
    Private mstrUserCode As String = ""
    Private mobjFileVersion As FileVersionInfo = Nothing
    Private mintLastIDPillola As Integer = -1
    Private mstrKeyInfo As String = ""

    Private mstrCustomerCode As String = ""

    Private _PathECArchMode As ePathArcMode = ePathArcMode.eLocal
    Private _PathUSArchMode As ePathArcMode = ePathArcMode.eINI
    Private _IniFilePath As String = ""
    ''' <summary>
    ''' The settings file sits in the application's own folder, next to the executable.
    ''' </summary>
    Private _SettingsDatFolderPath As String = AddSlash(My.Application.Info.DirectoryPath) + "Settings.ArcEnable"
    Private _UseNativeSqlCeProvider As Boolean = False
    Private _AppLayout As ECTemplate.eAppLayout = ECTemplate.eAppLayout.eAppLayoutDefault

    Private _MaxSizeSchedaTecnica As Integer = 0
    Private _WebLinkText As String = "www.valvano.it"
    Private _WebLinkUrl As String = "http://www.valvano.it"
    Private _HelpEnabled As Boolean = True

    Private _ConfigWebAccessFromINI As Boolean = True
    Private _CanAccessTheWeb As Boolean = True
    Private _WebAccessURL As String = "http://utility.valvano.it/media/archivi"
    Private _WebAccessProxy As System.Net.IWebProxy = Nothing
    Private _WebAccessError As Boolean = False
    Private _ShowSchemi As Boolean = False
    Private _ShowVideopillole As Boolean = True


    ''' <summary>
    ''' Funzione per verificare la corrispondenza tra il numero di DB e la
    ''' dimensione dello Stack
    ''' </summary>
    Private Function ARCHIVIOInit(Optional ByVal vblnOnlyEc As Boolean = False, Optional ByVal vblnShowError As Boolean = True) As Boolean
        Dim blnRet As Boolean = True

        ' mblnInitializing guards against re-entry: a nested call made while initialization is
        ' still running skips all the work and returns True at once.
        If Not mblnAlreadyInit AndAlso Not mblnInitializing Then

            mblnInitializing = True

            Dim vntCounter As Integer

            ' Inizializzo i vettori di stack EC
            For vntCounter = maStackArchiviEC.GetLowerBound(0) To maStackArchiviEC.GetUpperBound(0)
                maStackArchiviEC(vntCounter) = New Stack(Of clsStackArchivioElem)()
            Next vntCounter

            ' Inizializzo i vettori di stack US
            If Not vblnOnlyEc Then
                For vntCounter = maStackArchiviUS.GetLowerBound(0) To maStackArchiviUS.GetUpperBound(0)
                    maStackArchiviUS(vntCounter) = New Stack(Of clsStackArchivioElem)()
                Next vntCounter
            End If

            ' imposto i path degli archivi
            SetPathArchivi(vblnOnlyEc)

            ' verifica che siamo abilitati all'uso del Sql provider nativo
            ' (da EcArch.ini)
            UseNativeSqlCeProvider = EcSystem.GetUseNativeSqlCeProviderFromIni("EcArch.ini")

            ' controlla che le maschere installate siano abilitate da chiave
            If vblnOnlyEc Then
                blnRet = modDBManagement.CheckVersioni(eArcType.EC, vblnShowError)
            Else
                ' -1 is passed instead of eEc, so the version check is not restricted to EC masks.
                blnRet = modDBManagement.CheckVersioni(eArcType.None, vblnShowError)
            End If

            ' bisogna escludere il check per i dati US
            mblnAlreadyInit = blnRet And Not vblnOnlyEc

            If blnRet Then
                Dim strTmp As String

                If ConfigWebAccessFromINI() Then
                    ' Only the exact value "1" enables web access. Any other text, including
                    ' "true", disables it. A missing key defaults to "1".
                    strTmp = EcSystem.IniGet("EcArch.ini", "Settings", "CanAccessTheWeb", "1")
                    If strTmp = "1" Then
                        CanAccessTheWeb = True
                    Else
                        CanAccessTheWeb = False
                    End If

                    If CanAccessTheWeb Then
                        ' The URL is normalized to end with "/" so relative media paths can be
                        ' appended directly.
                        WebAccessURL = EcSystem.AddSlash(EcSystem.IniGet("EcArch.ini", "Settings", "WebAccessURL", "http://utility.valvano.it/media/archivi"), "/"c)
                    End If
                End If

                ' The proxy is read whenever web access is allowed, even when the web settings did
                ' not come from the INI file.
                If CanAccessTheWeb Then
                    WebAccessProxy = ProxyManager.GetProxyIni
                End If

                ' The sync list and the image lock are created only after a successful check. If
                ' initialization failed they stay Nothing.
                mhtSyncList = New Hashtable
                mobjShowImageLock = New Object
            End If

            mblnInitializing = False

        End If

        Return blnRet
    End Function

    ' Imposta i path per i due archivi (l'eventuale L=link e' gestito internamente
    ' dall'apertura della connessione, qui si esegue solo il puntamento al path
    ' di installazione)
    Private Sub SetPathArchivi(Optional ByVal vblnOnlyEc As Boolean = False)
        SetPathArchiviCFG()
        ' dato che mstrPathArch non e' stato esplicitamente
        ' impostato (Set...) come accade per gli archivi civili e meccanici,
        ' si utilizza la stringa DB presente in GIT.INI per connettersi
        ' all'archivio dei dati editabili (EcArch, basi dati articoli, prezziari, ecc.)
        If Not vblnOnlyEc Then
            SetPathArchiviUS()
        End If

    End Sub

    Private Sub SetPathArchiviCFG()
        Select Case PathECArchMode
            Case ePathArcMode.eLocal
                ' Local mode always uses the shared application data folder, whatever the INI
                ' files contain.
                mstrPathCFGArch = AddSlash(GetECCommonAppDataPath) + "EcArchDitte\"
            Case ePathArcMode.eINI
                ' NOTA: estrarre l'archivio dati direttamente
                '       dalla stringa di connessione, all'interno del file .INI
                If PathECArchMode = ePathArcMode.eINI Then
                    ' An explicit IniFilePath takes precedence only when it is set and the file
                    ' exists. Otherwise the path comes from EcArch.ini.
                    If IniFilePath.Length > 0 AndAlso IO.File.Exists(IniFilePath) Then
                        mstrPathCFGArch = AddSlash(EcSystem.IniGet(IniFilePath, "PERCORSI", "INSTALLAZIONE", ""))
                    Else
                        mstrPathCFGArch = AddSlash(EcSystem.IniGetPath("EcArch.ini", "INSTALLAZIONE", "EcArchDitte"))
                    End If
                End If
        End Select
    End Sub

    Private Sub SetPathArchiviUS()
        'NOTA: gestione speciale x australia che, per ora, si lascia così:
        '1) x trial e ENG non devono modificare nulla e tutto verrà ricopiato da C:\ProgramData\EcArch\
        '2) in produzione (esclusa enterprise) non devono mai disporre di C:\ProgramData\EcArch\
        '   ma solo di una specifica cartella per progetto (creata ad hoc sul server di Milano)
        '   ed ogni operatore potrà accedere ad essa (analogamente a Enterprise).

        If EcSystem.IsTrial Then
            mstrPathUSArch = AddSlash(GetECCommonAppDataPath) + "EcArchDitte\US_ARCH\"
        Else
            Select Case PathUSArchMode
                Case ePathArcMode.eLocal
                    mstrPathUSArch = AddSlash(GetECCommonAppDataPath) + "EcArchDitte\US_ARCH\"
                Case ePathArcMode.eINI
                    If IniFilePath.Length > 0 AndAlso IO.File.Exists(IniFilePath) Then
                        mstrPathUSArch = AddSlash(AddSlash(EcSystem.IniGet(IniFilePath, "PERCORSI", "ARCHDITTEUT", "")) + "US_ARCH")
                    Else
                        mstrPathUSArch = AddSlash(EcSystem.IniGetPath("EcArch.ini", "ARCHDITTEUT", "") + "US_ARCH")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Ritorna tutte le basi dati allo stato precedente alla
    ''' chiamata a "CambiaDittaDB"
    ''' </summary>
    Private Function ResumeArchState(ByVal vaeArchList() As EcDitte.eArcDB, ByVal veArcType As eArcType) As Boolean
        Dim objElem As clsStackArchivioElem
        Dim ret As Boolean = True

        ' At most one saved state is popped per archive and type. An empty stack leaves that
        ' archive as it is. The loop stops at the first failed InitArchivio, so later archives in
        ' the list are not restored.
        For Each elem As EcDitte.eArcDB In vaeArchList
            ' carica gli stack in base al tipo di archivio richiesto
            Select Case veArcType
                Case EcDitte.eArcType.EC
                    If maStackArchiviEC(elem).Count > 0 Then
                        objElem = maStackArchiviEC(elem).Pop()
                        ret = InitArchivio(elem, eArcType.EC, objElem.CodFinestra, objElem.AllReadOnly)
                    End If
                Case EcDitte.eArcType.US
                    If maStackArchiviUS(elem).Count > 0 Then
                        objElem = maStackArchiviUS(elem).Pop()
                        ret = InitArchivio(elem, eArcType.US, objElem.CodFinestra, objElem.AllReadOnly)
                    End If
                ' Any type other than eEc or eUt restores EC first, then US, only if the EC step
                ' succeeded.
                Case Else
                    If maStackArchiviEC(elem).Count > 0 Then
                        objElem = maStackArchiviEC(elem).Pop()
                        ret = InitArchivio(elem, eArcType.EC, objElem.CodFinestra, objElem.AllReadOnly)
                    End If
                    If ret AndAlso maStackArchiviUS(elem).Count > 0 Then
                        objElem = maStackArchiviUS(elem).Pop()
                        ret = InitArchivio(elem, eArcType.US, objElem.CodFinestra, objElem.AllReadOnly)
                    End If
            End Select

            If Not ret Then
                Exit For
            End If
        Next elem

        Return ret
    End Function


    ''' <summary>
    ''' Salva in uno stack lo stato attuale dell'archivio passato come parametro
    ''' </summary>
    ''' <remarks>
    ''' Il salvataggio del path serve a gestire in seguito il problema della
    ''' presenza di archivi "all read only": Per gli archivi normali basta l'indicazione
    ''' della maschera attiva e l'indice del file letto, ma negli archivi "all read only"
    ''' bisogna utilizzare lo Stack per gestirne la necessità di chiusura, e il path
    ''' può dare una informazione supplementare in tal senso.
    ''' </remarks>
    Private Function SaveArchState(ByVal veArcDB As EcDitte.eArcDB, ByVal veArcType As eArcType, ByVal veCodFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean) As Boolean
        Dim objNewElem As clsStackArchivioElem

        Select Case veArcType
            Case EcDitte.eArcType.EC
                objNewElem = New clsStackArchivioElem(veCodFinestra, vblnAllReadOnly)
                maStackArchiviEC(veArcDB).Push(objNewElem)
            Case EcDitte.eArcType.US
                objNewElem = New clsStackArchivioElem(veCodFinestra, vblnAllReadOnly)
                maStackArchiviUS(veArcDB).Push(objNewElem)
            ' Any type other than eEc or eUt saves to both stacks. Each stack gets its own element
            ' instance.
            Case Else
                objNewElem = New clsStackArchivioElem(veCodFinestra, vblnAllReadOnly)
                maStackArchiviEC(veArcDB).Push(objNewElem)
                objNewElem = New clsStackArchivioElem(veCodFinestra, vblnAllReadOnly)
                maStackArchiviUS(veArcDB).Push(objNewElem)
        End Select

        Return True
    End Function

    Friend Function ApriArchivio(ByVal vobjArchivio As EcDitte.eArcDB, ByVal vobjTipoArc As EcDitte.eArcType, _
                        ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean) As Boolean
        Dim vintCont As Integer = 0

        ' Full initialization, including US stacks and paths. It runs its work only once after it
        ' succeeds.
        If Not ARCHIVIOInit() Then 'check per verificare che siano caricati tutti i DB
            Return False
        End If

        ' inizializza sempre la connessione al database 
        ' per definire alcune proprieta tra cui IDMarketing (magari il DB verra aggiornato)
        If Not ApriConnessioneCFG() Then
            Return False
        End If

        ' carica solo i dati che richiede il programma in modo da risparmiare banda
        Select Case vobjTipoArc
            ' Only the connection for the requested type is opened. Any other type opens no data
            ' connection and uses key 0.
            Case EcDitte.eArcType.EC
                vintCont = CType(vobjArchivio, Integer)
                If Not ApriConnessioneEC() Then
                    Return False
                End If
            Case EcDitte.eArcType.US
                ' US entries are keyed at value + 100 so they never collide with the EC entry of
                ' the same archive in mtabArchivi. For example, archive 3 is key 3 for EC and key
                ' 103 for US.
                vintCont = CInt(vobjArchivio) + 100

                If Not ApriConnessioneUS() Then
                    Return False
                End If
        End Select

        'Salva lo stato corrente, se presente ed e' un archivio sempre ReadOnly
        If mtabArchivi(vintCont) IsNot Nothing Then
            'se il tabarchivi (che in fondo e' lo stack)
            'contiene l'elemento corrente, ne salva lo stato in SaveArchState
            Call SaveArchState(vobjArchivio, vobjTipoArc, CType(mtabArchivi(vintCont), clsGenericArchive).TipoFinestra, CType(mtabArchivi(vintCont), clsGenericArchive).AllReadOnly)
        End If

        Return InitArchivio(vobjArchivio, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Function

    Private Function ApriConnessioneCFG() As Boolean
        If mobjConnectionCFG Is Nothing OrElse mobjConnectionCFG.State <> ConnectionState.Open Then
            Dim strTempPath As String = AddSlash(TempPath) + "DBConfig.sdf"

            Try
                ' FileMode.Create overwrites any earlier copy of the embedded database each time
                ' the connection has to be reopened. Changes made to the temporary copy do not
                ' survive a reopen.
                Dim objStream As New IO.FileStream(strTempPath, IO.FileMode.Create)
                Dim objWriter As New IO.BinaryWriter(objStream)
                objWriter.Write(My.Resources.DBConfig)
                objWriter.Flush()
                objWriter.Close()

                objStream.Close()
                objStream.Dispose()
            Catch ex As Exception

            End Try

            If IO.File.Exists(strTempPath) Then
                mobjConnectionCFG = apriConnessioneDB(strTempPath)

                If mobjConnectionCFG Is Nothing OrElse mobjConnectionCFG.State <> ConnectionState.Open Then
                    MsgBox(My.Resources.strModArchWarning02 + vbCrLf + vbCrLf + My.Resources.strPath + ": " + strTempPath + vbCrLf, MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                    Return False
                End If
            Else
                MsgBox(My.Resources.strModArchWarning04 + vbCrLf + vbCrLf + My.Resources.strPath + ": " + strTempPath + vbCrLf, MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                Return False
            End If
        End If

        Return True
    End Function

    Private Function ApriConnessioneEC() As Boolean
        If mobjConnectionEC Is Nothing OrElse mobjConnectionEC.State <> ConnectionState.Open Then
            ' PathECArch must be rooted. For a relative path GetPathRoot returns an empty string,
            ' and DriveInfo throws on it.
            Dim objDriveInfo As New IO.DriveInfo(IO.Path.GetPathRoot(PathECArch))

            ' The EC library is opened only from a fixed drive. Network, removable and optical
            ' drives are refused with a message.
            If objDriveInfo.DriveType <> IO.DriveType.Fixed Then
                MsgBox(My.Resources.strModArchWarning01 + vbCrLf + vbCrLf + My.Resources.strPath + ": " + PathECArch + vbCrLf + "DriveType: " + objDriveInfo.DriveType.ToString(), _
                       MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                Return False
            End If

            mobjConnectionEC = apriConnessioneDB(PathECArch + "ECLibrary.sdf")

            If mobjConnectionEC Is Nothing Then
                Return False
            End If
        End If

        Return True
    End Function

    Private Function ApriConnessioneUS() As Boolean
        ' Unlike the EC connection, there is no drive-type check here, so a network folder is
        ' accepted for user archives.
        If mobjConnectionUS Is Nothing OrElse mobjConnectionUS.State <> ConnectionState.Open Then
            ' mstrPathUSArch always ends with a separator, because every branch of
            ' SetPathArchiviUS passes through AddSlash.
            mobjConnectionUS = apriConnessioneDB(mstrPathUSArch + "ECLibrary.sdf")

            If mobjConnectionUS Is Nothing Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Determina se lavorare su evento o ut.
    ''' </summary>
    ''' <param name="vblnValvano">True=Valvano,False=MasterDitta</param>
    Private Function ApriConnessioneECoUS(ByVal vblnValvano As Boolean) As Boolean
        If vblnValvano Then
            Return ApriConnessioneEC()
        Else
            Return ApriConnessioneUS()
        End If
    End Function

End Module
End Namespace

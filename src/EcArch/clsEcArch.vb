' Exposes archive management, archive selection, plant-component selection, layer-structure tools,
' file dialogs, help and video players to COM clients through a single class. Nearly every public
' member converts COM-friendly arguments and forwards them to ModArchivi or another module.
' Integer codes become eArcType, eArcDB and other enums, Object arrays become typed arrays or
' hashtables, and window handles become clsWin32Window. Results come back as an Integer status or
' through ByRef parameters. The current record, group, archive and table are held as module-level
' state in ModArchivi, not in this class, and the getters here only read that state.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports EcArch.modConstants
Imports EcArch.modArchivi
Imports EcArch.modUtility
Imports Valvano
Imports Valvano.EcSystem
Imports Valvano.EcDitte
Imports Valvano.EcBase

Namespace EcArch
''' <summary>
''' The ComClass attribute takes its class, interface and events identities from the three constants
''' below. Registered COM clients bind to those GUIDs, so changing any of them makes this class a
''' different COM type for existing callers.
''' </summary>
<ComClass(clsEcArch.ClassId, clsEcArch.InterfaceId, clsEcArch.EventsId)> _
Public Class clsEcArch
    Public Const ClassId As String = "320ece93-02c9-41a6-bdd2-533a9657c5c7"
    Public Const InterfaceId As String = "e6965da2-518c-4b83-a088-5bcca9a86b1e"
    Public Const EventsId As String = "2b33419a-ae32-4ee9-a705-c68708060fc3"

    Dim mobjWhere As New System.Collections.Hashtable
    Dim mobjOrderBy As New System.Collections.Hashtable

#Region "GestioneMessaggi"
    ''' <summary>
    ''' The help file path is the manuals folder followed by strPDFName. ShowHelp receives that full
    ''' path and strPDFTopic as the topic, with no owner window.
    ''' </summary>
    Public Sub ApriHelpPDF(ByVal hWndOwner As Integer, ByVal strPDFName As String, ByVal strPDFTopic As String)
        Dim strHelpPDFPath As String = ""

        ' Trial installations take the manuals folder from the trial install path. Other
        ' installations read it from the INI entry, with ECMenu\Manuali passed as the last
        ' argument. Both branches pass through AddSlash before the file name is appended.
        If IsTrial = True Then
            strHelpPDFPath = AddSlash(GetTrialInstallPath()) & "EcMenu\Manuali\"
        Else
            strHelpPDFPath = AddSlash(IniGetPath("Ec-menu", "INSTALLAZIONE", "ECMenu\Manuali"))
        End If
        strHelpPDFPath = strHelpPDFPath & strPDFName


        Call ShowHelp(Nothing, strHelpPDFPath, strPDFTopic)

    End Sub
#End Region

#Region "Archivi"
    ''' <summary>
    ''' Restituisce 0 se il record corrente è valido
    ''' </summary>
    ''' <returns>0 se il record corrente è valido, 1 altrimenti</returns>
    ''' <remarks></remarks>
    Public Function IsCurrentRecordValid() As Integer
        ' The status is inverted from a Boolean test: 0 means a current record exists and 1 means
        ' none. COM callers therefore treat 0 as success.
        If IsNothing(ModArchivi.CurrentRecord) Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Uses the same 0/1 convention as IsCurrentRecordValid, applied to ModArchivi.CurrentGroup.
    ''' </summary>
    Public Function IsCurrentGroupValid() As Integer
        If IsNothing(ModArchivi.CurrentGroup) Then
            Return 1
        Else
            Return 0
        End If
    End Function

#End Region

#Region "Funzioni di calcolo e utility varie"
    ''' <summary>
    ''' vdblPortata, vdblDp and vdblKv are passed ByRef, so values written by ApriCalcoloKv reach
    ''' the caller. vlngOptionUM is narrowed with CShort, which throws OverflowException outside
    ''' -32768..32767. Because that argument is an expression, the callee receives a temporary and
    ''' any change it makes to it never returns to the caller.
    ''' </summary>
    Public Function CalcolaKv(ByVal hWndOwner As Integer, ByRef vdblPortata As Double, ByRef vdblDp As Double, ByRef vdblKv As Double, ByRef vlngOptionUM As Integer) As Integer
        Return CInt(ApriCalcoloKv(Nothing, vdblPortata, vdblDp, vdblKv, CShort(vlngOptionUM)))
    End Function

    ''' <summary>
    ''' The selected thickness code and value come back through CodSpessIsol and ValSpessIsol. The
    ''' Integer return is the status from selectSpessIsolante.
    ''' </summary>
    Public Function SelezioneSpessIsol(ByVal hWndOwner As Integer, ByVal ArchType As Integer, ByVal CodIsol As Integer, ByRef CodSpessIsol As Integer, ByRef ValSpessIsol As Double) As Integer
        Return ModArchivi.selectSpessIsolante(hWndOwner, CType(ArchType, eArcType), CodIsol, CodSpessIsol, ValSpessIsol)
    End Function

    ''' <summary>
    ''' The two Integer codes are cast to eArcType and eArcDB before forwarding. No range check is
    ''' made here, so an undefined code passes through as an enum value.
    ''' </summary>
    Public Function MostraImmagineComponente(ByVal hWndOwner As Integer, ByVal vobjECArch As Integer, ByVal vobjArchNum As Integer, ByVal CodComp As Integer) As Integer
        Return ModArchivi.MostraImmagineComponente(hWndOwner, CType(vobjECArch, eArcType), CType(vobjArchNum, eArcDB), CodComp)
    End Function
#End Region

#Region "Funzioni di selezione impianto termico"
    ''' <summary>
    ''' The archive type is copied into a local enum and passed ByRef, so the selection can change
    ''' it. It is then copied back into vobjECArch. For example, a caller passing 2 reads back
    ''' whatever archive the callee left in eArcScelto, say 4; without the copy-back the caller
    ''' would still see 2. The chosen code arrives in vobjGenCode.
    ''' </summary>
    Public Function ScegliGeneratore(ByVal frmOwner As Integer, ByRef vobjECArch As Integer, ByRef vobjGenCode As Integer, ByVal dblPotenzaRich As Double, ByVal PortataRich As Double, ByVal DpRich As Double, ByVal NumGeneratori As Integer) As Integer
        Dim eArcScelto As eArcType = CType(vobjECArch, eArcType)
        ScegliGeneratore = CInt(ModArchivi.ScegliGeneratore(Nothing, eArcScelto, vobjGenCode, dblPotenzaRich, PortataRich, DpRich, NumGeneratori))
        vobjECArch = eArcScelto
    End Function

    ''' <summary>
    ''' Uses the same copy-in/copy-out of the archive type as ScegliGeneratore, without the
    ''' generator count.
    ''' </summary>
    Public Function ScegliRefrigeratore(ByVal frmOwner As Integer, ByRef vobjECArch As Integer, ByRef vobjGenCode As Integer, ByVal dblPotenzaRich As Double, ByVal PortataRich As Double, ByVal DpRich As Double) As Integer
        Dim eArcScelto As eArcType = CType(vobjECArch, eArcType)
        ScegliRefrigeratore = CInt(ModArchivi.ScegliRefrigeratore(Nothing, eArcScelto, vobjGenCode, dblPotenzaRich, PortataRich, DpRich))
        vobjECArch = eArcScelto
    End Function

    ''' <summary>
    ''' Follows the ScegliGeneratore pattern. rintTempSorgFredda is also ByRef, and veServizio is
    ''' cast to ePompeCaloreServizio before forwarding.
    ''' </summary>
    Public Function ScegliPompaCalore(ByVal frmOwner As Integer, ByRef vobjECArch As Integer, ByRef vobjGenCode As Integer, ByRef rintTempSorgFredda As Integer, ByVal veServizio As Integer, ByVal dblPotenzaRich As Double, ByVal PortataRich As Double, ByVal DpRich As Double, ByVal vdblTempMandata As Double, ByVal vintNumGeneratori As Integer) As Integer
        Dim eArcScelto As eArcType = CType(vobjECArch, eArcType)
        ScegliPompaCalore = CInt(ModArchivi.ScegliPompaCalore(Nothing, eArcScelto, vobjGenCode, rintTempSorgFredda, CType(veServizio, modConstants.ePompeCaloreServizio), dblPotenzaRich, PortataRich, DpRich, vdblTempMandata, vintNumGeneratori))
        vobjECArch = eArcScelto
    End Function

    ''' <summary>
    ''' Lookup only, with no dialog. The two coefficients are returned through rdblCopGue and
    ''' rdblPu, and the function result is the callee's status.
    ''' </summary>
    Public Function GetPompaCaloreCopGuePu(ByVal vobjECArch As Integer, ByVal vobjGenCode As Integer, ByVal vintTempSorgfredda As Integer, ByVal vintTempSorgCalda As Integer, ByRef rdblCopGue As Double, ByRef rdblPu As Double) As Integer
        Return CInt(ModArchivi.GetPompaCaloreCopGuePu(CType(vobjECArch, eArcType), vobjGenCode, vintTempSorgfredda, vintTempSorgCalda, rdblCopGue, rdblPu))
    End Function

    ''' <summary>
    ''' Unlike its neighbours, this passes vobjECArch to ModArchivi as a plain Integer without an
    ''' enum cast. The pump head and curve description come back through DpPompa and DescrCurva.
    ''' </summary>
    Public Function GetDpPompa(ByVal vobjECArch As Integer, ByVal vobjPompaCode As Integer, ByVal WPompa As Double, ByVal DpRichiesto As Double, ByRef DpPompa As Double, ByRef DescrCurva As String) As Integer
        Return CInt(ModArchivi.GetDpPompa(vobjECArch, vobjPompaCode, WPompa, DpRichiesto, DpPompa, DescrCurva))
    End Function

    Public Function MostraPuntoDiLavoroPompa(ByVal frmOwner As Integer, ByVal vobjECArch As Integer, ByVal vobjPompaCode As Integer, ByVal WPompa As Double, ByVal DpPompa As Double, ByVal perGeneratori As Integer, ByVal MarcaGen As Integer) As Integer
        Return CInt(ModArchivi.MostraPuntoDiLavoroPompa(Nothing, CType(vobjECArch, eArcType), vobjPompaCode, WPompa, DpPompa, perGeneratori, MarcaGen))
    End Function

    ''' <summary>
    ''' Modifica and Detentore are forwarded as Integers and PosEffettiva as a string, all
    ''' unchanged. Only the archive code is converted.
    ''' </summary>
    Public Function OpenRegolazioneValv(ByVal frmOwner As Integer, ByVal vobjECArch As Integer, ByVal ValvCode As Integer, ByVal Modifica As Integer, ByVal Kv As Double, ByVal G As Double, ByVal Dp As Double, ByVal Detentore As Integer, ByVal PosEffettiva As String) As Integer
        Return CInt(ModArchivi.OpenRegolazioneValv(Nothing, CType(vobjECArch, eArcType), ValvCode, Modifica, Kv, G, Dp, Detentore, PosEffettiva))
    End Function

    ''' <summary>
    ''' Searches the page given by ValvPageCode for a balancing valve matching KvBil. The valve code
    ''' and position are returned through CodiceValv and Posizione.
    ''' </summary>
    Public Function CercaValvolaBil(ByVal vobjECArch As Integer, ByVal ValvPageCode As Integer, ByVal KvBil As Double, ByRef CodiceValv As Integer, ByRef Posizione As String) As Integer
        Return CInt(ModArchivi.CercaValvolaBil(CType(vobjECArch, eArcType), ValvPageCode, KvBil, CodiceValv, Posizione))
    End Function

    Public Function TrovaPosizioneValvola(ByVal vobjECArch As Integer, ByVal CodiceValv As Integer, ByVal KvBil As Double, ByRef Posizione As String) As Integer
        ' Always passes True as the last argument to TrovaPosizioneValvola. COM callers cannot
        ' choose that option.
        Return CInt(ModArchivi.TrovaPosizioneValvola(CType(vobjECArch, eArcType), CodiceValv, KvBil, Posizione, True))
    End Function

    Public Function ScegliPompa(ByVal frmOwner As Integer, ByVal vobjECArch As Integer, ByVal Portata As Double, ByVal Dp As Double, ByRef CodPompa As Integer) As Integer
        ' The two trailing arguments are fixed at 0 and False. The chosen pump code is returned in
        ' CodPompa.
        Return CInt(ModArchivi.ScegliPompa(Nothing, CType(vobjECArch, eArcType), Portata, Dp, CodPompa, 0, False))
    End Function

#End Region

#Region "Funzioni di selezione strutture"

    Public Function ApriStratigrafia(ByVal frmOwner As Integer, ByVal vstrDBPath As String, ByVal vstrDBPwd As String, ByVal vstrNomeTabStruttura As String, ByVal vstrNomeTabStrati As String, ByVal vintCodStruttura As Integer, ByVal vintShowDatiStruttura As Integer) As Integer
        ' Any nonzero vintShowDatiStruttura becomes True; for example, both 1 and -1 show the
        ' structure data and 0 hides it. CBool is needed because IIf returns Object. The call goes
        ' to ApriStratigrafia611.
        Return CInt(ModArchivi.ApriStratigrafia611(Nothing, vstrDBPath, vstrDBPwd, vstrNomeTabStruttura, vstrNomeTabStrati, vintCodStruttura, CBool(IIf(vintShowDatiStruttura <> 0, True, False))))
    End Function

    ''' <summary>
    ''' Forwards all fourteen arguments unchanged. The database path, password and layer table name
    ''' identify where the layers of vintCodStruttura are read from.
    ''' </summary>
    Public Function CreaImmagineStratigrafia(ByVal vstrImagePath As String, ByVal vintImageWidth As Integer, ByVal vintImageHeight As Integer, ByVal vintDrawMode As Integer, ByVal vblnShowIndices As Boolean, ByVal vsngImageMargin As Single, ByVal vsngMaxSpessoreTotale As Single, ByVal vstrNoLayerString As String, ByVal vintSelectedLayer As Integer, ByVal vblnShowSelection As Boolean, ByVal vstrDBPath As String, ByVal vstrDBPwd As String, ByVal vstrNomeTabStrati As String, ByVal vintCodStruttura As Integer) As Integer
        Return CInt(ModArchivi.CreaImmagineStratigrafia(vstrImagePath, vintImageWidth, vintImageHeight, vintDrawMode, vblnShowIndices, vsngImageMargin, vsngMaxSpessoreTotale, vstrNoLayerString, vintSelectedLayer, vblnShowSelection, vstrDBPath, vstrDBPwd, vstrNomeTabStrati, vintCodStruttura))
    End Function

    ''' <summary>
    ''' Both U values are returned ByRef, the upper one in rdblUSopra and the lower one in
    ''' rdblUSotto. vblnRivestimento is forwarded as given.
    ''' </summary>
    Public Function CalcUStrutturaConPannello(ByVal vstrDBPath As String, ByVal vstrDBPwd As String, ByVal vstrNomeTabStruttura As String, ByVal vstrNomeTabStrati As String, ByVal vintCodStruttura As Integer, ByVal vblnRivestimento As Boolean, ByRef rdblUSopra As Double, ByRef rdblUSotto As Double) As Integer
        Return CInt(ModArchivi.CalcUStrutturaConPannello(vstrDBPath, vstrDBPwd, vstrNomeTabStruttura, vstrNomeTabStrati, vintCodStruttura, vblnRivestimento, rdblUSopra, rdblUSotto))
    End Function

#End Region

#Region "GESTIONE ARCHIVI"

    ''' <summary>
    ''' Does nothing when vaintArchivi is Nothing. Otherwise the group and item order arrays are
    ''' turned into hashtables using the archive list, and the handle is wrapped so it can act as
    ''' the owner window. The Object arguments must hold a String() and an Integer(); any other
    ''' array type throws InvalidCastException at CType.
    ''' </summary>
    Public Sub Gestione(ByVal hWndOwner As Integer, ByVal vaintArchivi As Object, ByVal vastrOrderG As Object, ByVal vastrOrderI As Object, ByVal vintArcType As Integer)
        If Not vaintArchivi Is Nothing Then

            Dim objOrderG As Hashtable, objOrderI As Hashtable

            objOrderG = GetHashTableFromStringArray(CType(vastrOrderG, String()), CType(vaintArchivi, Integer()))
            objOrderI = GetHashTableFromStringArray(CType(vastrOrderI, String()), CType(vaintArchivi, Integer()))


            ModArchivi.Gestione(New clsWin32Window(CType(hWndOwner, IntPtr)), CType(vaintArchivi, eArcDB()), objOrderG, objOrderI, CType(vintArcType, eArcType))
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 without opening anything when vaintArchivi is Nothing. Otherwise it builds four
    ''' hashtables (group and item filters and orderings) with the archive list, and returns
    ''' IntSelezione's status. vintArcSel is narrowed with CShort, so values beyond the Short range
    ''' throw.
    ''' </summary>
    Public Function Selezione(ByVal hWndOwner As Integer, ByVal vaintArchivi As Object, ByVal vintArcSel As Integer, ByVal vblnMultiSelection As Boolean, ByVal vintArcType As Integer, ByVal vstrSelected As String, ByVal vastrWhereG As Object, ByVal vastrOrderG As Object, ByVal vastrWhereI As Object, ByVal vastrOrderI As Object) As Integer
        Dim lngRetVal As Integer
        If Not vaintArchivi Is Nothing Then
            Dim objCollWhereG As Hashtable, objCollOrderG As Hashtable, objCollWhereI As Hashtable, objCollOrderI As Hashtable

            objCollWhereG = GetHashTableFromStringArray(CType(vastrWhereG, String()), CType(vaintArchivi, Integer()))
            objCollOrderG = GetHashTableFromStringArray(CType(vastrOrderG, String()), CType(vaintArchivi, Integer()))
            objCollWhereI = GetHashTableFromStringArray(CType(vastrWhereI, String()), CType(vaintArchivi, Integer()))
            objCollOrderI = GetHashTableFromStringArray(CType(vastrOrderI, String()), CType(vaintArchivi, Integer()))

            lngRetVal = CInt(IntSelezione(False, New clsWin32Window(CType(hWndOwner, IntPtr)), CType(vaintArchivi, eArcDB()), CShort(vintArcSel), vblnMultiSelection, CType(vintArcType, eArcType), vstrSelected, objCollWhereG, objCollOrderG, objCollWhereI, objCollOrderI))
        Else
            lngRetVal = 1
        End If
        Return lngRetVal
    End Function

    ''' <summary>
    ''' Identical to Selezione except that IntSelezione receives True as its first argument instead
    ''' of False.
    ''' </summary>
    Public Function SelezionePag(ByVal hWndOwner As Integer, ByVal vaintArchivi As Object, ByVal vintArcSel As Integer, ByVal vblnMultiSelection As Boolean, ByVal vintArcType As Integer, ByVal vstrSelected As String, ByVal vastrWhereG As Object, ByVal vastrOrderG As Object, ByVal vastrWhereI As Object, ByVal vastrOrderI As Object) As Integer

        Dim lngRetVal As Integer
        If Not vaintArchivi Is Nothing Then
            Dim objCollWhereG As Hashtable, objCollOrderG As Hashtable, objCollWhereI As Hashtable, objCollOrderI As Hashtable

            objCollWhereG = GetHashTableFromStringArray(CType(vastrWhereG, String()), CType(vaintArchivi, Integer()))
            objCollOrderG = GetHashTableFromStringArray(CType(vastrOrderG, String()), CType(vaintArchivi, Integer()))
            objCollWhereI = GetHashTableFromStringArray(CType(vastrWhereI, String()), CType(vaintArchivi, Integer()))
            objCollOrderI = GetHashTableFromStringArray(CType(vastrOrderI, String()), CType(vaintArchivi, Integer()))

            lngRetVal = CInt(IntSelezione(True, New clsWin32Window(CType(hWndOwner, IntPtr)), CType(vaintArchivi, eArcDB()), CShort(vintArcSel), vblnMultiSelection, CType(vintArcType, eArcType), vstrSelected, objCollWhereG, objCollOrderG, objCollWhereI, objCollOrderI))
        Else
            lngRetVal = 1
        End If
        Return lngRetVal
    End Function

    ''' <summary>
    ''' Returns the Boolean result of ModArchivi.FiltraDati directly. This is one of the few members
    ''' that does not use the Integer status convention.
    ''' </summary>
    Public Function FiltraDati(ByVal vintArchivio As Integer, ByVal vintTabella As Integer, ByVal vintArcType As Integer, ByVal vstrWhere As String, ByVal vstrOrder As String) As Boolean
        Return ModArchivi.FiltraDati(CType(vintArchivio, eArcDB), CType(vintTabella, eArcTable), CType(vintArcType, eArcType), vstrWhere, vstrOrder)
    End Function

    ''' <summary>
    ''' Returns Nothing both when there is no current record and when vintCode is not a key in it. A
    ''' caller therefore cannot tell a missing field from a field stored as Nothing.
    ''' </summary>
    Public Function GetCurrentRecordValue(ByVal vintCode As Integer) As Object
        If Not CurrentRecord Is Nothing Then
            If CurrentRecord.ContainsKey(vintCode) Then
                Return CurrentRecord(vintCode)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Uses the same lookup and Nothing rules as GetCurrentRecordValue, applied to the current
    ''' group.
    ''' </summary>
    Public Function GetCurrentGroupValue(ByVal vintCode As Integer) As Object
        If Not CurrentGroup Is Nothing Then
            If CurrentGroup.ContainsKey(vintCode) Then
                Return CurrentGroup(vintCode)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Moves within the data through ModArchivi. Any change to the current record or group shows up
    ''' in the getters above, since they read the same module state.
    ''' </summary>
    Public Sub AvanzaDato()
        ModArchivi.AvanzaDato()
    End Sub

    Public Sub ArretraDato()
        ModArchivi.ArretraDato()
    End Sub
#End Region

#Region "Funzioni da rendere obsolete"
    ''' <summary>
    ''' Tipo di archivio avviato corrente
    ''' </summary>
    ''' <value>Archivio avviato corrente</value>
    ''' <returns>Ritorna il tipo di archivio avviato corrente</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentArchiveType() As Integer
        Get
            ' Each of these properties exposes a ModArchivi enum as an Integer, which COM clients
            ' can consume.
            Return CType(ModArchivi.CurrentArchiveType, Integer)
        End Get
    End Property

    ''' <summary>
    ''' Archivio a cui appartiene il record corrente
    ''' </summary>
    ''' <value>Archivio a cui appartiene il record corrente</value>
    ''' <returns>Ritorna il tipo di archivio a cui appartiene il record corrente</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentRecordArchive() As Integer
        Get
            Return CType(ModArchivi.CurrentRecordArchive, Integer)
        End Get
    End Property

    ''' <summary>
    ''' Tabella a cui appartiene il record corrente
    ''' </summary>
    ''' <value>Tabella a cui appartiene il record corrente</value>
    ''' <returns>Ritorna il tipo di tabella a cui appartiene il record corrente</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentRecordTable() As Integer
        Get
            Return CType(ModArchivi.CurrentRecordTable, Integer)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Casts the action code to eTrackActionTypes and returns nothing. TrackActionWait below
    ''' forwards the same arguments and returns the callee's Integer result.
    ''' </summary>
    Public Sub TrackAction(ByVal vintActionType As Integer, ByVal data As String)
        ModArchivi.TrackAction(CType(vintActionType, EcSystem.eTrackActionTypes), data)
    End Sub

    ''' <summary>
    ''' Returns the first selected file, which must already exist, and only one can be chosen. An
    ''' empty string is returned when the dialog is not confirmed with OK.
    ''' </summary>
    Public Function OpenProjectDialog(ByVal defaultExt As String, ByVal initialDirectory As String, ByVal filter As String) As String
        Dim projpath As String = ""
        Dim openFileDialog As New OpenFileDialog

        openFileDialog.DefaultExt = defaultExt
        openFileDialog.InitialDirectory = initialDirectory
        openFileDialog.Filter = filter

        openFileDialog.CheckFileExists = True
        openFileDialog.Multiselect = False

        If openFileDialog.ShowDialog = Windows.Forms.DialogResult.OK And openFileDialog.FileNames.Length > 0 Then
            projpath = openFileDialog.FileNames(0)
        End If
        Return projpath
    End Function

    ''' <summary>
    ''' The containing folder must exist, and the user is asked before an existing file is
    ''' overwritten. An empty string is returned on cancel.
    ''' </summary>
    Public Function SaveProjectDialog(ByVal defaultExt As String, ByVal initialDirectory As String, ByVal fileName As String, ByVal filter As String) As String
        Dim projpath As String = ""
        Dim saveFileDialog As New SaveFileDialog

        saveFileDialog.DefaultExt = defaultExt
        saveFileDialog.InitialDirectory = initialDirectory
        saveFileDialog.FileName = fileName
        saveFileDialog.Filter = filter

        saveFileDialog.CheckPathExists = True
        saveFileDialog.OverwritePrompt = True

        If saveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK AndAlso saveFileDialog.FileNames.Length > 0 Then
            projpath = saveFileDialog.FileNames(0)
        End If
        Return projpath
    End Function

    ''' <summary>
    ''' The single-video overload passes Nothing as the player's final argument.
    ''' </summary>
    Public Sub ShowJWPlayer(ByVal vstrVideoURL As String, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean)
        modJWPlayer.ShowJWPlayer(vstrVideoURL, vintWidth, vintHeight, vstrTitle, vblnAutostart, Nothing)
    End Sub

    ''' <summary>
    ''' Both arrays must be non-null String() instances, and vastrNames needs at least as many
    ''' entries as vastrURLs, or indexing throws. Each item pairs URLs(i) with Names(i), with empty
    ''' strings for the other two fields. An empty URL array gives an upper bound of -1, so the loop
    ''' is skipped, Count is 0 and no player is shown.
    ''' </summary>
    Public Sub ShowJWPlayer(ByVal vastrURLs As Object, ByVal vastrNames As Object, ByVal vstrListbarPosition As String, ByVal vintListbarSize As Integer, ByVal vstrListbarLayout As String, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean, ByVal vintShowMode As Integer)
        If Not vastrURLs Is Nothing AndAlso Not vastrNames Is Nothing Then
            Dim lstrVideoPlaylist As New List(Of ECJWPlayer.clsPlaylistItem)

            For i As Integer = 0 To CType(vastrURLs, String()).GetUpperBound(0)
                lstrVideoPlaylist.Add(New ECJWPlayer.clsPlaylistItem(CType(vastrURLs, String())(i), CType(vastrNames, String())(i), "", ""))
            Next

            If lstrVideoPlaylist.Count > 0 Then
                modJWPlayer.ShowJWPlayer(lstrVideoPlaylist, vstrListbarPosition, vintListbarSize, vstrListbarLayout, vintWidth, vintHeight, vstrTitle, vblnAutostart, Nothing, CType(vintShowMode, modJWPlayer.eJWPlayerShowMode))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The three user fields are filled ByRef by EcHwk.ReadUserCfg, and its status is returned.
    ''' </summary>
    Public Function ReadUserCfg(ByRef rstrUser As String, ByRef rstrNome As String, ByRef rstrIndir As String) As Integer
        Return EcHwk.ReadUserCfg(rstrUser, rstrNome, rstrIndir)
    End Function

    Public Function TrackActionWait(ByVal vintActionType As Integer, ByVal data As String) As Integer
        Return ModArchivi.TrackActionWait(CType(vintActionType, EcSystem.eTrackActionTypes), data)
    End Function

    ''' <summary>
    ''' Returns EcHwk's result unchanged. MessageNotLastVersion formats the strInfoUpdate resource
    ''' with the application name and the version number as text.
    ''' </summary>
    Public Function CheckLastVersion(ByVal appName As String, ByVal appMajor As Integer) As Integer
        Return EcHwk.CheckLastVersion(appName, appMajor)
    End Function

    Public Sub MessageNotLastVersion(ByVal appName As String, ByVal lastVersion As Integer)
        MessageBox.Show(ECStringFormat(My.Resources.strInfoUpdate, appName, lastVersion.ToString()), My.Resources.strInfo)
    End Sub

    ''' <summary>
    ''' Registers YTPlayerPlayCallback with the player and passes the fixed value 8082 as the last
    ''' argument. The show mode is cast to eYTPlayerShowMode.
    ''' </summary>
    Public Sub ShowYTPlayer(ByVal videoID As String, ByVal isPlaylist As Boolean, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean, ByVal vintShowMode As Integer)
        modYTPlayer.ShowYTPlayer(videoID, isPlaylist, vintWidth, vintHeight, vstrTitle, vblnAutostart, AddressOf YTPlayerPlayCallback, CType(vintShowMode, modYTPlayer.eYTPlayerShowMode), 8082)
    End Sub

    ''' <summary>
    ''' Each time the callback is raised, it records action type 1 with the video id through
    ''' TrackAction.
    ''' </summary>
    Private Sub YTPlayerPlayCallback(ByVal videoID As String)
        TrackAction(1, videoID)
    End Sub
End Class
End Namespace

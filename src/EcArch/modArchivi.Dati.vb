' Provides the module's data-access front end: it opens archives on demand and forwards updates,
' deletions and filtered reads to the table objects kept in the archive hashtable, and keeps the
' filtered rows as a shared in-memory list with an integer cursor. FiltraDati fills that list and
' sets the current archive, table and type; AvanzaDato, ArretraDato and MuoviDato move the cursor;
' CurrentRecord, LeggiDati and DataCount read from it. It also zips and unzips the user archive
' folder, closing the database connections around each file operation and reopening only those
' that were open before. Path and settings properties fill their values lazily on read, and
' CheckDati00Ditta runs per-archive checks whose messages build up in a shared log list.
Imports System.IO
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports Valvano.EcDitte
Imports EcDB = Valvano.EcDitte
Imports ECConst = Valvano.EcConst

Namespace EcArch
Partial Public Module modArchivi

#Region "Variabili di percorso archivi"

#End Region

#Region "Collezioni principali"

#End Region

#Region "Note Variabili per gestione dati"

#End Region

#Region "Note definizioni DBs"

#End Region

#Region "Note Filtro, Ordinamento e Colonne Selezionate"

#End Region

#Region "Variabili per Inizializzazione del modulo"

#End Region

#Region "log Check"

#End Region

#Region "Variabili per verifiche legate a Gest Ditte"

#End Region

#Region "Gestione dati"

    ''' <summary>
    ''' Writes the values in vobjValueTable to the rows matched by vstrWhere, always in the user
    ''' (US) variant of the archive, opening that archive first if it is not yet registered; returns
    ''' False if opening fails, otherwise whatever the table's own UpdateDato returns.
    ''' </summary>
    Public Function UpdateDato(ByVal vshtArchivio As eArcDB, ByVal vobjTabella As eArcTable, ByVal vobjValueTable As Hashtable, ByVal vstrWhere As String) As Boolean
        Dim intKey As Integer = 0
        ' The hashtable key combines archive type and archive, so the same archive opened as US
        ' and as another type sits under two different keys.
        intKey = modUtility.checkArcType(eArcType.US, vshtArchivio)
        ' TabArchivi returns mtabArchivi itself, so this check and the lookup below read the same
        ' hashtable.
        If Not TabArchivi.ContainsKey(intKey) Then
            If Not ApriArchivio(vshtArchivio, eArcType.US, modConstants.eCodFinestra.Gestione, False) Then
                Return False
            End If
        End If
        ' After a successful ApriArchivio the key is expected to be present; the table object is
        ' found from the enum through TrovaTabella.
        Return CType(mtabArchivi(intKey), IGenericArchive).TrovaTabella(vobjTabella).UpdateDato(vobjValueTable, vstrWhere)
    End Function

    ''' <summary>
    ''' Deletes the row with code vintCodice from the US variant of the archive, opening it in
    ''' selection mode if needed; this works the same way as UpdateDato but casts the stored archive
    ''' to clsGenericArchive instead of the interface.
    ''' </summary>
    Public Function RemoveDato(ByVal veArchivio As eArcDB, ByVal veTabella As eArcTable, ByVal vintCodice As Integer) As Boolean
        Dim intKey As Integer = 0
        intKey = modUtility.checkArcType(eArcType.US, veArchivio)
        If Not TabArchivi.ContainsKey(intKey) Then
            If Not ApriArchivio(veArchivio, eArcType.US, modConstants.eCodFinestra.Selezione, False) Then
                Return False
            End If
        End If
        Return CType(mtabArchivi(intKey), clsGenericArchive).TrovaTabella(veTabella).RemoveDato(vintCodice)
    End Function

    ''' <summary>
    ''' Loads the rows matching vstrWhere, ordered by vstrOrder, into the module's shared row list
    ''' and makes them the current data set. Returns False if the archive cannot be opened, in which
    ''' case the previous data and cursor stay untouched. It also returns False when no rows come
    ''' back, and then it clears the current archive, table, type and list.
    ''' </summary>
    Public Function FiltraDati(ByVal vobjArchivio As eArcDB, ByVal vobjTabella As eArcTable, ByVal vobjECArch As eArcType, ByVal vstrWhere As String, ByVal vstrOrder As String) As Boolean
        Dim lstDati As New List(Of Hashtable)
        Dim intKey As Integer = 0
        Dim blnResult As Boolean = True
        intKey = modUtility.checkArcType(vobjECArch, vobjArchivio)
        ' blnResult starts as True, so an archive that is already open goes straight to the query.
        If Not TabArchivi.ContainsKey(intKey) Then
            blnResult = ApriArchivio(vobjArchivio, vobjECArch, modConstants.eCodFinestra.Selezione, False)
        End If
        If blnResult Then
            ' FiltraDati on the table may return Nothing or an empty list; both take the reset
            ' branch below.
            lstDati = CType(mtabArchivi(intKey), IGenericArchive).TrovaTabella(vobjTabella).FiltraDati(vstrWhere, vstrOrder)
            If lstDati IsNot Nothing AndAlso lstDati.Count > 0 Then
                ' Rows of the Strutture Dettagli table that contain key 2 are passed to
                ' UpdateIntercapedineREAD before they are stored.
                If vobjArchivio = eArcDB.Strutture And vobjTabella = eArcTable.Dettagli Then
                    For Each objRiga As Hashtable In lstDati
                        If objRiga.ContainsKey(2) Then
                            modStratigrafia.UpdateIntercapedineREAD(objRiga)
                        End If
                    Next
                End If
                ' The current archive, table and type are set only when rows were found, so they
                ' always describe the contents of mlstData.
                CurrentRecordArchive = vobjArchivio
                CurrentRecordTable = vobjTabella
                CurrentArchiveType = vobjECArch
                If mlstData Is Nothing Then
                    mlstData = New List(Of Hashtable)
                End If
                ' The existing list is cleared and refilled in place rather than replaced, so a
                ' reference obtained earlier through Data sees the new rows; use LeggiDati for a
                ' snapshot.
                mlstData.Clear()
                mlstData.AddRange(lstDati)
                mintCurrent = 0
                blnResult = True
            Else
                ' With no rows the cursor is -1 and mlstData is Nothing, so CurrentRecord yields
                ' Nothing and DataCount yields 0.
                CurrentRecordArchive = eArcDB.None
                CurrentRecordTable = eArcTable.None
                CurrentArchiveType = eArcType.None
                mintCurrent = -1
                mlstData = Nothing
                blnResult = False
            End If
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Moves the cursor without a bounds check; CurrentRecord returns Nothing once the cursor
    ''' passes the last row, and MuoviDato should be used when a checked move is needed.
    ''' </summary>
    Public Sub AvanzaDato()
        mintCurrent += 1
    End Sub

    ''' <summary>
    ''' Moves the cursor back without a bounds check; going below 0 makes CurrentRecord return
    ''' Nothing.
    ''' </summary>
    Public Sub ArretraDato()
        mintCurrent -= 1
    End Sub

    ''' <summary>
    ''' Moves the cursor by vintOffset only if the target index lies inside the data; returns 0 when
    ''' it moved and 1 when the move was refused, with the cursor unchanged in that case.
    ''' </summary>
    Public Function MuoviDato(ByVal vintOffset As Integer) As Integer
        Dim intResult As Integer
        ' Example: with 5 rows and the cursor at 3, an offset of 1 gives 4 and is accepted, while
        ' an offset of 2 gives 5, which is not below Count, so 1 is returned.
        If mintCurrent + vintOffset >= 0 And mintCurrent + vintOffset < Data.Count Then
            mintCurrent += vintOffset
            intResult = 0
        Else
            intResult = 1
        End If
        Return intResult
    End Function

    ''' <summary>
    ''' Returns a new list holding the same Hashtable row objects as the shared list, so adding or
    ''' removing items does not affect the cursor data, but editing a row does; an empty list stands
    ''' in for missing data.
    ''' </summary>
    Public Function LeggiDati() As List(Of Hashtable)
        Dim lstResult As List(Of Hashtable)
        If Data IsNot Nothing Then
            lstResult = New List(Of Hashtable)(Data.ToArray())
        Else
            lstResult = New List(Of Hashtable)
        End If
        Return lstResult
    End Function

    ''' <summary>
    ''' Shorthand that matches rows having any of the requested bits set.
    ''' </summary>
    Public Function SqlFiltroImpieghi(ByVal vintImpieghi As Integer, ByVal vintTabella As Integer, ByVal vintColonna As Integer) As String
        Return SqlFiltroImpieghi(vintImpieghi, vintTabella, vintColonna, False)
    End Function

    ''' <summary>
    ''' Builds a filter text testing a bit-mask column: for every bit set in vintImpieghi it adds a
    ''' term that divides the column value by that bit's weight and checks the result is odd. Terms
    ''' are joined with OR, or with AND when vblnTutti is True, and the whole expression is wrapped
    ''' in parentheses; a mask of 0 gives an empty string.
    ''' </summary>
    Public Function SqlFiltroImpieghi(ByVal vintImpieghi As Integer, ByVal vintTabella As Integer, ByVal vintColonna As Integer, ByVal vblnTutti As Boolean) As String
        Dim strFiltro As String = ""
        Dim strOperatore As String = "OR"
        If vblnTutti Then
            strOperatore = "AND"
        End If
        ' Only bits 0 to 30 are tested, so the sign bit of a negative mask never yields a term.
        For intBit As Integer = 0 To 30
            If (vintImpieghi And CInt(2 ^ intBit)) <> 0 Then
                If strFiltro.Length > 0 Then
                    strFiltro &= String.Format(" {0} ", strOperatore)
                End If
                ' Example: vintImpieghi 5, table 3 and column 4 set bits 0 and 2 and give
                ' (((INT(@3.4@/1) MOD 2) <> 0) OR ((INT(@3.4@/4) MOD 2) <> 0)); the column is
                ' written as an @table.column@ token built from the numeric ids.
                strFiltro &= String.Format("((INT(@{0}.{1}@/{2}) MOD 2) <> 0)", vintTabella, vintColonna, CInt(2 ^ intBit))
            End If
        Next
        If strFiltro.Length > 0 Then
            strFiltro = String.Format("({0})", strFiltro)
        End If
        Return strFiltro
    End Function

    Public Function GetNomeArchivio(ByVal vobjArc As eArcDB) As String
        Return modUtility.creaNomeArchivio(vobjArc)
    End Function

#End Region

#Region "Salvataggio, esportazione e importazione archivi"

    ''' <summary>
    ''' Zips one company's archive for saving: copies ECLibrary.sdf, the company's image folder
    ''' US_IMG\&lt;id&gt; if it exists, and Settings.ArcEnable from the application folder into a
    ''' tmpzip folder under PathUSArch, then zips that folder to vstrPathFile. Exceptions from the
    ''' copies or from Zip reach the caller only after the Finally block has removed the temporary
    ''' folder and reopened the connections.
    ''' </summary>
    Friend Function SalvaArchivioDitta(ByVal vintIDDitta As Integer, ByVal vstrPathFile As String) As Boolean
        Dim blnECOpen As Boolean = False
        Dim blnUSOpen As Boolean = False
        Dim blnErr As Boolean
        Dim blnResult As Boolean = True
        Dim strTmpPath As String
        ' Open connections are closed for the duration of the copy and remembered in the flags, so
        ' only those open on entry are reopened at the end.
        If ECConnection IsNot Nothing AndAlso ECConnection.State = ConnectionState.Open Then
            blnECOpen = True
            modDBManagement.chiudiConnessione(ECConnection)
        End If
        If USConnection IsNot Nothing AndAlso USConnection.State = ConnectionState.Open Then
            blnUSOpen = True
            modDBManagement.chiudiConnessione(USConnection)
        End If
        ' Any leftover tmpzip folder is deleted first so the archive holds only the files copied
        ' in this call.
        strTmpPath = Valvano.EcSystem.AddSlash(PathUSArch) & "tmpzip"
        If Directory.Exists(strTmpPath) Then
            Directory.Delete(strTmpPath, True)
        End If
        Directory.CreateDirectory(strTmpPath)
        Try
            If Directory.Exists(strTmpPath) Then
                File.Copy(Valvano.EcSystem.AddSlash(PathUSArch) & "ECLibrary.sdf", Valvano.EcSystem.AddSlash(strTmpPath) & "ECLibrary.sdf")
                ' The image folder is optional; a company without one is zipped without images.
                Dim strImgPath As String = Valvano.EcSystem.AddSlash(PathUSArch) & "US_IMG\" & vintIDDitta.ToString().Trim()
                If Directory.Exists(strImgPath) Then
                    Dim strImgDest As String = Valvano.EcSystem.AddSlash(strTmpPath) & vintIDDitta.ToString().Trim()
                    Directory.CreateDirectory(strImgDest)
                    If Directory.Exists(strImgDest) Then
                        Valvano.EcSystem.DirCopy(strImgPath, strImgDest)
                    End If
                End If
                File.Copy(Valvano.EcSystem.AddSlash(My.Application.Info.DirectoryPath) & "Settings.ArcEnable", Valvano.EcSystem.AddSlash(strTmpPath) & "Settings.ArcEnable")
                ' AddSlash leaves a trailing backslash on the path, which is trimmed so Zip gets a
                ' plain folder name; the result of Zip becomes the method's result.
                blnResult = Valvano.EcBase.Zip(strTmpPath.TrimEnd("\"c), vstrPathFile, True)
            Else
                MessageBox.Show(My.Resources.strSaveArchErr01 & " " & My.Resources.strSaveArchErr03, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                blnResult = False
            End If
        Finally
            ' The temporary folder is always deleted, whether Zip succeeded, failed or threw.
            If Directory.Exists(strTmpPath) Then
                Directory.Delete(strTmpPath, True)
            End If
            If blnECOpen Then
                modDBManagement.apriConnessione(ECConnection, blnErr)
            End If
            If blnUSOpen Then
                modDBManagement.apriConnessione(USConnection, blnErr)
            End If
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Reruns path setup and the version check on every archive (eArcType.None), guarded by
    ''' mblnInitializing so a nested call returns True at once without doing anything.
    ''' </summary>
    Public Function AggiornaArchivi() As Boolean
        Dim blnResult As Boolean = True
        ' While mblnInitializing is True, the PathUSArch and PathCFGArch getters skip their lazy
        ' setup and their setters ignore new values.
        If Not mblnInitializing Then
            mblnInitializing = True
            SetPathArchivi(False)
            ' The provider choice is read from EcArch.ini again on each call, so a changed ini
            ' takes effect here.
            UseNativeSqlCeProvider = Valvano.EcSystem.GetUseNativeSqlCeProviderFromIni("EcArch.ini")
            If blnResult Then
                blnResult = modDBManagement.CheckVersioni(eArcType.None, True)
            End If
            mblnInitializing = False
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Interactive export: asks for confirmation, proposes a file name, zips the user archives
    ''' through the overload below and reports the outcome. Returns False on a declined prompt, a
    ''' cancelled dialog, a failed zip or an exception.
    ''' </summary>
    Public Function EsportaArchiviUtente() As Boolean
        Dim dlgSave As New SaveFileDialog
        Dim blnResult As Boolean = False
        Dim blnOK As Boolean = True
        If MsgBox(Valvano.EcBase.ECStringFormat(My.Resources.strExportWarning01), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, My.Resources.strMsgboxTitle) = MsgBoxResult.Yes Then
            ' The default name is ARC_US_, the customer code, an underscore, then the date as a
            ' four-digit year, two-digit month and two-digit day.
            dlgSave.FileName = "ARC_US_" & CustomerCode & "_" & Now.Year.ToString("0000") & Now.Month.ToString("00") & Now.Day.ToString("00")
            dlgSave.DefaultExt = "AUZ2"
            dlgSave.Filter = My.Resources.strExportFileDesc & " v.2 (*.AUZ2)|*.AUZ2"
            dlgSave.OverwritePrompt = True
            If dlgSave.ShowDialog() = DialogResult.OK AndAlso dlgSave.FileName.Length > 0 Then
                Try
                    blnResult = EsportaArchiviUtente(dlgSave.FileName)
                    If Not blnResult Then
                        blnOK = False
                        MsgBox(Valvano.EcBase.ECStringFormat(Valvano.EcBase.ECStringFormat(My.Resources.strExportErr01)), MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                    End If
                Catch ex As Exception
                    blnOK = False
                    MsgBox(My.Resources.strExportErr02 & ": " & ex.Message, MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                End Try
                ' blnOK turns False on either a False result or an exception, so the success
                ' message appears only when both were avoided.
                If blnOK Then
                    MsgBox(My.Resources.strExportOK, MsgBoxStyle.Information, My.Resources.strMsgboxTitle)
                End If
            End If
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Zips the whole user archive folder to vstrPathFile, closing the US connection around the zip
    ''' and reopening it only if it was open before; exceptions are not caught here and reach the
    ''' interactive wrapper.
    ''' </summary>
    Friend Function EsportaArchiviUtente(ByVal vstrPathFile As String) As Boolean
        Dim blnUSOpen As Boolean = False
        Dim blnErr As Boolean
        If USConnection IsNot Nothing AndAlso USConnection.State = ConnectionState.Open Then
            blnUSOpen = True
            modDBManagement.chiudiConnessione(USConnection)
        End If
        ' mstrPathUSArch is read directly, so an empty value is filled by SetPathArchiviUS before
        ' use.
        If mstrPathUSArch.Length = 0 Then
            SetPathArchiviUS()
        End If
        Dim blnResult As Boolean = Valvano.EcBase.Zip(mstrPathUSArch.TrimEnd("\"c), vstrPathFile, True)
        If blnUSOpen Then
            modDBManagement.apriConnessione(USConnection, blnErr)
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Interactive import: lets the user pick a v2 (.AUZ2) or v1 (.AUZ) archive, confirms that the
    ''' user archive folder shown in the prompt will receive its contents, then calls the overload
    ''' below and reports the outcome.
    ''' </summary>
    Public Function ImportaArchiviUtente() As Boolean
        Dim dlgOpen As New OpenFileDialog
        Dim blnResult As Boolean = False
        Dim blnOK As Boolean = True
        dlgOpen.DefaultExt = "AUZ2"
        dlgOpen.Filter = My.Resources.strExportFileDesc & " v. 2 (*.AUZ2)|*.AUZ2|" & My.Resources.strExportFileDesc & " v. 1 (*.AUZ)|*.AUZ"
        dlgOpen.CheckPathExists = True
        ' The chain short-circuits, so the confirmation prompt appears only after a file was
        ' chosen and exists.
        If dlgOpen.ShowDialog() = DialogResult.OK AndAlso File.Exists(dlgOpen.FileName) AndAlso MsgBox(Valvano.EcBase.ECStringFormat(My.Resources.strImportWarning01, PathUSArch), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, My.Resources.strMsgboxTitle) = MsgBoxResult.Yes Then
            Try
                blnResult = ImportaArchiviUtente(dlgOpen.FileName)
                If Not blnResult Then
                    blnOK = False
                    MsgBox(Valvano.EcBase.ECStringFormat(My.Resources.strImportErr01), MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
                End If
            Catch ex As Exception
                blnOK = False
                MsgBox(My.Resources.strImportErr02 & ": " & ex.Message, MsgBoxStyle.Critical, My.Resources.strMsgboxTitle)
            End Try
            If blnOK Then
                MsgBox(My.Resources.strImportOK, MsgBoxStyle.Information, My.Resources.strMsgboxTitle)
            End If
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Unzips vstrSource into the user archive folder, then runs the version check on the user
    ''' archives; returns False if the unzip fails or the check fails, and reopens the US connection
    ''' only if it was open on entry.
    ''' </summary>
    Friend Function ImportaArchiviUtente(ByVal vstrSource As String) As Boolean
        Dim blnUSOpen As Boolean = False
        Dim blnErr As Boolean
        Dim blnResult As Boolean = True
        If USConnection IsNot Nothing AndAlso USConnection.State = ConnectionState.Open Then
            blnUSOpen = True
            modDBManagement.chiudiConnessione(USConnection)
        End If
        If mstrPathUSArch.Length = 0 Then
            SetPathArchiviUS()
        End If
        If Valvano.EcBase.Unzip(vstrSource, mstrPathUSArch, False, FileIO.RecycleOption.SendToRecycleBin, True) Then
            If blnResult Then
                ' The version check runs only after a successful unzip, on the files just
                ' extracted.
                blnResult = modDBManagement.CheckVersioni(eArcType.US, True)
            End If
        Else
            blnResult = False
        End If
        If blnUSOpen Then
            modDBManagement.apriConnessione(USConnection, blnErr)
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Extracts the given archive into the system temporary folder.
    ''' </summary>
    Friend Function UnisciArchivi(ByVal vstrPathArchivi As String) As Boolean
        Dim blnResult As Boolean = False
        Dim strTempPath As String = Path.GetTempPath()
        ' This Unzip overload returns a number; any nonzero value shows a warning naming the
        ' source file.
        If Valvano.EcBase.Unzip(vstrPathArchivi, strTempPath) <> 0 Then
            MsgBox(String.Format(My.Resources.strModArchWarning03, vstrPathArchivi), MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
        End If
        Return blnResult
    End Function

#End Region

#Region "Proprietà"

    ''' <summary>
    ''' Returns the mail address read from the settings file, calling ReadSettingsDat first while
    ''' mblnReadSettingsDat is True; GestDitteID, GestDitteArch and GestDitteFullArch read the same
    ''' way.
    ''' </summary>
    Friend ReadOnly Property GestDitteMail() As String
        Get
            If mblnReadSettingsDat Then
                ReadSettingsDat()
            End If
            Return mstrGestDitteMail
        End Get
    End Property

    ''' <summary>
    ''' The filter and sort tables below can be replaced only from inside the module; callers
    ''' outside still share and may edit the returned Hashtable.
    ''' </summary>
    Friend Property FiltroGruppi() As Hashtable
        Get
            Return mobjFiltroGruppi
        End Get
        Private Set(ByVal value As Hashtable)
            mobjFiltroGruppi = value
        End Set
    End Property

    Friend Property FiltroElementi() As Hashtable
        Get
            Return mobjFiltroElementi
        End Get
        Private Set(ByVal value As Hashtable)
            mobjFiltroElementi = value
        End Set
    End Property

    Friend Property OrdinamentoGruppi() As Hashtable
        Get
            Return mobjOrdinamentoGruppi
        End Get
        Private Set(ByVal value As Hashtable)
            mobjOrdinamentoGruppi = value
        End Set
    End Property

    Friend Property OrdinamentoElementi() As Hashtable
        Get
            Return mobjOrdinamentoElementi
        End Get
        Private Set(ByVal value As Hashtable)
            mobjOrdinamentoElementi = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the module's archive table itself, keyed by the value of modUtility.checkArcType.
    ''' </summary>
    Friend ReadOnly Property TabArchivi() As Hashtable
        Get
            Return mtabArchivi
        End Get
    End Property

    Friend Property CodiceDittaSelezionata() As Integer
        Get
            Return mintDitta
        End Get
        Set(ByVal value As Integer)
            mintDitta = value
        End Set
    End Property

    Friend Property NomeDittaSelezionata() As String
        Get
            Return mstrDitta
        End Get
        Set(ByVal value As String)
            mstrDitta = value
        End Set
    End Property

    Friend Property ApertiEC() As Integer
        Get
            Return mintApertiEc
        End Get
        Set(ByVal value As Integer)
            mintApertiEc = value
        End Set
    End Property

    Friend Property ApertiUs() As Integer
        Get
            Return mintApertiUs
        End Get
        Set(ByVal value As Integer)
            mintApertiUs = value
        End Set
    End Property

    Friend ReadOnly Property USConnection() As Common.DbConnection
        Get
            Return mobjConnectionUS
        End Get
    End Property

    Friend ReadOnly Property ECConnection() As Common.DbConnection
        Get
            Return mobjConnectionEC
        End Get
    End Property

    Friend ReadOnly Property CFGConnection() As Common.DbConnection
        Get
            Return mobjConnectionCFG
        End Get
    End Property

    ''' <summary>
    ''' Looks up a field label in the resources under a key built from archive, table and field
    ''' numbers, each padded to two digits; returns an empty string when no such resource exists.
    ''' GetDBConfigTip builds the key the same way with a _Tip suffix.
    ''' </summary>
    Friend Function GetDBConfigText(ByVal vintIDArch As Integer, ByVal vintIDTable As Integer, ByVal vintFieldNUM As Integer) As String
        Dim strField As String = vintFieldNUM.ToString("00")
        ' Negative field numbers use their absolute value plus m: archive 3, table 1 and field -2
        ' give strDBConfig_03_01_02m_Text, while field 2 gives strDBConfig_03_01_02_Text.
        If vintFieldNUM < 0 Then
            strField = (vintFieldNUM * -1).ToString("00") & "m"
        End If
        Return If(My.Resources.ResourceManager.GetString(String.Format("strDBConfig_{0}_{1}_{2}_Text", vintIDArch.ToString("00"), vintIDTable.ToString("00"), strField)), "")
    End Function

    Friend Function GetDBConfigTip(ByVal vintIDArch As Integer, ByVal vintIDTable As Integer, ByVal vintFieldNUM As Integer) As String
        Dim strField As String = vintFieldNUM.ToString("00")
        If vintFieldNUM < 0 Then
            strField = (vintFieldNUM * -1).ToString("00") & "m"
        End If
        Return If(My.Resources.ResourceManager.GetString(String.Format("strDBConfig_{0}_{1}_{2}_Tip", vintIDArch.ToString("00"), vintIDTable.ToString("00"), strField)), "")
    End Function

    ''' <summary>
    ''' Chooses the description column for the current thread's UI culture: Slovak gets
    ''' Descrizione02, English Descrizione01, and any other language Descrizione;
    ''' IMMAGINI_MATERIALIColCodeDesc picks the matching enum members by the same rule.
    ''' </summary>
    Friend ReadOnly Property IMPIEGHIColNameDesc() As String
        Get
            Dim strResult As String
            If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower() = "sk" Then
                strResult = "Descrizione02"
            ElseIf Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower() = "en" Then
                strResult = "Descrizione01"
            Else
                strResult = "Descrizione"
            End If
            Return strResult
        End Get
    End Property

    Friend ReadOnly Property IMMAGINI_MATERIALIColCodeDesc() As eArcMatTImg
        Get
            Dim eResult As eArcMatTImg
            If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower() = "sk" Then
                eResult = eArcMatTImg.pr_Descrizione02
            ElseIf Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.ToLower() = "en" Then
                eResult = eArcMatTImg.pr_Descrizione01
            Else
                eResult = eArcMatTImg.fldDescr
            End If
            Return eResult
        End Get
    End Property

    ''' <summary>
    ''' The getter returns the live shared list, which FiltraDati refills in place. The setter
    ''' stores a copy of the given list and moves the cursor to the first row; it needs a non-null
    ''' list, because the List copy constructor rejects Nothing.
    ''' </summary>
    Friend Property Data() As List(Of Hashtable)
        Get
            Return mlstData
        End Get
        Set(ByVal value As List(Of Hashtable))
            mlstData = New List(Of Hashtable)(value)
            mintCurrent = 0
        End Set
    End Property

    Public ReadOnly Property CurrentGroup() As Hashtable
        Get
            Return mobjCurrentGroup
        End Get
    End Property

    Public ReadOnly Property CurrentRecord() As Hashtable
        Get
            Dim objResult As Hashtable
            ' Guards against missing data and a cursor before the start or at or past the end.
            If mlstData IsNot Nothing AndAlso mintCurrent >= 0 AndAlso mintCurrent < mlstData.Count Then
                objResult = mlstData(mintCurrent)
            Else
                objResult = Nothing
            End If
            Return objResult
        End Get
    End Property

    Public Property CurrentRecordTable() As eArcTable
        Get
            Return mobjCurrentTable
        End Get
        Private Set(ByVal value As eArcTable)
            mobjCurrentTable = value
        End Set
    End Property

    Public Property CurrentRecordArchive() As eArcDB
        Get
            Return mobjCurrArchive
        End Get
        Set(ByVal value As eArcDB)
            mobjCurrArchive = value
        End Set
    End Property

    Public Property CurrentArchiveType() As eArcType
        Get
            Return mobjCurrentArcType
        End Get
        Set(ByVal value As eArcType)
            mobjCurrentArcType = value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 while mlstData is Nothing, for example after FiltraDati found no rows, by catching
    ''' the NullReferenceException from Count.
    ''' </summary>
    Public ReadOnly Property DataCount() As Integer
        Get
            Dim intCount As Integer
            Try
                intCount = mlstData.Count
            Catch ex As NullReferenceException
                intCount = 0
            End Try
            Return intCount
        End Get
    End Property

    Public Property PathECArchMode() As ePathArcMode
        Get
            Return _PathECArchMode
        End Get
        Set(ByVal value As ePathArcMode)
            _PathECArchMode = value
        End Set
    End Property

    Public Property PathUSArchMode() As ePathArcMode
        Get
            Return _PathUSArchMode
        End Get
        Set(ByVal value As ePathArcMode)
            _PathUSArchMode = value
        End Set
    End Property

    ''' <summary>
    ''' Always derived as the EC_ARCH subfolder of PathCFGArch with a trailing backslash, so reading
    ''' it can trigger the lazy setup of PathCFGArch.
    ''' </summary>
    Public ReadOnly Property PathECArch() As String
        Get
            Return Valvano.EcSystem.AddSlash(Valvano.EcSystem.AddSlash(PathCFGArch) & "EC_ARCH")
        End Get
    End Property

    ''' <summary>
    ''' Until mblnAlreadyInit is set, and outside AggiornaArchivi, each read calls SetPathArchiviUS
    ''' before returning the path.
    ''' </summary>
    Public Property PathUSArch() As String
        Get
            If Not mblnAlreadyInit AndAlso Not mblnInitializing Then
                SetPathArchiviUS()
            End If
            Return mstrPathUSArch
        End Get
        Set(ByVal value As String)
            ' A new value is accepted only before initialisation, outside AggiornaArchivi and in
            ' custom path mode; otherwise it is dropped without notice. AddSlash gives the stored
            ' path a trailing backslash, which is why other code trims it before zipping.
            If Not mblnAlreadyInit AndAlso Not mblnInitializing AndAlso PathUSArchMode = ePathArcMode.eCustom Then
                mstrPathUSArch = Valvano.EcSystem.AddSlash(value)
            End If
        End Set
    End Property

    Public Property PathCFGArch() As String
        Get
            If Not mblnAlreadyInit AndAlso Not mblnInitializing Then
                SetPathArchiviCFG()
            End If
            Return mstrPathCFGArch
        End Get
        Set(ByVal value As String)
            If Not mblnAlreadyInit AndAlso Not mblnInitializing AndAlso PathECArchMode = ePathArcMode.eCustom Then
                mstrPathCFGArch = Valvano.EcSystem.AddSlash(value)
            End If
        End Set
    End Property

    Public Property IniFilePath() As String
        Get
            Return _IniFilePath
        End Get
        Set(ByVal value As String)
            _IniFilePath = value
        End Set
    End Property

    Public Property SettingsDatFolderPath() As String
        Get
            Return _SettingsDatFolderPath
        End Get
        Set(ByVal value As String)
            _SettingsDatFolderPath = value
        End Set
    End Property

    Public ReadOnly Property GestDitteID() As Integer
        Get
            If mblnReadSettingsDat Then
                ReadSettingsDat()
            End If
            Return mintGestDitteID
        End Get
    End Property

    Public ReadOnly Property GestDitteArch() As eArcDB()
        Get
            If mblnReadSettingsDat Then
                ReadSettingsDat()
            End If
            Return maeGestDitteArch
        End Get
    End Property

    Public ReadOnly Property GestDitteFullArch() As eGestDitteFullArch
        Get
            If mblnReadSettingsDat Then
                ReadSettingsDat()
            End If
            Return meGestDitteFullArch
        End Get
    End Property

#End Region

#Region "Verifiche Gest Ditte"

    ''' <summary>
    ''' Opens the database file at vstrDbPath with the module password and returns the text from
    ''' modDBManagement.CheckDittaFittizia. It returns an empty string if the database cannot be
    ''' opened and a File not found message if the file is missing.
    ''' </summary>
    Public Function CheckDittaFittizia(ByVal vstrDbPath As String) As String
        Dim strResult As String = ""
        If File.Exists(vstrDbPath) Then
            Dim objConn As New SqlCeConnection
            Dim strErr As String = ""
            If Valvano.EcDataObj.EcDatabase(objConn, vstrDbPath, modConstants.DB_PASSWORD, strErr) = Valvano.EcDataObj.eDataErr.NoError Then
                strResult = modDBManagement.CheckDittaFittizia(objConn)
            End If
            ' The connection is closed whether or not opening succeeded.
            Valvano.EcDataObj.EcObjClose(CObj(objConn))
        Else
            strResult = "File not found: " & vstrDbPath
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Runs the check for each archive listed in the settings for the configured company, passing
    ''' the minimum date and the status label, and returns the messages collected in mlogCheck.
    ''' </summary>
    Public Function CheckDati00Ditta(ByVal vDataMin As String, ByVal logLabel As ToolStripStatusLabel) As List(Of String)
        ' A fresh log list is created on every call, so a list returned by an earlier call is no
        ' longer filled.
        mlogCheck = New List(Of String)
        Dim intIDDitta As Integer = GestDitteID
        ' Nothing is checked unless the company ID is positive and at least one archive is listed;
        ' the result is then an empty list.
        If intIDDitta > 0 AndAlso GestDitteArch IsNot Nothing AndAlso GestDitteArch.Length > 0 Then
            ' Archives appear in the settings order; codes with no matching Case are skipped, and
            ' a code listed twice is checked twice.
            For intIdx As Integer = GestDitteArch.GetLowerBound(0) To GestDitteArch.GetUpperBound(0)
                Select Case GestDitteArch(intIdx)
                    Case eArcDB.Collettori
                        CheckDati01Collettori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Bruciatori
                        CheckDati02Bruciatori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Generatori
                        CheckDati03Generatori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.CompCentrale
                        CheckDati04CompCentrale(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Isolanti
                        CheckDati05IsolTubi(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Pompe
                        CheckDati06Pompe(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Radiatori
                        CheckDati07Radiatori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Refrigeratori
                        CheckDati08Refrigeratori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Scambiatori
                        CheckDati09Scambiatori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.UTA
                        CheckDati10UTA(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Vasi
                        CheckDati11Vasi(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.ValvoleIntercettazione
                        CheckDati12ValvInt(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.ValvoleSicurezza
                        CheckDati13ValvSic(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.VentilConv
                        CheckDati14VentilC(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Valvole
                        CheckDati15ValvoleGen(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Vari
                        CheckDati16Vari(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Tubi
                        CheckDati17Tubi(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Riduttori
                        CheckDati20Riduttori(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Pannelli
                        CheckDati21PannPavimento(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Materiali
                        CheckDati22Materiali(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Strutture
                        CheckDati23Strutture(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.PannelliFoto
                        CheckDati24PannFotovolt(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Pannelli_Solari
                        CheckDati25PannSolari(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Sprinkler
                        CheckDati26Sprinkler(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Idranti
                        CheckDati27Idranti(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Bocchette
                        CheckDati28Bocchette(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.PompeCalore
                        CheckDati31PompeCalore(vDataMin, intIDDitta, logLabel)
                    Case eArcDB.Finestre
                        CheckDati32Finestre(vDataMin, intIDDitta, logLabel)
                End Select
            Next
        End If
        Return mlogCheck
    End Function

#End Region

End Module
End Namespace

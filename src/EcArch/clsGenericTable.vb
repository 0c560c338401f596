' Wraps one database table of an archive for a grid-based editor. It builds SELECT text from a
' template holding PLACEHOLDER_WHERE and PLACEHOLDER_ORDERBY markers, runs it, and either hands
' the open reader to the subclass's loadData or turns each row into a Hashtable keyed by integer
' field code. Field metadata lives in mobjCaratterizzazione, which the subclass fills in
' createHelper during construction; every later lookup of column name, grid position or field type
' goes through that map. Writes go through createSQLLoad, fed either from a grid row or from a
' Hashtable. Grid commands open dialogs, write results back into the row, and persist them through
' ViewUpdate, which stays silent while UpdateView is filling a row.
Imports System.IO
Imports Valvano
Imports Valvano.ECGrid
Imports Valvano.EcSystem

Namespace EcArch
''' <summary>
''' Subclasses supply the field map (createHelper), the row loading (loadData) and the dialogs. This
''' base class owns the SQL template, the key column name, the column list and the list of tracked
''' grid rows.
''' </summary>
Friend MustInherit Class clsGenericTable
    Implements IGenericTable

    ''' <summary>
    ''' Called once from the constructor, after the SQL template is set and before the key column is
    ''' read. It must register, as a TabHelper, the field whose code is entry 0 of creaArrayCampi's
    ''' array, or the constructor's final line fails. Because it runs inside the base constructor,
    ''' field initializers of the derived class have not run yet when it executes.
    ''' </summary>
    Public MustOverride Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra) Implements IGenericTable.createHelper
    ''' <summary>
    ''' Each ViewLoad overload passes the reader it just opened and closes it through
    ''' chiudiDataReader right after this returns, so an override must finish reading before
    ''' returning and must not keep the reader.
    ''' </summary>
    Public MustOverride Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader) Implements IGenericTable.loadData
    Public MustOverride Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
        ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, _
        Optional ByVal ElementsGrid As UecDataGridView = Nothing) Implements IGenericTable.ViewExecuteCommand
    Public MustOverride Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ShowDetailsForm
    Public MustOverride Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ShowInsertForm
    Public MustOverride ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
    Public MustOverride Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean Implements IGenericTable.CheckDato
    ''' <summary>
    ''' Empty by default, so calling it on a subclass that does not override it does nothing.
    ''' </summary>
    Public Overridable Sub PreviousChiave() Implements IGenericTable.PreviousChiave
    End Sub

    ''' <summary>
    ''' The order of steps matters: Name depends on mstrTabella and the archive/table codes, the
    ''' template depends on Name, and the key column can only be read after createHelper has filled
    ''' mobjCaratterizzazione.
    ''' </summary>
    Public Sub New(ByVal vintArchivio As EcDitte.eArcDB, ByVal vintTabella As EcDitte.eArcTable, ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, _
        ByVal vblnAllReadOnly As Boolean, Optional ByVal vstrName As String = "PAGINE")
        Dim lngArray(18) As Integer

        mobjArchivio = vintArchivio
        mobjTipoTab = vintTabella
        mstrTabella = vstrName
        mobjDataBase = robjArchivio
        mobjTipoFinestra = vobjTipoFinestra
        mblnAllReadOnly = vblnAllReadOnly

        'cerco l'indice della chiave della tabella.
        lngArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)

        ' Only "DITTE" and "PAGINE" set a template. Any other name leaves mstrJoinedTables empty
        ' and mblnCondixioniPrecedenti at its default of True.
        Select Case vstrName
            Case "DITTE"
                mstrParametroSelezione = "codice"
                ' The DITTE template has no WHERE of its own, so extra conditions must begin with
                ' WHERE; the False below records that. As an example, with an archive code of 2
                ' and a table code of 1, Name gives "DITTE201" and the unfilled template is
                ' "select * from DITTE201PLACEHOLDER_WHEREPLACEHOLDER_ORDERBY".
                mstrJoinedTables = "select * from " & Me.Name & "PLACEHOLDER_WHERE" & "PLACEHOLDER_ORDERBY"
                mblnCondixioniPrecedenti = False
            Case "PAGINE"
                mstrParametroSelezione = "IDMarca"
                ' PAGINE rows are joined to the manufacturers' table (NomeDitta) through idmarca =
                ' codice, which brings in the ditta column. The template already contains a WHERE,
                ' so any condition substituted later has to start with AND, which is why the flag
                ' below is True.
                mstrJoinedTables = "select * from " & Me.Name & ", (select codice,ditta from " & NomeDitta & ") as c where " & Me.Name & ".idmarca=c.codice" & "PLACEHOLDER_WHERE" & "PLACEHOLDER_ORDERBY"
                mblnCondixioniPrecedenti = True
        End Select

        ' createHelper fills mobjCaratterizzazione, which the next line and nearly every other
        ' member read.
        createHelper(vobjTipoFinestra)

        ' The key column name is cached here for ViewUpdate's WHERE clause and for NuovaChiave's
        ' max() query.
        mstrChiave = DirectCast(mobjCaratterizzazione(lngArray(0)), TabHelper).NomeCampo
    End Sub

    Protected Function Replace(ByVal vstrSource As String) As String Implements IGenericTable.Replace
        Return ReplaceSQL(vstrSource, Me, mstrJoinedTables)
    End Function

    ''' <summary>
    ''' Returns the rows whose key column equals vintCodice, as Hashtables built by popolaHashTable.
    ''' It returns Nothing when the query gives no reader or when reading throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function SelectDato(ByVal vintCodice As Integer) As List(Of System.Collections.Hashtable) Implements IGenericTable.SelectDato
        Dim lngData As System.Data.Common.DbDataReader = Nothing
        Dim rsArray(18) As Integer
        Dim blnIsPooled As Boolean = False

        rsArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)

        ' The connector is chosen by looking for " where " in the lower-cased template. For
        ' example, with code 5 the DITTE template gets " WHERE DITTE201.<key>=5", and PAGINE,
        ' whose join already has a where, gets " AND PAGINE…<key>=5". The order placeholder is
        ' blanked, so no group filter or sort is applied here.
        If Not mstrJoinedTables.ToLower.Contains(" where ") Then
            lngData = modDBManagement.eseguiQuery(mstrJoinedTables.Replace("PLACEHOLDER_WHERE", " WHERE " & Me.Name & "." & modUtility.checkString(infoTabella(rsArray(0), eDatoTabella.NomeCampo)) & "=" & vintCodice).Replace("PLACEHOLDER_ORDERBY", ""), DataBase.DBConnection, blnIsPooled)
        Else
            lngData = modDBManagement.eseguiQuery(mstrJoinedTables.Replace("PLACEHOLDER_WHERE", " AND " & Me.Name & "." & modUtility.checkString(infoTabella(rsArray(0), eDatoTabella.NomeCampo)) & "=" & vintCodice).Replace("PLACEHOLDER_ORDERBY", ""), DataBase.DBConnection, blnIsPooled)
        End If

        If Not lngData Is Nothing Then
            Try
                SelectDato = popolaHashTable(lngData)
                modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
            Catch ex As IndexOutOfRangeException
                SelectDato = Nothing
            End Try
        Else
            modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
            SelectDato = Nothing
        End If
    End Function

    ''' <summary>
    ''' vstrWhere and vstrOrder must not be Nothing, because .Length is read on both. Empty strings
    ''' add no WHERE/AND keyword and no ORDER BY.
    ''' </summary>
    Public Function FiltraDati(ByVal vstrWhere As String, ByVal vstrOrder As String) As List(Of System.Collections.Hashtable) Implements IGenericTable.FiltraDati
        Dim lngData As System.Data.Common.DbDataReader = Nothing

        ' The keyword depends on whether the template already has a WHERE. For example, "@1@=5"
        ' becomes " and @1@=5" on a PAGINE table and " where @1@=5" on DITTE. The combined text
        ' then goes through Replace.
        If vstrWhere.Length > 0 And mblnCondixioniPrecedenti Then
            vstrWhere = " and " & vstrWhere
        ElseIf vstrWhere.Length > 0 And Not mblnCondixioniPrecedenti Then
            vstrWhere = " where " & vstrWhere
        End If

        If vstrOrder.Length > 0 Then
            vstrOrder = " order by " & vstrOrder
        End If

        Dim blnIsPooled As Boolean = False
        ' Both substitutions go through Replace, so @code@ tokens in either the filter or the sort
        ' are expanded before the query runs.
        lngData = modDBManagement.eseguiQuery(mstrJoinedTables.Replace("PLACEHOLDER_WHERE", Replace(vstrWhere)).Replace("PLACEHOLDER_ORDERBY", Replace(vstrOrder)), DataBase.DBConnection, blnIsPooled)

        If Not lngData Is Nothing Then
            FiltraDati = popolaHashTable(lngData)
            modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
        Else
            modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
            FiltraDati = Nothing
        End If
    End Function

    ''' <summary>
    ''' Key 0 of the Hashtable carries the primary-key value. When that key is missing, NuovaChiave
    ''' (current max + 1) is added to the caller's Hashtable, because it is passed ByRef, so the
    ''' caller can see the key that was used.
    ''' </summary>
    Public Function InsertDato(ByRef robjHashTableDati As System.Collections.Hashtable, Optional ByVal vobjArc As EcDitte.eArcDB = -1, Optional ByVal vobjTab As EcDitte.eArcTable = -1) As Boolean Implements IGenericTable.InsertDato
        Dim lngIDNext As Integer = -1
        Dim mobjSQL As Valvano.EcDataLoad
        Dim blnInserted As Boolean

        If Not robjHashTableDati.ContainsKey(0) Then
            lngIDNext = NuovaChiave
            robjHashTableDati.Add(0, lngIDNext)
        Else
            lngIDNext = CInt(robjHashTableDati(0))
        End If

        ' Only fields present in the Hashtable are written. Fields marked IsFake or OnlyRead are
        ' skipped even if present, as createSQLLoad shows.
        mobjSQL = CreateSQLLoadXInsert(robjHashTableDati, GetType(System.Collections.Hashtable))
        blnInserted = modDBManagement.insertTabella(mobjSQL, Me.Name, DataBase.DBConnection)

        If blnInserted Then
            ' gintLastIDInserted changes only on success, so after a failed insert it still holds
            ' the previous key.
            gintLastIDInserted = lngIDNext
        End If

        Return blnInserted
    End Function

    Public Function UpdateDato(ByRef robjHashTableDati As System.Collections.Hashtable, ByVal vstrWhere As String) As Boolean Implements IGenericTable.UpdateDato
        Dim mobjSQL As Valvano.EcDataLoad
        Dim mstrSQL As String = String.Empty

        mobjSQL = CreateSQLLoadXUpdate(robjHashTableDati, GetType(System.Collections.Hashtable))
        mstrSQL = mobjSQL.SqlFormatUpdate(Me.Name) & "  where " & Replace(vstrWhere)

        Return modDBManagement.updateTabella(mstrSQL, DataBase.DBConnection)
    End Function

    ''' <summary>
    ''' Deletes by passing both this table's name and the elements table's name to eliminaGruppo, so
    ''' the group and its elements are handled in one call.
    ''' </summary>
    Public Overridable Function RemoveDato(ByVal vintCodice As Integer) As Boolean Implements IGenericTable.RemoveDato
        RemoveDato = modDBManagement.eliminaGruppo(vintCodice, Me.Name, DataBase.TabElementi.Name, DataBase.DBConnection)
    End Function

    ''' <summary>
    ''' Loads the whole table, limited only by this archive's entry in FiltroGruppi and ordered by
    ''' stringaOrderBy, then lets the subclass fill the grid from the reader.
    ''' </summary>
    Public Sub ViewLoad() Implements IGenericTable.ViewLoad
        Dim lngData As System.Data.Common.DbDataReader = Nothing
        Dim mstrSQL As String
        Dim blnIsPooled As Boolean = False

        mstrSQL = mstrJoinedTables.Replace("PLACEHOLDER_WHERE", stringaWhere(False, Me.mblnCondixioniPrecedenti)).Replace("PLACEHOLDER_ORDERBY", stringaOrderBy)

        lngData = modDBManagement.eseguiQuery(mstrSQL, DataBase.DBConnection, blnIsPooled)
        loadData(lngData)
        modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
    End Sub

    Public Sub ViewLoad(ByVal vintID As Integer) Implements IGenericTable.ViewLoad
        Dim lngData As System.Data.Common.DbDataReader = Nothing
        Dim mstrSQL As String
        Dim blnIsPooled As Boolean = False

        ' stringaWhere(True, …) always ends with a bare WHERE/AND or with "… and ", so the
        ' equality can be appended straight after it. For example, PAGINE with no group filter and
        ' ID 7 gives " AND IDMarca=7".
        mstrSQL = mstrJoinedTables.Replace("PLACEHOLDER_WHERE", stringaWhere(True, Me.mblnCondixioniPrecedenti) & mstrParametroSelezione & "=" & Valvano.EcDataObj.SqlFormatField(vintID)).Replace("PLACEHOLDER_ORDERBY", stringaOrderBy)

        lngData = modDBManagement.eseguiQuery(mstrSQL, DataBase.DBConnection, blnIsPooled)
        loadData(lngData)
        modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
    End Sub

    Public Sub ViewLoad(ByVal vstrCampo As String, ByVal vintID As Integer) Implements IGenericTable.ViewLoad
        Dim lngData As System.Data.Common.DbDataReader
        Dim blnIsPooled As Boolean = False

        lngData = modDBManagement.eseguiQuery(mstrJoinedTables.Replace("PLACEHOLDER_WHERE", stringaWhere(True, Me.mblnCondixioniPrecedenti) & vstrCampo & "=" & Valvano.EcDataObj.SqlFormatField(vintID)).Replace("PLACEHOLDER_ORDERBY", stringaOrderBy), DataBase.DBConnection, blnIsPooled)
        loadData(lngData)
        modDBManagement.chiudiDataReader(lngData, DataBase.DBConnection, blnIsPooled)
    End Sub

    ''' <summary>
    ''' Deletes the row's record and then removes its image files from disk. The file names and the
    ''' element schemas are read before the delete, while the row and its data are still whole.
    ''' vintIDDitta names the sub-folder of PathUSImages that holds the files.
    ''' </summary>
    Function ViewDelete(ByVal vdgrDeleting As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer) As Boolean Implements IGenericTable.ViewDelete
        Dim blnDeleted As Boolean = False
        Dim lngArray(18) As Integer
        Dim lngKey, lngPosImg1, lngPosImg2, lngPosImg3 As Integer
        Dim mstrImg1 = ""
        Dim mstrImg2 = ""
        Dim mstrImg3 = ""
        Dim mlstSchemi As List(Of String)

        lngArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        ' infoTabella returns -1 for a field code that is not in the map. The >= 0 guards below
        ' therefore skip image columns this table does not have, and the names stay "".
        lngKey = infoTabella(lngArray(0), eDatoTabella.PosizioneRiga)
        lngPosImg1 = infoTabella(lngArray(16), eDatoTabella.PosizioneRiga)
        If lngPosImg1 >= 0 Then mstrImg1 = checkString(vdgrDeleting.Cells(lngPosImg1).Value)
        lngPosImg2 = infoTabella(lngArray(17), eDatoTabella.PosizioneRiga)
        If lngPosImg2 >= 0 Then mstrImg2 = checkString(vdgrDeleting.Cells(lngPosImg2).Value)
        lngPosImg3 = infoTabella(lngArray(18), eDatoTabella.PosizioneRiga)
        If lngPosImg3 >= 0 Then mstrImg3 = checkString(vdgrDeleting.Cells(lngPosImg3).Value)

        ' The element schemas are gathered before the delete, so the query runs against the data
        ' as it was before deletion.
        mlstSchemi = SchemiElementi(checkInt(vdgrDeleting.Cells(lngKey).Value))

        ' Table names are compared in lower case. A name other than ditte or pagine deletes
        ' nothing and the method returns False.
        Select Case mstrTabella.ToLower
            Case "ditte"
                blnDeleted = modDBManagement.eliminaDitta(checkInt(vdgrDeleting.Cells(lngKey).Value), DataBase.DBConnection)
            Case "pagine"
                blnDeleted = modDBManagement.eliminaGruppo(checkInt(vdgrDeleting.Cells(lngKey).Value), Me.Name, DataBase.TabElementi.Name, DataBase.DBConnection)
        End Select

        ' Files are touched only after a successful delete. Each one must be non-empty, exist, and
        ' be allowed by CanDeleteSchema. For example, with ditta 12 and file "a.png", the path is
        ' AddSlash(PathUSImages) & AddSlash("12") & "a.png".
        If blnDeleted Then
            mlstTuple.Remove(vdgrDeleting)

            If (mstrImg1.Length > 0) AndAlso File.Exists(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg1) AndAlso modUtility.CanDeleteSchema(vintIDDitta, mstrImg1, DataBase.DBConnection) Then
                File.Delete(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg1)
            End If

            If (mstrImg2.Length > 0) AndAlso File.Exists(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg2) AndAlso modUtility.CanDeleteSchema(vintIDDitta, mstrImg2, DataBase.DBConnection) Then
                File.Delete(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg2)
            End If

            If (mstrImg3.Length > 0) AndAlso File.Exists(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg3) AndAlso modUtility.CanDeleteSchema(vintIDDitta, mstrImg3, DataBase.DBConnection) Then
                File.Delete(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & mstrImg3)
            End If

            ' SchemiElementi has already removed duplicates and empty names. The Length check here
            ' only repeats that guard.
            If Not mlstSchemi Is Nothing Then
                If mlstSchemi.Count > 0 Then
                    For Each itm As String In mlstSchemi
                        If (itm.Length > 0) AndAlso File.Exists(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & itm) AndAlso modUtility.CanDeleteSchema(vintIDDitta, itm, DataBase.DBConnection) Then
                            File.Delete(AddSlash(PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & itm)
                        End If
                    Next
                End If
            End If
        End If

        Return blnDeleted
    End Function

    ''' <summary>
    ''' Inserts from a grid row. Auto-number fields are included because this is an insert. The row
    ''' is tracked in mlstTuple only when the insert succeeds.
    ''' </summary>
    Function ViewInsert(ByVal vdgrInserting As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ViewInsert
        Dim lngInserted As Boolean
        Dim lngSqlLoad As New Valvano.EcDataLoad

        lngSqlLoad = CreateSQLLoadXInsert(vdgrInserting, GetType(System.Windows.Forms.DataGridViewRow))
        lngInserted = modDBManagement.insertTabella(lngSqlLoad, Me.Name, DataBase.DBConnection)

        If lngInserted Then mlstTuple.Add(vdgrInserting)

        Return lngInserted
    End Function

    ''' <summary>
    ''' vintCell is the grid column that holds the key value, not a field code. For example, a key
    ''' cell holding 42 gives "&lt;update&gt; where &lt;key column&gt;=" followed by
    ''' SqlFormatField(42).
    ''' </summary>
    Function ViewUpdate(ByVal vdgrUpdating As System.Windows.Forms.DataGridViewRow, ByVal vintCell As Integer) As Boolean Implements IGenericTable.ViewUpdate
        Dim lngSqlLoad As New Valvano.EcDataLoad
        Dim lngUpdated As Boolean = False
        Dim mstrSql As String = String.Empty

        ' While UpdateView is filling a row, mblnCanUpdate is False. Nothing is written then, yet
        ' the method returns True, so commands that chain on a successful update still update
        ' their display.
        If mblnCanUpdate Then
            lngSqlLoad = CreateSQLLoadXUpdate(vdgrUpdating, GetType(System.Windows.Forms.DataGridViewRow))

            mstrSql = lngSqlLoad.SqlFormatUpdate(Me.Name) & " where " & mstrChiave & "=" & Valvano.EcDataObj.SqlFormatField(vdgrUpdating.Cells(vintCell).Value)
            lngUpdated = modDBManagement.updateTabella(mstrSql, DataBase.DBConnection)
        End If

        Return (lngUpdated Or Not mblnCanUpdate)
    End Function

    ''' <summary>
    ''' Runs one of the standard grid commands on vobjRow. vintCampo is the field code the command
    ''' applies to. Most branches persist through ViewUpdate using the key cell. DataAggiornamento,
    ''' NotValue and Schemi only change the row.
    ''' </summary>
    Sub StandardViewCommands(ByVal objStandardCommand As modConstants.eViewCommand, ByVal vintCampo As Integer, ByVal vintAmbiente As Integer, _
        ByVal vobjRow As System.Windows.Forms.DataGridViewRow, Optional ByRef rstrAltroAmbiente As String = "", Optional ByVal vstrString As String = "", _
        Optional ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow = Nothing, Optional ByVal vintExtData As Integer = -100) Implements IGenericTable.StandardViewCommands
        Dim blnExec As Boolean = False
        Dim frmObj As Form = Nothing
        Dim mstrPathImages As String = String.Empty
        Dim mstrFile As String = String.Empty
        Dim lngArr(0) As EcDitte.eArcDB
        Dim mobjHT As New Collections.Hashtable
        Dim lngArray(18) As Integer
        Dim lngKey, lngPosImg1, lngPosImg2, lngPosImg3, lngPosImg5 As Integer
        Dim lngOldKey As Integer = -1
        Dim mstrOldDes As String = String.Empty
        Dim lngExtDataPos As Integer = -100

        ' Positions here are grid cell indexes found through field codes 0, 1, 2, 3 and 5 of the
        ' per-table array. The lngPosImg1 cell is used below as the manufacturer code, and the
        ' lngPosImg2 cell as its description.
        lngArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        lngKey = infoTabella(lngArray(0), eDatoTabella.PosizioneRiga)
        lngPosImg1 = infoTabella(lngArray(1), eDatoTabella.PosizioneRiga)
        lngPosImg2 = infoTabella(lngArray(2), eDatoTabella.PosizioneRiga)
        lngPosImg3 = infoTabella(lngArray(3), eDatoTabella.PosizioneRiga)
        lngPosImg5 = infoTabella(lngArray(5), eDatoTabella.PosizioneRiga)

        ' This is the grid position of the field the command applies to. The Impieghi branch reads
        ' and writes its bitmask there.
        lngExtDataPos = infoTabella(vintCampo, eDatoTabella.PosizioneRiga)
        Select Case objStandardCommand
            Case eViewCommand.Note
                ' Cancel jumps to lblExit, so the row and the database are left untouched.
                frmObj = New frmNote(modUtility.checkString(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value), DataBase.ArcReadOnly)
                If frmObj.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    GoTo lblExit
                Else
                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = DirectCast(frmObj, frmNote).rtbNote.Text
                    ' The note is saved through the key cell. The Si/No display depends on whether
                    ' the text is non-empty once spaces are trimmed, so a note made only of line
                    ' breaks still shows Si.
                    blnExec = (ViewUpdate(vobjRow, lngKey))
                    If blnExec And DirectCast(frmObj, frmNote).rtbNote.Text.Trim(" "c).Length > 0 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    ElseIf blnExec And DirectCast(frmObj, frmNote).rtbNote.Text.Trim(" "c).Length = 0 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If
            Case eViewCommand.DataAggiornamento
                ' Only the cell is stamped. Nothing is saved here, and a read-only archive is left
                ' unchanged.
                If Not DataBase.ArcReadOnly Then vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = modUtility.GetDataAggiornata()
            Case eViewCommand.NomeMarca
                ' In a read-only archive or in the manufacturer-management window, the command
                ' only shows the manufacturer's details. ForceReadOnly is set only for the
                ' management window.
                If DataBase.ArcReadOnly OrElse TipoFinestra = eCodFinestra.GestioneDitta Then
                    SelezionaDato(EcDitte.eArcDB.Ditte, EcDitte.eArcTable.Gruppi, _
                        CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), modUtility.checkInt(vobjRow.Cells(lngPosImg1).Value))
                    frmObj = New frmDettagliDitta(Data(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), _
                        modUtility.checkInt(vobjRow.Cells(lngPosImg1).Value))
                    DirectCast(frmObj, frmDettagliDitta).ForceReadOnly = TipoFinestra = eCodFinestra.GestioneDitta
                    frmObj.ShowDialog()
                Else
                    ' The selection is started at the current manufacturer, prefixed with "e" for
                    ' the Valvano archive or "u" otherwise.
                    mstrPathImages = CType(IIf(DataBase.Valvano, "e", "u"), String) & modUtility.checkString(vobjRow.Cells(lngPosImg1).Value)
                    lngArr(0) = EcDitte.eArcDB.Ditte
                    ' A return value of 0 means a choice was made. CurrentRecord(0) is the chosen
                    ' code and CurrentRecord(1) its description. Nothing changes if the same
                    ' manufacturer is picked again.
                    If Selezione(gfrmOwner, lngArr, 0, False, EcDitte.eArcType.US, mstrPathImages) = 0 Then
                        If modUtility.checkInt(CurrentRecord(0)) <> modUtility.checkInt(vobjRow.Cells(lngPosImg1).Value) Then
                            lngOldKey = modUtility.checkInt(CurrentRecord(0))
                            mstrOldDes = modUtility.checkString(CurrentRecord(1))
                            Dim strImg1 = ""
                            Dim strImg2 = ""
                            Dim strImg3 = ""
                            ' The three image names come from field codes 16 to 18, so
                            ' CopiaImmaginiUS can move them along with the record.
                            If lngArray(16) > 0 Then strImg1 = modUtility.checkString(vobjRow.Cells(infoTabella(lngArray(16), eDatoTabella.PosizioneRiga)).Value)
                            If lngArray(17) > 0 Then strImg2 = modUtility.checkString(vobjRow.Cells(infoTabella(lngArray(17), eDatoTabella.PosizioneRiga)).Value)
                            If lngArray(18) > 0 Then strImg3 = modUtility.checkString(vobjRow.Cells(infoTabella(lngArray(18), eDatoTabella.PosizioneRiga)).Value)

                            ' lngOldKey holds the newly chosen code, while the row cell still
                            ' holds the previous one. The copy must run before the cells are
                            ' overwritten below, or both arguments would be the new code. The new
                            ' values are not saved here.
                            modUtility.CopiaImmaginiUS(mobjArchivio, modUtility.checkInt(vobjRow.Cells(lngPosImg1).Value), lngOldKey, modUtility.checkInt(vobjRow.Cells(lngKey).Value), _
                                modUtility.checkString(vobjRow.Cells(lngPosImg3).Value), modUtility.checkString(IIf(lngPosImg5 > 0, vobjRow.Cells(lngPosImg5).Value, Nothing)), strImg1, strImg2, strImg3)

                            vobjRow.Cells(lngPosImg1).Value = lngOldKey
                            vobjRow.Cells(lngPosImg2).Value = mstrOldDes
                        End If
                    End If
                End If
            ' The file name comes from the command's own field. An absolute URI is opened through
            ' the shell. Any other name is treated as a file under the EC or US images folder.
            Case eViewCommand.IMG, eViewCommand.Scheda
                mstrFile = checkString(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)
                ' Data sheets of the Valvano archive are downloaded and tracked when web access
                ' is available. In that branch an empty file name does nothing, and no message is
                ' shown.
                If modArchivi.CanAccessTheWeb AndAlso objStandardCommand = eViewCommand.Scheda AndAlso DataBase.Valvano Then
                    If mstrFile.Length > 0 Then
                        Dim frmS As New frmDownloadData(mobjArchivio, checkInt(vobjRow.Cells(lngPosImg1).Value), mstrFile)
                        frmS.ShowDialog()
                        TrackAsync(eTrackActions.sch, mobjArchivio, checkInt(vobjRow.Cells(lngPosImg1).Value), checkInt(vobjRow.Cells(lngKey).Value))
                    End If
                Else
                    ' Anything that parses as an absolute URI, such as an http link, is handed to
                    ' Process.Start and never resolved as a local file.
                    If Uri.IsWellFormedUriString(mstrFile, UriKind.Absolute) Then
                        Process.Start(mstrFile)
                    Else
                        ' Names of up to 4 characters count as no file. For example, "a.pdf" (5
                        ' characters) is opened and "x.pd" is not. The folder is the images root
                        ' plus the manufacturer-code folder, such as "…\12\", or "Others\" when
                        ' the table has no such column.
                        If mstrFile.Length > 4 Then
                            If DataBase.Valvano Then
                                mstrPathImages = modArchivi.PathECImages
                            Else
                                mstrPathImages = modArchivi.PathUSImages
                            End If

                            If lngPosImg1 > -1 Then
                                mstrPathImages += modUtility.checkString(vobjRow.Cells(lngPosImg1).Value) & "\"
                            Else
                                mstrPathImages += "Others\"
                            End If

                            ' IMG shows the file in the viewer form with the image stretched.
                            ' Scheda opens it in the external program for that file.
                            If objStandardCommand = eViewCommand.IMG Then
                                Dim frmImg As New frmIMG(mstrPathImages, mstrFile, False, mobjArchivio, CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), If(lngPosImg1 > -1, modUtility.checkInt(vobjRow.Cells(lngPosImg1).Value), -1))
                                frmImg.stretchImage = True
                                frmImg.ShowDialog()
                            Else
                                modUtility.StartExternalProcess(mstrPathImages & mstrFile)
                            End If
                        Else
                            ' The warning is suppressed for read-only archives, so opening an
                            ' empty entry there silently does nothing.
                            If Not DataBase.ArcReadOnly Then MessageBox.Show(My.Resources.strErrNoFile, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            Case eViewCommand.Impieghi
                Dim blnImpiegoMain As Boolean = False
                Dim mstrStringaImpiegoMain As String = ""
                Dim lngImpiegoMainValue As Integer = 0

                ' AndAlso binds tighter than OrElse, so this condition is three archive/field
                ' pairs: PompeCalore field 6, Bruciatori field 12, Generatori field 23. Each pair
                ' keeps its main use in another field: 14, 13 and 24, read in the Select below.
                If mobjArchivio = EcDitte.eArcDB.PompeCalore AndAlso vintCampo = 6 OrElse mobjArchivio = EcDitte.eArcDB.Bruciatori AndAlso vintCampo = 12 OrElse mobjArchivio = EcDitte.eArcDB.Generatori AndAlso vintCampo = 23 Then
                    blnImpiegoMain = True

                    mstrStringaImpiegoMain = My.Resources.strCombustPrincipale
                    Select Case mobjArchivio
                        Case EcDitte.eArcDB.Bruciatori
                            lngImpiegoMainValue = modUtility.checkInt(vobjRow.Cells(DirectCast(mobjCaratterizzazione(13), TabHelper).Position).Value)
                        Case EcDitte.eArcDB.Generatori
                            lngImpiegoMainValue = modUtility.checkInt(vobjRow.Cells(DirectCast(mobjCaratterizzazione(24), TabHelper).Position).Value)
                        Case EcDitte.eArcDB.PompeCalore
                            lngImpiegoMainValue = modUtility.checkInt(vobjRow.Cells(DirectCast(mobjCaratterizzazione(14), TabHelper).Position).Value)
                    End Select
                End If

                ' The form starts from the bitmask currently in the command's cell, plus the
                ' main-use value read above when this is one of the three main-use pairs.
                Dim frmImpieghi As New frmImpieghi(mobjArchivio, mobjTipoTab, vintCampo, modUtility.checkInt(vobjRow.Cells(lngExtDataPos).Value), _
                    DataBase.ArcReadOnly, blnImpiegoMain, mstrStringaImpiegoMain, lngImpiegoMainValue)

                ' A non-empty vstrString replaces the form's title.
                If vstrString.Length > 0 Then frmImpieghi.Text = vstrString
                ' For Anagrafiche field 2, the form also offers an "other" choice at bit 2^30
                ' (1073741824). Its free text is kept in field 20.
                If mobjArchivio = EcDitte.eArcDB.Anagrafiche AndAlso vintCampo = 2 Then
                    frmImpieghi.ShowAltro = True
                    frmImpieghi.BitAltro = 2 ^ 30
                    frmImpieghi.DescrizioneAltro = modUtility.checkString(vobjRow.Cells(DirectCast(mobjCaratterizzazione(20), TabHelper).Position).Value)
                End If

                ' vintExtData = -100 means there is no element field to check. Otherwise, each
                ' element of this group must have its vintExtData bitmask inside the group's new
                ' mask. On a conflict, Yes narrows the elements and No discards the whole change.
                If frmImpieghi.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim blnImp As Boolean = True

                    If (vintExtData <> -100) Then
                        ' For example, a new group mask of 6 (binary 110) and an element with 3
                        ' (binary 011) gives 3 And 6 = 2, which is not 3, so this is a conflict.
                        ' Answering Yes saves the element with 2.
                        If Not CheckImpieghiElementi(modUtility.checkInt(vobjRow.Cells(lngKey).Value), frmImpieghi.Impieghi, False, vintCampo, vintExtData) Then
                            Dim strCampo = vobjRow.DataGridView.Columns(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).HeaderText
                            If MessageBox.Show(STRINGA_WARNING_IMPIEGHI_GRUPPI_ELEMENTI.Replace("PLACEHOLDER_NOMECAMPO_IMPIEGHI", strCampo), My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                                Call CheckImpieghiElementi(modUtility.checkInt(vobjRow.Cells(lngKey).Value), frmImpieghi.Impieghi, True, vintCampo, vintExtData)
                            Else
                                blnImp = False
                            End If
                        End If
                    End If

                    If blnImp Then
                        ' The mask, the main use for the three archive/field pairs, and the
                        ' Anagrafiche "other" text are all written into the row before one
                        ' ViewUpdate saves them together.
                        vobjRow.Cells(lngExtDataPos).Value = frmImpieghi.Impieghi

                        Dim intMainImpiego = 0

                        If mobjArchivio = EcDitte.eArcDB.PompeCalore AndAlso vintCampo = 6 OrElse mobjArchivio = EcDitte.eArcDB.Bruciatori AndAlso vintCampo = 12 OrElse mobjArchivio = EcDitte.eArcDB.Generatori AndAlso vintCampo = 23 Then
                            Select Case mobjArchivio
                                Case EcDitte.eArcDB.Bruciatori
                                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(13), TabHelper).Position).Value = frmImpieghi.ImpiegoMain
                                Case EcDitte.eArcDB.Generatori
                                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(24), TabHelper).Position).Value = frmImpieghi.ImpiegoMain
                                Case EcDitte.eArcDB.PompeCalore
                                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(14), TabHelper).Position).Value = frmImpieghi.ImpiegoMain
                            End Select

                            intMainImpiego = frmImpieghi.ImpiegoMain

                        End If

                        If mobjArchivio = EcDitte.eArcDB.Anagrafiche AndAlso vintCampo = 2 Then
                            vobjRow.Cells(DirectCast(mobjCaratterizzazione(20), TabHelper).Position).Value = frmImpieghi.DescrizioneAltro
                        End If

                        ' The description is rebuilt only if the save succeeded. intMainImpiego
                        ' stays 0 for fields without a main use.
                        If ViewUpdate(vobjRow, lngKey) Then DirectCast(vobjRow.Cells(lngExtDataPos), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, vintCampo, frmImpieghi.Impieghi, intMainImpiego)
                    End If
                End If
            Case eViewCommand.NotValue
                ' The cell value is converted to Boolean implicitly. The toggle and its Si/No
                ' display are not saved here.
                Dim blnOldVal As Boolean = vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value
                vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = Not blnOldVal

                If Not blnOldVal Then
                    DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If
            ' The form is keyed by the row's key and by EC versus US archive. OK writes three
            ' schema names: the first to the command's field, the others to field codes 17 and 18.
            ' Si/No reflects NumSchemi. Nothing is saved here.
            Case eViewCommand.Schemi
                Dim frmSchema As New frmSchemi(mobjArchivio, mobjTipoTab, CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), _
                    modUtility.checkInt(vobjRow.Cells(lngKey).Value))
                If frmSchema.ShowDialog = Windows.Forms.DialogResult.OK Then
                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = frmSchema.Schema01
                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(lngArray(17)), TabHelper).Position).Value = frmSchema.Schema02
                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(lngArray(18)), TabHelper).Position).Value = frmSchema.Schema03

                    If frmSchema.NumSchemi > 0 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If
            ' Ambienti is accepted but does nothing.
            Case eViewCommand.Ambienti
                'nop
        End Select
' Reached when the Note dialog is cancelled and by normal fall-through.
lblExit:
    End Sub

    ''' <summary>
    ''' Copies values from a Hashtable keyed by field code into the grid row and sets each cell's
    ''' display text. mblnCanUpdate is False throughout, so any ViewUpdate set off while the row is
    ''' being filled writes nothing.
    ''' </summary>
    Friend Sub UpdateView(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjHashTab As System.Collections.Hashtable) Implements IGenericTable.UpdateView
        Dim lngArray(18) As Integer

        mblnCanUpdate = False
        lngArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        For Each itm As DictionaryEntry In vobjHashTab
            ' Only mapped fields with a grid position above 0 are copied, so the column at
            ' position 0 is never set from here.
            If DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position > 0 Then
                If DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).CommandType = uecText.eCmdType.ComboBox Then
                    ' For Generatori, field 3's combo value is derived from the text in entry
                    ' 10, not from the entry itself. createSQLLoad reverses this mapping on save.
                    If mobjArchivio = EcDitte.eArcDB.Generatori AndAlso checkInt(itm.Key) = 3 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).SelectedValue = modUtility.GetGenTipoAppComboValFromStr(checkString(vobjHashTab(10)))
                    Else
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkInt(itm.Value)
                    End If
                Else
                    vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position).Value = itm.Value
                End If

                ' Field codes 3, 5 and 16 of the array hold file names and show Si only when the
                ' name is longer than 4 characters, the same threshold the IMG/Scheda command uses
                ' to treat a name as a file.
                If checkInt(itm.Key) = lngArray(3) OrElse checkInt(itm.Key) = lngArray(5) OrElse checkInt(itm.Key) = lngArray(16) Then
                    If CStr(itm.Value).Length > 4 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                ElseIf checkInt(itm.Key) = lngArray(8) Then
                    If Not itm.Value Is Nothing AndAlso CStr(itm.Value).Length > 0 Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                ElseIf checkInt(itm.Key) = lngArray(9) Then
                    If mobjArchivio = EcDitte.eArcDB.Tubi Then
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghiTubi(modUtility.checkInt(CType(vobjRow.Cells(DirectCast(mobjCaratterizzazione(lngArray(0)), TabHelper).Position), UecTextDataGridViewCell).Value), DataBase.Valvano)
                    ElseIf mobjArchivio = EcDitte.eArcDB.Bruciatori Then
                        Dim intMainUse As Integer = 0
                        If vobjHashTab.ContainsKey(13) Then
                            intMainUse = modUtility.checkInt(vobjHashTab.Item(13))
                        End If
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, checkInt(itm.Key), modUtility.checkInt(itm.Value), intMainUse)
                    ElseIf mobjArchivio = EcDitte.eArcDB.Generatori Then
                        Dim intMainUse As Integer = 0
                        If vobjHashTab.ContainsKey(24) Then
                            intMainUse = modUtility.checkInt(vobjHashTab.Item(24))
                        End If
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, checkInt(itm.Key), modUtility.checkInt(itm.Value), intMainUse)
                    ElseIf mobjArchivio = EcDitte.eArcDB.PompeCalore Then
                        Dim intMainUse As Integer = 0
                        If vobjHashTab.ContainsKey(14) Then
                            intMainUse = modUtility.checkInt(vobjHashTab.Item(14))
                        End If
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, checkInt(itm.Key), modUtility.checkInt(itm.Value), intMainUse)
                    Else
                        DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(itm.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, checkInt(itm.Key), modUtility.checkInt(itm.Value))
                    End If
                Else
                    ' Every other field is passed to the overridable UpdateFieldDisplayValue,
                    ' which does nothing unless a subclass fills it in.
                    UpdateFieldDisplayValue(vobjRow, itm)
                End If
            End If
        Next
        ' Updates are enabled again so later edits to the row are saved.
        mblnCanUpdate = True
    End Sub

    Function CreateSQLLoadXInsert(ByVal vobjInserting As Object, ByVal vobjType As Type) As Valvano.EcDataLoad Implements IGenericTable.CreateSQLLoadXInsert
        Return createSQLLoad(vobjInserting, vobjType, True)
    End Function

    Function CreateSQLLoadXUpdate(ByVal vobjInserting As Object, ByVal vobjType As Type) As Valvano.EcDataLoad Implements IGenericTable.CreateSQLLoadXUpdate
        Return createSQLLoad(vobjInserting, vobjType, False)
    End Function

    ''' <summary>
    ''' Builds a field-to-value load by walking mobjCaratterizzazione. A field is skipped if it is
    ''' IsFake or OnlyRead, or if it is IsAutoNumber during an update. From a grid row it also needs
    ''' a position of 0 or more; from a Hashtable its code must be a key. Fields appear in the order
    ''' the Hashtable enumerates them, which is not sorted.
    ''' </summary>
    Private Function createSQLLoad(ByVal vobjInserting As Object, ByVal vobjType As Type, ByVal vblnInsert As Boolean) As Valvano.EcDataLoad
        Dim mobjSqlLoad As New Valvano.EcDataLoad
        Dim mobjEnumerator As Collections.IDictionaryEnumerator
        Dim mobjHashEntry As Collections.DictionaryEntry

        mobjSqlLoad.SqlLoadClear()
        If vobjType.Equals(GetType(System.Windows.Forms.DataGridViewRow)) Then
            mobjEnumerator = mobjCaratterizzazione.GetEnumerator
            While mobjEnumerator.MoveNext
                mobjHashEntry = mobjEnumerator.Current

                If (DirectCast(mobjHashEntry.Value, TabHelper).Position >= 0 AndAlso Not DirectCast(mobjHashEntry.Value, TabHelper).IsFake) And Not DirectCast(mobjHashEntry.Value, TabHelper).OnlyRead And Not (Not vblnInsert And DirectCast(mobjHashEntry.Value, TabHelper).IsAutoNumber) Then
                    ' Combo cells contribute their SelectedValue and other cells their Value. For
                    ' a combo, the text that is shown is never saved.
                    If DirectCast(DirectCast(vobjInserting, System.Windows.Forms.DataGridViewRow).Cells(DirectCast(mobjHashEntry.Value, TabHelper).Position), UecTextDataGridViewCell).CommandType = uecText.eCmdType.ComboBox Then
                        ' Generatori field 3 is stored as the value from
                        ' GetGenTipoAppFromComboVal, not as the raw combo selection.
                        If mobjArchivio = EcDitte.eArcDB.Generatori AndAlso checkInt(mobjHashEntry.Key) = 3 Then
                            mobjSqlLoad.SqlLoad(EnumToField(checkInt(mobjHashEntry.Key)), modUtility.GetGenTipoAppFromComboVal(checkInt(CType(DirectCast(vobjInserting, System.Windows.Forms.DataGridViewRow).Cells(DirectCast(mobjHashEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).SelectedValue)), _
                                DirectCast(mobjHashEntry.Value, TabHelper).TipoCampo)
                        Else
                            mobjSqlLoad.SqlLoad(EnumToField(checkInt(mobjHashEntry.Key)), CType(DirectCast(vobjInserting, System.Windows.Forms.DataGridViewRow).Cells(DirectCast(mobjHashEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).SelectedValue, _
                                DirectCast(mobjHashEntry.Value, TabHelper).TipoCampo)
                        End If
                    Else
                        mobjSqlLoad.SqlLoad(EnumToField(checkInt(mobjHashEntry.Key)), DirectCast(CType(vobjInserting, System.Windows.Forms.DataGridViewRow).Cells(DirectCast(mobjHashEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value, DirectCast(mobjHashEntry.Value, TabHelper).TipoCampo)
                    End If
                End If
            End While
        Else
            mobjEnumerator = mobjCaratterizzazione.GetEnumerator
            While mobjEnumerator.MoveNext
                mobjHashEntry = mobjEnumerator.Current

                ' In the Hashtable path, the value is taken as stored, with no combo mapping.
                ' Callers must therefore already hold the final database value for fields such as
                ' Generatori field 3.
                If (DirectCast(vobjInserting, Collections.Hashtable).ContainsKey(mobjHashEntry.Key) AndAlso Not DirectCast(mobjHashEntry.Value, TabHelper).IsFake) And Not DirectCast(mobjHashEntry.Value, TabHelper).OnlyRead And Not (Not vblnInsert And DirectCast(mobjHashEntry.Value, TabHelper).IsAutoNumber) Then
                    mobjSqlLoad.SqlLoad(DirectCast(mobjHashEntry.Value, TabHelper).NomeCampo, DirectCast(vobjInserting, Collections.Hashtable).Item(mobjHashEntry.Key), DirectCast(mobjHashEntry.Value, TabHelper).TipoCampo)
                End If
            End While
        End If

        Return mobjSqlLoad
    End Function

    ''' <summary>
    ''' Copies every mapped field whose position falls within the row's cells into robjData, keyed
    ''' by field code. Existing keys are overwritten. A Nothing argument is replaced by a new table,
    ''' which the caller receives through ByRef and through the return value.
    ''' </summary>
    Function GetHashTableFromDataRow(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByRef robjData As System.Collections.Hashtable) As System.Collections.Hashtable Implements IGenericTable.GetHashTableFromDataRow
        Dim mobjEnumerator As IDictionaryEnumerator
        Dim mobjHashEntry As DictionaryEntry
        Dim lngPosition As Integer = -1

        If robjData Is Nothing Then
            robjData = New Hashtable
        End If

        mobjEnumerator = mobjCaratterizzazione.GetEnumerator
        While mobjEnumerator.MoveNext
            mobjHashEntry = mobjEnumerator.Current
            lngPosition = DirectCast(mobjHashEntry.Value, TabHelper).Position

            If lngPosition >= 0 AndAlso vobjRow.Cells.Count > lngPosition Then
                If robjData.ContainsKey(mobjHashEntry.Key) Then
                    robjData.Item(mobjHashEntry.Key) = vobjRow.Cells(lngPosition).Value
                Else
                    robjData.Add(mobjHashEntry.Key, vobjRow.Cells(lngPosition).Value)
                End If
            End If
        End While

        Return robjData
    End Function

    ''' <summary>
    ''' The code must be in mobjCaratterizzazione. For an unmapped code the Hashtable returns
    ''' Nothing, and reading NomeCampo then throws NullReferenceException.
    ''' </summary>
    Function EnumToField(ByVal vintCampo As Integer) As String Implements IGenericTable.EnumToField
        Return DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).NomeCampo
    End Function

    ''' <summary>
    ''' Gives one Hashtable per reader row and leaves the reader open. Each mapped field is read by
    ''' column name and converted by checkNull according to its TipoCampo. A field whose column is
    ''' not in the result set makes DbDataReader throw IndexOutOfRangeException, and that field is
    ''' left out, so rows can lack keys. An empty reader gives an empty list.
    ''' </summary>
    Public Overridable Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As List(Of System.Collections.Hashtable) Implements IGenericTable.popolaHashTable
        Dim lngList As New List(Of System.Collections.Hashtable)
        Dim ht As System.Collections.Hashtable
        Dim x As IDictionaryEnumerator
        Dim y As DictionaryEntry

        Do Until vobjDataReader.Read = False
            ht = New System.Collections.Hashtable
            x = mobjCaratterizzazione.GetEnumerator
            Do While x.MoveNext
                y = x.Current
                Try
                    ht.Add(y.Key, modUtility.checkNull((vobjDataReader.Item(DirectCast(y.Value, TabHelper).NomeCampo)), DirectCast(y.Value, TabHelper).TipoCampo))
                Catch ex As IndexOutOfRangeException
                    'non faccio nulla perchè c'è sicuramente il campo Ditta - IDMarca che non esiste nel record set
                End Try
            Loop

            lngList.Add(ht)
        Loop

        Return lngList
    End Function

    ''' <summary>
    ''' Passes ColsList so CreaColonneGriglia can fill this table's column list from the field map,
    ''' which CampoReadOnly later indexes by grid position.
    ''' </summary>
    Public Overridable Sub createCols(ByVal eArc As Integer, ByVal eTab As Integer) Implements IGenericTable.createCols
        modUtility.CreaColonneGriglia(eArc, eTab, DataBase.ArcReadOnly, mobjCaratterizzazione, ColsList)
    End Sub

    ''' <summary>
    ''' Returns child tree nodes whose key is the manufacturer ID and whose text is its name. The
    ''' field codes for ID and name are looked up in the field map. With vblnDitte the table is read
    ''' directly and unreadable rows are skipped. Otherwise, distinct ID/name pairs are taken from
    ''' the filtered table.
    ''' </summary>
    Function createNode(ByVal vintNomeMarca As Integer, ByVal vintIDMarca As Integer, ByVal vintCode As Integer, ByVal vintSerie As Integer, Optional ByVal vblnDitte As Boolean = False) As TreeNode()
        Dim mstrSQL As String
        Dim mobjTreeNode As TreeNode
        Dim mobjData As System.Data.Common.DbDataReader = Nothing
        Dim blnIsPooled As Boolean = False
        Dim mstrCampoNomeMarca As String
        Dim mstrCampoIDMarca As String

        mobjTreeNode = New TreeNode
        If vblnDitte Then
            'le ditte sono gestite in maniera diversa, perchè non hanno la ditta.
            mobjData = eseguiQuery(mstrJoinedTables.Replace("PLACEHOLDER_WHERE", stringaWhere(False, False)).Replace("PLACEHOLDER_ORDERBY", stringaOrderBy()), DataBase.DBConnection, blnIsPooled)
            Do Until mobjData.Read = False
                Try
                    mobjTreeNode.Nodes.Add(modUtility.checkString(mobjData.Item(DirectCast(mobjCaratterizzazione(vintIDMarca), TabHelper).NomeCampo)), modUtility.checkString(mobjData.Item(DirectCast(mobjCaratterizzazione(vintNomeMarca), TabHelper).NomeCampo)))
                Catch ex As Exception
                    'nop
                End Try
            Loop
            chiudiDataReader(mobjData, DataBase.DBConnection, blnIsPooled)
        Else
            mstrCampoNomeMarca = DirectCast(mobjCaratterizzazione(vintNomeMarca), TabHelper).NomeCampo
            mstrCampoIDMarca = DirectCast(mobjCaratterizzazione(vintIDMarca), TabHelper).NomeCampo
            ' The filtered template, with its sort removed, becomes subquery "pag" and is joined
            ' to the manufacturers' table. GROUP BY folds repeated name/ID pairs into one node,
            ' and the nodes are sorted by name.
            mstrSQL = "SELECT pag." + mstrCampoNomeMarca + ", pag." + mstrCampoIDMarca + " " + _
                      "FROM (" & mstrJoinedTables.Replace("PLACEHOLDER_WHERE", stringaWhere(False, mblnCondixioniPrecedenti)).Replace("PLACEHOLDER_ORDERBY", "") & ") AS pag, " + NomeDitta + " AS tabDitte " + _
                      "WHERE pag." + mstrCampoIDMarca + "=tabDitte.codice " + _
                      "GROUP BY pag." + mstrCampoNomeMarca + ", pag." + mstrCampoIDMarca + " " + _
                      "ORDER BY pag." + mstrCampoNomeMarca
            mobjData = modDBManagement.eseguiQuery(mstrSQL, DataBase.DBConnection, blnIsPooled)
            Do Until mobjData.Read = False
                mobjTreeNode.Nodes.Add(modUtility.checkString(mobjData.Item(DirectCast(mobjCaratterizzazione(vintIDMarca), TabHelper).NomeCampo)), modUtility.checkString(mobjData.Item(DirectCast(mobjCaratterizzazione(vintNomeMarca), TabHelper).NomeCampo)))
            Loop
            chiudiDataReader(mobjData, DataBase.DBConnection, blnIsPooled)
        End If

        ' With no nodes the bound is -1, which in VB gives an empty array rather than an error.
        Dim mobjTreeNodes(mobjTreeNode.Nodes.Count - 1) As TreeNode
        mobjTreeNode.Nodes.CopyTo(mobjTreeNodes, 0)
        Return mobjTreeNodes
    End Function

    ''' <summary>
    ''' Any unmapped field code returns -1, whatever is asked for, which is why callers test
    ''' positions with &gt;= 0. An unknown vobjDato gives Nothing.
    ''' </summary>
    Function infoTabella(ByVal vintCampo As Integer, ByVal vobjDato As eDatoTabella) As Object Implements IGenericTable.infoTabella
        If Not mobjCaratterizzazione.Contains(vintCampo) Then
            Return -1
        Else
            Select Case vobjDato
                Case eDatoTabella.NomeCampo
                    Return DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).NomeCampo
                Case eDatoTabella.PosizioneRiga
                    Return DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position
                Case eDatoTabella.TipoCampo
                    Return DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).TipoCampo
                Case Else
                    Return Nothing
            End Select
        End If
    End Function

    Public Function stringaWhere(ByVal vblnCondizioniSeguenti As Boolean, ByVal vblnCondizioniPrecedenti As Boolean) As String
        ' vblnCondizioniPrecedenti says whether the template already has a WHERE, which decides
        ' the connector.
        Dim mstrDitte As String = CType(IIf(vblnCondizioniPrecedenti, " AND ", " WHERE "), String)

        'Ritorna la where clause da utilizzare sulle query ad hoc dell'ambiente,
        If Not (FiltroGruppi Is Nothing) AndAlso FiltroGruppi.ContainsKey(CInt(mobjArchivio)) Then
            If vblnCondizioniSeguenti Then
                If checkString(FiltroGruppi(CInt(mobjArchivio))).Length < 3 Then
                    stringaWhere = mstrDitte
                Else
                    stringaWhere = mstrDitte & Replace(checkString(FiltroGruppi(CInt(mobjArchivio)))) & " and "
                End If
            Else
                If checkString(FiltroGruppi(CInt(mobjArchivio))).Length < 3 Then
                    stringaWhere = String.Empty
                Else
                    stringaWhere = mstrDitte & Replace(checkString(FiltroGruppi(CInt(mobjArchivio))))
                End If
            End If
        Else
            If vblnCondizioniSeguenti Then
                stringaWhere = mstrDitte
            Else
                stringaWhere = String.Empty
            End If
        End If
    End Function

    Public Function stringaOrderBy() As String
        If Not (OrdinamentoGruppi Is Nothing) AndAlso OrdinamentoGruppi.ContainsKey(CInt(mobjArchivio)) _
            AndAlso checkString(OrdinamentoGruppi(CInt(mobjArchivio))).Length >= 3 Then
            stringaOrderBy = " ORDER BY " & Replace(checkString(OrdinamentoGruppi(CInt(mobjArchivio))))
        Else
            stringaOrderBy = DefaultSort()
        End If
    End Function

    ''' <summary>
    ''' Default sort: first by the field at entry 2 of creaArrayCampi's array, then by fixed field
    ''' codes for each archive, with names in square brackets. Archives without a case return "", so
    ''' their queries have no ORDER BY.
    ''' </summary>
    Private Function DefaultSort() As String
        Dim strDefault As String = String.Empty
        Dim lngTipoIdx As Integer = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)(2)

        Select Case mobjArchivio
            Case EcDitte.eArcDB.Ditte
                ' Ditte is the one case where another field, code 12, comes before the entry-2
                ' field.
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(12), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Collettori
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(6), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Generatori
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.CompCentrale
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(26), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Pompe
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(4), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Radiatori
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Refrigeratori
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Scambiatori
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}], [{3}]", _
                    CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(4), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.UTA
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", _
                    CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.VentilConv
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Valvole
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(1), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Vari
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(1), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Tubi
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(1), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.CompL46
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Materiali
                ' Materiali's second sort key is field code -2.
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(-2), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Strutture
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.PannelliFoto
                ' For the third key of PannelliFoto and Pannelli_Solari, only the first 255
                ' characters are used, through SQL substring.
                strDefault = String.Format(" ORDER BY [{0}], [{1}], substring([{2}], 1, 255), [{3}]", _
                    CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(4), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Pannelli_Solari
                strDefault = String.Format(" ORDER BY [{0}], [{1}], substring([{2}], 1, 255), [{3}]", _
                    CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(4), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Sprinkler
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(7), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Idranti
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Bocchette
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Antincendio
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.PompeCalore
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Finestre
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.Piccoli_Elementi
                strDefault = String.Format(" ORDER BY [{0}], [{1}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo))
            Case EcDitte.eArcDB.PannSoffitto
                strDefault = String.Format(" ORDER BY [{0}], [{1}], [{2}]", CStr(DirectCast(mobjCaratterizzazione(lngTipoIdx), TabHelper).NomeCampo), _
                    CStr(DirectCast(mobjCaratterizzazione(2), TabHelper).NomeCampo), CStr(DirectCast(mobjCaratterizzazione(3), TabHelper).NomeCampo))
        End Select

        Return strDefault
    End Function

    ''' <summary>
    ''' Makes the column at the position found by infoTabella non-editable with no command, by
    ''' changing its CellTemplate, so only cells created afterwards are affected. A negative
    ''' position, meaning an unmapped field, does nothing. The method always returns False.
    ''' </summary>
    Public Function CampoReadOnly(ByVal vintCampo As Integer, ByVal vobjDato As eDatoTabella) As Boolean
        Dim lngPos As Integer = infoTabella(vintCampo, vobjDato)
        If lngPos >= 0 Then
            DirectCast(ColsList(lngPos).CellTemplate, UecTextDataGridViewCell).CommandType = uecText.eCmdType.None
            DirectCast(ColsList(lngPos).CellTemplate, UecTextDataGridViewCell).UecReadOnly = True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks whether every element of group vintGruppo has its uses bitmask inside the group's
    ''' mask, vintImpieghiGruppo. A field code of -100 means field code 9 of the group or element
    ''' array. It returns False if any element has bits outside the mask.
    ''' </summary>
    Public Function CheckImpieghiElementi(ByVal vintGruppo As Integer, ByVal vintImpieghiGruppo As Integer, ByVal blnUpdate As Boolean, Optional ByVal vintCampoGruppo As Integer = -100, Optional ByVal vintCampoElemento As Integer = -100) As Boolean Implements IGenericTable.CheckImpieghiElementi
        Dim lngimpieghi As Integer
        Dim blnReturn As Boolean = True
        Dim lngCODTAB(1) As Integer
        Dim lngArrayGruppo(18) As Integer
        Dim lngArrayElemento(18) As Integer
        Dim lstElementi As List(Of System.Collections.Hashtable)
        Dim lstElementiUpdate As List(Of System.Collections.Hashtable)

        lngCODTAB = creaCodTabella(mobjArchivio)
        lngArrayGruppo = creaArrayCampi(mobjArchivio, lngCODTAB(0))
        lngArrayElemento = creaArrayCampi(mobjArchivio, lngCODTAB(1))

        If vintCampoGruppo = -100 Then vintCampoGruppo = lngArrayGruppo(9)
        If vintCampoElemento = -100 Then vintCampoElemento = lngArrayElemento(9)

        lstElementi = Nothing
        lstElementiUpdate = New List(Of System.Collections.Hashtable)
        ' Elements are selected through the elements table's FiltraDati, using element field code
        ' 1 equal to the group ID as a @code@ token.
        lstElementi = DataBase.TabElementi.FiltraDati(String.Format("@{0}@={1}", lngArrayElemento(1), EcDataObj.SqlFormatField(vintGruppo, VariantType.Integer)), "")
        If Not lstElementi Is Nothing Then
            For Each x In lstElementi
                lngimpieghi = checkInt(x(vintCampoElemento))
                ' An element passes when masking changes nothing. Without blnUpdate the scan stops
                ' at the first conflict. With it, every conflicting element is narrowed to
                ' lngimpieghi And vintImpieghiGruppo and queued.
                If (lngimpieghi And vintImpieghiGruppo) <> lngimpieghi Then
                    blnReturn = False
                    If blnUpdate Then
                        x(vintCampoElemento) = lngimpieghi And vintImpieghiGruppo
                        lstElementiUpdate.Add(x)
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        If Not blnReturn Then
            If blnUpdate AndAlso lstElementiUpdate.Count > 0 Then
                For Each x In lstElementiUpdate
                    ' Each narrowed element is saved by its own key with a "@<key code>@=<id>"
                    ' filter. The loop stops at the first failed save, and the method still
                    ' returns False either way.
                    If Not DataBase.TabElementi.UpdateDato(x, String.Format("@{0}@={1}", lngArrayElemento(0).ToString.Trim, checkInt(x(lngArrayElemento(0))).ToString.Trim)) Then
                        Exit For
                    End If
                Next
            End If
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' Returns the distinct non-empty schema file names, from field codes 16 to 18, of the group's
    ''' elements. It returns an empty list, never Nothing, when there is no elements table or when
    ''' the elements table has no field code 16.
    ''' </summary>
    Protected Function SchemiElementi(ByVal vintIDGruppo As Integer) As List(Of String)
        Dim lng As New List(Of String)
        Dim GruppiTbl = DataBase.TabElementi

        If Not GruppiTbl Is Nothing Then
            Dim CODTAB = creaCodTabella(mobjArchivio)
            Dim arrElem(18) As Integer
            arrElem = creaArrayCampi(mobjArchivio, CODTAB(1))
            If arrElem(16) >= 0 Then
                Dim objList As List(Of System.Collections.Hashtable)
                objList = GruppiTbl.FiltraDati(String.Format("@{0}@={1} and (@{2}@<>'' or @{3}@<>'' or @{4}@<>'')", arrElem(1), vintIDGruppo, arrElem(16), arrElem(17), arrElem(18)), "")
                If Not (objList Is Nothing) AndAlso objList.Count > 0 Then
                    For Each itm As Collections.Hashtable In objList
                        If itm.Contains(arrElem(16)) Then
                            If modUtility.checkString(itm(arrElem(16))).Length > 0 AndAlso Not lng.Contains(modUtility.checkString(itm(arrElem(16)))) Then
                                lng.Add(modUtility.checkString(itm(arrElem(16))))
                            End If
                        End If

                        If itm.Contains(arrElem(17)) Then
                            If modUtility.checkString(itm(arrElem(17))).Length > 0 AndAlso Not lng.Contains(modUtility.checkString(itm(arrElem(17)))) Then
                                lng.Add(modUtility.checkString(itm(arrElem(17))))
                            End If
                        End If

                        If itm.Contains(arrElem(18)) Then
                            If modUtility.checkString(itm(arrElem(18))).Length > 0 AndAlso Not lng.Contains(modUtility.checkString(itm(arrElem(18)))) Then
                                lng.Add(modUtility.checkString(itm(arrElem(18))))
                            End If
                        End If
                    Next
                End If
            End If
        End If

        Return lng
    End Function

    ''' <summary>
    ''' This is the live list, not a copy. createCols fills it, and CampoReadOnly indexes it by grid
    ''' position.
    ''' </summary>
    Public ReadOnly Property ColsList() As List(Of DataGridViewColumn) Implements IGenericTable.ColsList
        Get
            Return mlstCHelper
        End Get
    End Property

    Public ReadOnly Property DataBase() As clsGenericArchive Implements IGenericTable.DataBase
        Get
            Return mobjDataBase
        End Get
    End Property

    ''' <summary>
    ''' The next key is max(key column) + 1, floored at 1. For example, a max of 41 gives 42, and an
    ''' empty table, where max is null, gives 1. Nothing is reserved in the database, so the value
    ''' is only claimed when the insert that uses it succeeds.
    ''' </summary>
    Public ReadOnly Property NuovaChiave() As Integer
        Get
            Dim lngKey As Integer = -1

            lngKey = modUtility.checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, String.Concat("select max(", mstrChiave, ") from ", Me.Name), 0, VariantType.Integer)) + 1
            If lngKey <= 0 Then lngKey = 1
            Return lngKey
        End Get
    End Property

    Public WriteOnly Property RowTemplate() As System.Windows.Forms.DataGridViewRow Implements IGenericTable.RowTemplate
        Set(ByVal value As System.Windows.Forms.DataGridViewRow)
            mobjRowTemplate = value
        End Set
    End Property

    ''' <summary>
    ''' These are the grid rows known to belong to this table. ViewInsert adds a row on success and
    ''' ViewDelete removes one on success.
    ''' </summary>
    Public ReadOnly Property Tuple() As List(Of System.Windows.Forms.DataGridViewRow) Implements IGenericTable.Tuple
        Get
            Return mlstTuple
        End Get
    End Property

    ''' <summary>
    ''' This is the SQL table name: the prefix plus 100 × archive code + table code. For example,
    ''' archive 3 and table 2 give "PAGINE302".
    ''' </summary>
    Public ReadOnly Property Name() As String Implements IGenericTable.Name
        Get
            Return mstrTabella & CStr(100 * mobjArchivio + mobjTipoTab)
        End Get
    End Property

    Public ReadOnly Property TipoFinestra() As modConstants.eCodFinestra Implements IGenericTable.TipoFinestra
        Get
            TipoFinestra = mobjTipoFinestra
        End Get
    End Property

    Public ReadOnly Property AllReadOnly() As Boolean Implements IGenericTable.AllReadOnly
        Get
            AllReadOnly = mblnAllReadOnly
        End Get
    End Property

#Region " gestione a centro grid "
    ''' <summary>
    ''' An empty hook. Subclasses override it to custom-paint this table's grid cells.
    ''' </summary>
    Public Overridable Sub CellPainting(ByVal Grid As Valvano.ECGrid.UecDataGridView, e As DataGridViewCellPaintingEventArgs) Implements IGenericTable.CellPainting

    End Sub

    ''' <summary>
    ''' This is the SELECT template set in the constructor. Every query replaces PLACEHOLDER_WHERE
    ''' and PLACEHOLDER_ORDERBY, and they must appear in that order at the end.
    ''' </summary>
    Protected mstrJoinedTables As String = String.Empty
    Protected mstrWhereString As String = String.Empty
    Protected mstrOrderString As String = String.Empty
    ''' <summary>
    ''' It is False only while UpdateView is filling a row, which makes ViewUpdate a no-op that
    ''' reports success.
    ''' </summary>
    Private mblnCanUpdate As Boolean = True
    Private mlstTuple As New List(Of DataGridViewRow)
    Private mlstCHelper As New List(Of DataGridViewColumn)
    ''' <summary>
    ''' This is the field map. Keys are integer field codes and values are TabHelper entries with
    ''' column name, grid position, type and flags. createHelper fills it, and nearly every member
    ''' reads it.
    ''' </summary>
    Protected mobjCaratterizzazione As Collections.Hashtable = New clsMappaCampi
    Private mobjDataBase As clsGenericArchive
    Private mstrTabella As String = String.Empty
    Protected mobjRowTemplate As DataGridViewRow
    Private mstrChiave As String = String.Empty
    Private mstrParametroSelezione As String = String.Empty
    ''' <summary>
    ''' It is True when the template already contains a WHERE, so extra conditions must join with
    ''' AND. The constructor sets it for DITTE and PAGINE only.
    ''' </summary>
    Protected mblnCondixioniPrecedenti As Boolean = True
    Protected mobjNomeMarcaCol As New Valvano.ECGrid.UecDataGridViewColumn
    Protected mstrName As String = String.Empty
    Private mobjTipoTab As Valvano.EcDitte.eArcTable = Valvano.EcDitte.eArcTable.None
    Private mobjArchivio As Valvano.EcDitte.eArcDB = Valvano.EcDitte.eArcDB.None
    Private mobjTipoFinestra As modConstants.eCodFinestra
    Private mblnAllReadOnly As Boolean

    ''' <summary>
    ''' Called by UpdateView for fields that have no built-in display rule. It does nothing unless a
    ''' subclass overrides it.
    ''' </summary>
    Public Overridable Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As DictionaryEntry) Implements IGenericTable.UpdateFieldDisplayValue
    End Sub
#End Region
End Class

End Namespace

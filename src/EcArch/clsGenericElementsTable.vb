' Backs one grid of database elements for one archive and table. It maps numeric field codes to
' descriptors: database name, grid column, type, and fake, read-only and autonumber flags. The
' subclass's createHelper fills this map during construction, and every SQL builder, loader and
' writer here reads it. Queries start from mstrJoinedTables and add the global
' hide-out-of-production filter and any per-archive filter and order text. Rows come back through
' the subclass's loadData or as field-code Hashtables, and edits go back through EcDataLoad.
' Element keys are numbered per page as page digits followed by a two-digit counter, and schema
' image files are copied on insert and removed on delete.
Imports Valvano

Namespace EcArch
''' <summary>
''' Classe astratta per la gestione di una tabella degli elementi
''' </summary>
''' <remarks>La concreta implementazione della tabella va fatta da chi utilizza l'oggetto</remarks>
Friend MustInherit Class clsGenericElementsTable
    Implements IGenericElementsTable
    ''' <summary>
    ''' Grid rows added by ViewInsert and removed by ViewDelete, exposed through Tuple; kept
    ''' parallel to mlstRowHeaderColumn.
    ''' </summary>
    Dim mlstTuple As New List(Of DataGridViewRow)
    ''' <summary>
    ''' Grid columns exposed through ColsList; createCols fills it and CampoReadOnly changes the
    ''' cell templates of its entries.
    ''' </summary>
    Dim mlstCHelper As New List(Of DataGridViewColumn)
    Dim mobjDataBase As clsGenericArchive
    ''' <summary>
    ''' Template row handed in through the write-only RowTemplate property for subclasses to clone
    ''' when they build rows.
    ''' </summary>
    Protected mobjRowTemplate As DataGridViewRow
    ''' <summary>
    ''' Next element key to hand out. ViewLoad and RefreshKey set it, NuovaChiave hands it out and
    ''' PreviousChiave gives one back. A value that is a multiple of 100 (including 0) means the
    ''' current page has no free keys.
    ''' </summary>
    Dim mintChiave As Integer = 0
    ''' <summary>
    ''' Table name prefix; Name appends the archive and table numbers to it.
    ''' </summary>
    Dim mstrTabella As String = String.Empty
    ''' <summary>
    ''' Database name of the key field (field code 0 of creaArrayCampi), set at the end of the
    ''' constructor and used in every max(key) query and in ViewUpdate's where clause.
    ''' </summary>
    Dim mstrChiave As String = String.Empty
    ''' <summary>
    ''' Column used by ViewLoad(Integer) to pick the rows of one page; the constructor sets it to
    ''' "pagina".
    ''' </summary>
    Dim mstrParametroSelezione As String = String.Empty
    ''' <summary>
    ''' Key values, as strings, of rows inserted or deleted through the grid, kept in step with
    ''' mlstTuple.
    ''' </summary>
    Dim mlstRowHeaderColumn As New List(Of String)
    ''' <summary>
    ''' Table and archive codes start at -1 until the constructor assigns them; Name and the SQL
    ''' filters combine them.
    ''' </summary>
    Dim mobjTipoTab As EcDitte.eArcTable = -1
    Dim mobjArchivio As EcDitte.eArcDB = -1
    Dim mobjTipoFinestra As modConstants.eCodFinestra
    Dim mblnAllReadOnly As Boolean
    ''' <summary>
    ''' Map from field code to TabHelper. It is created here, before the constructor body runs, so
    ''' the subclass's createHelper called from the constructor finds an empty map to fill.
    ''' </summary>
    Protected mobjCaratterizzazione As Hashtable = New clsMappaCampi
    ''' <summary>
    ''' Base SELECT for every query here, "SELECT * FROM " plus Name by default. Subclasses may add
    ''' joins; whether it already holds " where " decides how extra conditions are appended.
    ''' </summary>
    Protected mstrJoinedTables As String = String.Empty
    Protected mstrWhereString As String = String.Empty
    Protected mstrOrderString As String = String.Empty
    ''' <summary>
    ''' Cleared by UpdateView while it writes values into a row, so ViewUpdate calls made in that
    ''' window skip the database.
    ''' </summary>
    Dim mblnCanUpdate As Boolean = True
    ''' <summary>
    ''' True when mstrJoinedTables already ends with a where clause, so added conditions must start
    ''' with AND rather than WHERE.
    ''' </summary>
    Protected mblnCondixioniPrecedenti As Boolean = False

    Public MustOverride Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra) Implements IGenericTable.createHelper
    Public MustOverride Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader) Implements IGenericTable.loadData
    Public MustOverride Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean Implements IGenericElementsTable.ShowDetailsForm
    Public MustOverride Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean Implements IGenericElementsTable.ShowInsertForm

    Public MustOverride Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing) Implements IGenericTable.ViewExecuteCommand

    Public MustOverride Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean Implements IGenericTable.CheckDato

    ''' <summary>
    ''' Gives back the last key taken through NuovaChiave, for example when the insert that used it
    ''' is abandoned.
    ''' </summary>
    Public Overridable Sub PreviousChiave() Implements IGenericTable.PreviousChiave
        mintChiave -= 1
    End Sub

    ''' <summary>
    ''' Recomputes the next free key within one page. Example: page 57 with no rows gives max 0, so
    ''' the key is 1 and becomes "5701"; a page whose highest key is 5742 gives 5743; a page at 5799
    ''' gives 5800, which is a multiple of 100, so the key is set to 0 and NuovaChiave will report
    ''' the page as full.
    ''' </summary>
    Public Sub RefreshKey(ByVal vintPagina As Integer) Implements IGenericElementsTable.RefreshKey
        Dim lintChiave As Integer = checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name & " where " & "pagina" & "=" & EcDataObj.SqlFormatField(vintPagina), 0, VariantType.Integer)) + 1
        ' The first element of a page gets the page number followed by "01"; the string is
        ' converted back to Integer by the assignment.
        If lintChiave = 1 Then lintChiave = (vintPagina.ToString & "01")
        If lintChiave Mod 100 <> 0 Then
            mintChiave = lintChiave
        Else
            mintChiave = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads the pending key without consuming it, unlike NuovaChiave.
    ''' </summary>
    Friend Function ChiaveCorrente() As Integer
        Return mintChiave
    End Function

    Public Overridable Sub CellPainting(ByVal Grid As Valvano.ECGrid.UecDataGridView, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Implements IGenericTable.CellPainting
    End Sub

    ''' <summary>
    ''' Applies the full color scheme to one cell. The cast requires the cell to be an
    ''' ECGrid.UecTextDataGridViewCell, because only that type carries a separate read-only back
    ''' color.
    ''' </summary>
    Protected Overridable Sub SetCellColors(ByVal vobjCell As DataGridViewCell, ByVal vblnFuoriProduzione As Boolean)
        vobjCell.Style.BackColor = CellBackColor(vblnFuoriProduzione)
        CType(vobjCell, ECGrid.UecTextDataGridViewCell).ReadOnlyBackColor = CellReadOnlyBackColor(vblnFuoriProduzione)
        vobjCell.Style.SelectionBackColor = CellSelectionBackColor(vblnFuoriProduzione)
        vobjCell.Style.ForeColor = CellForeColor()
        vobjCell.Style.SelectionForeColor = CellSelectionForeColor()
    End Sub

    ''' <summary>
    ''' Out-of-production rows are painted light gray, everything else with the system window color.
    ''' </summary>
    Protected Overridable Function CellBackColor(ByVal vblnFuoriProduzione As Boolean) As Color
        If vblnFuoriProduzione Then
            Return Color.LightGray
        Else
            Return SystemColors.Window
        End If
    End Function

    ''' <summary>
    ''' Read-only cells are tinted lemon so they stand apart from editable ones, unless the row is
    ''' out of production.
    ''' </summary>
    Protected Overridable Function CellReadOnlyBackColor(ByVal vblnFuoriProduzione As Boolean) As Color
        If vblnFuoriProduzione Then
            Return Color.LightGray
        Else
            Return Color.LemonChiffon
        End If
    End Function

    ''' <summary>
    ''' In the page-selection window, the selected cell keeps its read-only background so selection
    ''' is not highlighted; other windows use the system highlight.
    ''' </summary>
    Protected Overridable Function CellSelectionBackColor(ByVal vblnFuoriProduzione As Boolean) As Color
        If Me.mobjTipoFinestra = modConstants.eCodFinestra.SelezionePag Then
            Return Me.CellReadOnlyBackColor(vblnFuoriProduzione)
        Else
            Return SystemColors.Highlight
        End If
    End Function

    Protected Overridable Function CellForeColor() As Color
        Return SystemColors.WindowText
    End Function

    ''' <summary>
    ''' Paired with CellSelectionBackColor: in the page-selection window the text color doesn't
    ''' change on selection either.
    ''' </summary>
    Protected Overridable Function CellSelectionForeColor() As Color
        If Me.mobjTipoFinestra = modConstants.eCodFinestra.SelezionePag Then
            Return CellForeColor()
        Else
            Return SystemColors.HighlightText
        End If
    End Function

    ''' <summary>
    ''' The IGenericTable forms of ShowDetailsForm and ShowInsertForm are closed off here by
    ''' returning False; callers reach the detail and insert forms through the IGenericElementsTable
    ''' overloads that subclasses must supply.
    ''' </summary>
    Private Function ShowDetailsForm(ByVal vobjrow As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ShowDetailsForm
        Return False
    End Function

    Private Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ShowInsertForm
        Return False
    End Function

    ''' <summary>
    ''' Stores the archive, table and window type first, because createHelper and Name depend on
    ''' them. vstrNome replaces the default "DATI" prefix when it is not empty.
    ''' </summary>
    Public Sub New(ByVal vintArchivio As EcDitte.eArcDB, ByVal vobjTabella As EcDitte.eArcTable, ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean, Optional ByVal vstrNome As String = "")
        Dim larrFields(18) As Integer
        mobjDataBase = robjArchivio
        mobjArchivio = vintArchivio
        mobjTipoTab = vobjTabella
        mobjTipoFinestra = vobjTipoFinestra
        mblnAllReadOnly = vblnAllReadOnly
        ' Field codes for this archive and table; only element 0, the key field, is used here.
        larrFields = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        If vstrNome.Length > 0 Then
            mstrTabella = vstrNome
        Else
            mstrTabella = "DATI"
        End If
        mstrParametroSelezione = "pagina"
        ' Default base query; a subclass's createHelper may replace it with a joined form.
        mstrJoinedTables = "SELECT * FROM " & Me.Name
        mblnCondixioniPrecedenti = False
        ' createHelper is overridden in the subclass and runs here, before the subclass's own
        ' constructor body and field initializers. It must fill mobjCaratterizzazione, because the
        ' next statement reads the key field's descriptor from it.
        Me.createHelper(vobjTipoFinestra)
        'Imposto la chiave di ricerca del campo select
        mstrChiave = CType(mobjCaratterizzazione(larrFields(0)), TabHelper).NomeCampo

    End Sub
    Private Function Replace(ByVal vstrSource As String) As String Implements IGenericTable.Replace
        Return modUtility.ReplaceSQL(vstrSource, Me, mstrJoinedTables)
    End Function
    ''' <summary>
    ''' Insert and update loads differ only in whether autonumber fields are written; see
    ''' CreateSQLLoad.
    ''' </summary>
    Public Function CreateSQLLoadXInsert(ByVal vobjInserting As Object, ByVal vobjType As System.Type) As EcDataLoad Implements IGenericTable.CreateSQLLoadXInsert
        Return CreateSQLLoad(vobjInserting, vobjType, True)
    End Function
    Public Function CreateSQLLoadXUpdate(ByVal vobjInserting As Object, ByVal vobjType As System.Type) As EcDataLoad Implements IGenericTable.CreateSQLLoadXUpdate
        Return CreateSQLLoad(vobjInserting, vobjType, False)
    End Function
    ''' <summary>
    ''' Builds the column/value/type list that EcDataLoad turns into INSERT or UPDATE SQL. vobjType
    ''' selects the source: a grid row, where values come from cells at each field's Position, or a
    ''' Hashtable keyed by field code. Fields flagged fake or read-only are always left out, and
    ''' autonumber fields are left out on update. Fields come in the Hashtable's enumeration order.
    ''' </summary>
    Private Function CreateSQLLoad(ByVal vobjInserting As Object, ByVal vobjType As System.Type, ByVal vblnInsert As Boolean) As EcDataLoad
        Dim lobjSQLLoad As New EcDataLoad
        Dim strNameField As String = String.Empty
        Dim lobjValue As Object = Nothing
        Dim lTypeField As VariantType = VariantType.Empty
        Dim lintPosition As Integer = -1
        ' Clears the new load before filling it.
        lobjSQLLoad.SqlLoadClear()
        'Gestito il caso in cui il parametro passato sia un'istanza della classe DataGridViewRow
        If vobjType.Equals(GetType(DataGridViewRow)) Then
            Dim objEnumer As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
            Dim objValueType As DictionaryEntry
            Dim obValueRow As DataGridViewRow = vobjInserting
            While objEnumer.MoveNext
                objValueType = objEnumer.Current
                ' A negative Position means the field has no grid column, so the row branch cannot
                ' read a value for it and skips it.
                lintPosition = CType(objValueType.Value, TabHelper).Position
                strNameField = EnumToField(checkInt(objValueType.Key))
                'Pronto a gestire l'inizio dei campi condivisi sullo schema
                If (lintPosition >= 0 AndAlso Not CType(objValueType.Value, TabHelper).IsFake) And Not CType(objValueType.Value, TabHelper).OnlyRead And Not (Not vblnInsert And CType(objValueType.Value, TabHelper).IsAutoNumber) Then
                    'Verifico l'eventuale perdita del value a causa dell'ordinamento della ComboBox
                    If CType(obValueRow.Cells.Item(lintPosition), ECGrid.UecTextDataGridViewCell).CommandType = uecText.eCmdType.List Then
                        ' For list-type cells the stored value is SelectedValue, because Value can
                        ' change when the combo's items are re-sorted.
                        lobjValue = CType(obValueRow.Cells.Item(lintPosition), ECGrid.UecTextDataGridViewCell).SelectedValue
                    Else
                        lobjValue = obValueRow.Cells.Item(lintPosition).Value
                    End If
                    lTypeField = CType(objValueType.Value, TabHelper).TipoCampo
                    lobjSQLLoad.SqlLoad(strNameField, lobjValue, lTypeField)
                End If
            End While
        Else
            ' Any type other than DataGridViewRow is treated as a Hashtable keyed by field code;
            ' only keys present in it are written, so a partial table produces a partial UPDATE.
            Dim objEnumer As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
            Dim objValueType As DictionaryEntry
            While objEnumer.MoveNext
                objValueType = objEnumer.Current
                'Pronto a gestire l'inizio dei campi condivisi sullo schema
                If CType(vobjInserting, Hashtable).ContainsKey(objValueType.Key) AndAlso Not CType(objValueType.Value, TabHelper).IsFake And Not CType(objValueType.Value, TabHelper).OnlyRead And Not (Not vblnInsert And CType(objValueType.Value, TabHelper).IsAutoNumber) Then
                    lobjSQLLoad.SqlLoad(CType(objValueType.Value, TabHelper).NomeCampo, CType(vobjInserting, Hashtable)(objValueType.Key), CType(objValueType.Value, TabHelper).TipoCampo)
                End If
            End While
        End If
        Return lobjSQLLoad

    End Function
    ''' <summary>
    ''' Copies every mapped cell of the row into robjData under its field code, creating the table
    ''' if Nothing and overwriting keys that are already present. Fields without a column, or whose
    ''' Position is past the row's cell count, are left untouched. The same table is returned.
    ''' </summary>
    Public Function GetHashTableFromDataRow(ByVal vobjRow As DataGridViewRow, ByRef robjData As Hashtable) As Hashtable Implements IGenericTable.GetHashTableFromDataRow
        Dim lintPosition As Integer = -1
        If robjData Is Nothing Then robjData = New Hashtable
        Dim objEnumer As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
        Dim objValueType As DictionaryEntry
        While objEnumer.MoveNext
            objValueType = objEnumer.Current
            lintPosition = CType(objValueType.Value, TabHelper).Position
            If lintPosition >= 0 AndAlso vobjRow.Cells.Count > lintPosition Then
                If robjData.ContainsKey(objValueType.Key) Then
                    robjData(objValueType.Key) = vobjRow.Cells.Item(lintPosition).Value
                Else
                    robjData.Add(objValueType.Key, vobjRow.Cells.Item(lintPosition).Value)
                End If
            End If
        End While
        Return robjData
    End Function
    'Metodo di interesse interno della classe che trasforma il valore numerico dell'enumerazione
    'eFldItm nel nome del campo DB
    Public Function EnumToField(ByVal vintCampo As Integer) As String Implements IGenericTable.EnumToField
        Return CType(mobjCaratterizzazione(vintCampo), TabHelper).NomeCampo

    End Function
    ''' <summary>
    ''' Reads every record of the reader into a new clsMappaCampi keyed by field code, with each
    ''' value passed through checkNull with the field's type. Every mapped field must exist as a
    ''' column of the reader. Any exception ends the loop, and the records read so far are returned.
    ''' </summary>
    Public Overridable Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As List(Of Hashtable) Implements IGenericTable.popolaHashTable
        Dim llstDati As New List(Of Hashtable)
        Dim lhstDatoSingolo As New Hashtable
        Try
            Do While vobjDataReader.Read
                lhstDatoSingolo = New clsMappaCampi
                Dim objEnumer As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
                Dim objValueType As DictionaryEntry
                While objEnumer.MoveNext
                    objValueType = objEnumer.Current
                    lhstDatoSingolo.Add(objValueType.Key, checkNull(vobjDataReader.Item(CType(objValueType.Value, TabHelper).NomeCampo), CType(objValueType.Value, TabHelper).TipoCampo))
                End While
                llstDati.Add(lhstDatoSingolo)
            Loop
        Catch lexcError As Exception
        End Try
        Return llstDati
    End Function
    ''' <summary>
    ''' Builds grid columns for the given archive and table from the field map into ColsList, using
    ''' the archive's read-only flag.
    ''' </summary>
    Public Overridable Sub createCols(ByVal eArc As Integer, ByVal eTab As Integer) Implements IGenericTable.createCols
        CreaColonneGriglia(eArc, eTab, DataBase.ArcReadOnly, mobjCaratterizzazione, ColsList)
    End Sub
    ''' <summary>
    ''' Returns the field's database name, grid position or type. An unmapped field code gives -1,
    ''' which callers that read positions treat as "no column"; an unknown vobjDato gives Nothing.
    ''' </summary>
    Public Function infoTabella(ByVal vintCampo As Integer, ByVal vobjDato As modConstants.eDatoTabella) As Object Implements IGenericTable.infoTabella
        If mobjCaratterizzazione.Contains(vintCampo) Then
            Select Case vobjDato
                Case eDatoTabella.NomeCampo
                    Return CType(mobjCaratterizzazione(vintCampo), TabHelper).NomeCampo
                Case eDatoTabella.PosizioneRiga
                    Return CType(mobjCaratterizzazione(vintCampo), TabHelper).Position
                Case eDatoTabella.TipoCampo
                    Return CType(mobjCaratterizzazione(vintCampo), TabHelper).TipoCampo
                Case Else
                    Return Nothing
            End Select
        Else
            Return -1
        End If


    End Function
    ''' <summary>
    ''' Builds the filter part of the element query. It starts with " AND " when the base query
    ''' already has conditions, otherwise " WHERE ". It always adds one parenthesised term so the
    ''' clause is never empty, and ends with " AND " when the caller will append its own condition.
    ''' </summary>
    Public Function stringaWhere(ByVal vblnCondizioniSeguenti As Boolean, ByVal vblnCondizioniPrecedenti As Boolean) As String
        Dim strWhere As String = CStr(IIf(vblnCondizioniPrecedenti, " AND ", " WHERE "))
        If gblnNascondiFuoriProduzione Then
            ' With hiding on, a row is kept when FuoriProduzione is null, zero or negative, or is
            ' a year later than the current one; a row marked with the current year or earlier is
            ' hidden.
            strWhere &= "(COALESCE(FuoriProduzione, 0) <= 0 OR COALESCE(FuoriProduzione, 0) > " & Date.Now.Year.ToString & ")"
        Else
            strWhere &= "(1 = 1)"
        End If
        ' A per-archive user filter is applied only when its text has at least 3 characters;
        ' shorter text is ignored as if absent. It goes through Replace before being added.
        If Not FiltroElementi Is Nothing AndAlso FiltroElementi.ContainsKey(CInt(mobjArchivio)) AndAlso checkString(FiltroElementi(CInt(mobjArchivio))).Length >= 3 Then
            strWhere &= " AND " & Replace(checkString(FiltroElementi(CInt(mobjArchivio))))
            If vblnCondizioniSeguenti Then
                strWhere &= " AND "
            End If
        Else
            If vblnCondizioniSeguenti Then
                strWhere &= " AND "
            End If
        End If
        Return strWhere
    End Function

    ''' <summary>
    ''' Builds the ORDER BY prefix from the per-archive user ordering. With vblnAltroOrdinamento the
    ''' result always ends ready for the caller's own column: " order by " alone, or the user order
    ''' followed by a comma. Without it, the result is the user order or an empty string. As in
    ''' stringaWhere, user text shorter than 3 characters is ignored.
    ''' </summary>
    Public Function stringaOrderBy(ByVal vblnAltroOrdinamento As Boolean) As String
        If Not OrdinamentoElementi Is Nothing AndAlso OrdinamentoElementi.ContainsKey(CInt(mobjArchivio)) Then
            If vblnAltroOrdinamento Then
                If checkString(OrdinamentoElementi(CInt(mobjArchivio))).Length < 3 Then
                    Return " order by "
                Else
                    Return " order by " & Replace(checkString(OrdinamentoElementi(CInt(mobjArchivio)))) & ","
                End If

            Else
                If checkString(OrdinamentoElementi(CInt(mobjArchivio))).Length < 3 Then
                    Return String.Empty
                Else
                    Return " order by " & Replace(checkString(OrdinamentoElementi(CInt(mobjArchivio))))
                End If
            End If
        Else
            If vblnAltroOrdinamento Then
                Return " order by "
            Else
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Fetches the rows whose key field equals vintCodice, adding the condition with AND or WHERE
    ''' depending on whether the base query already contains " where " (a case-sensitive test on the
    ''' lowercase word). It returns Nothing when no reader is obtained, otherwise the list built by
    ''' popolaHashTable.
    ''' </summary>
    Public Function SelectDato(ByVal vintCodice As Integer) As List(Of Hashtable) Implements IGenericTable.SelectDato
        Dim lobjReader As Common.DbDataReader = Nothing
        Dim lintArray2(18) As Integer
        lintArray2 = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        Dim blnReader As Boolean = False
        ' The key column is qualified with Name so it stays unambiguous when mstrJoinedTables
        ' joins other tables.
        If mstrJoinedTables.Contains(" where ") Then
            lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & " AND " & Me.Name & "." & modUtility.checkString(Me.infoTabella(lintArray2(0), eDatoTabella.NomeCampo)) & "=" & vintCodice, DataBase.DBConnection, blnReader)
        Else
            lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & " where " & Me.Name & "." & modUtility.checkString(Me.infoTabella(lintArray2(0), eDatoTabella.NomeCampo)) & "=" & vintCodice, DataBase.DBConnection, blnReader)
        End If
        If Not lobjReader Is Nothing Then
            Try
                Dim llstDataResults As List(Of Hashtable) = Me.popolaHashTable(lobjReader)
                modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
                Return llstDataResults
            Catch lexError As IndexOutOfRangeException
                Return Nothing
            End Try
        Else
            modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
            Return Nothing
        End If

    End Function
    Public Function FiltraDati(ByVal vstrWhere As String, ByVal vstrOrder As String) As List(Of Hashtable) Implements IGenericTable.FiltraDati
        Dim lobjReader As Common.DbDataReader = Nothing
        If vstrWhere.Length > 0 And Me.mblnCondixioniPrecedenti Then
            vstrWhere = " and " & vstrWhere
        ElseIf vstrWhere.Length > 0 And Not Me.mblnCondixioniPrecedenti Then
            vstrWhere = " where " & vstrWhere
        End If
        If vstrOrder.Length > 0 Then
            vstrOrder = " order by " & vstrOrder
        End If
        Dim blnReader As Boolean = False
        lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & Replace(vstrWhere) & Replace(vstrOrder), DataBase.DBConnection, blnReader)
        If Not lobjReader Is Nothing Then
            Dim llstDataResults As List(Of Hashtable) = Me.popolaHashTable(lobjReader)
            modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
            Return llstDataResults
        Else
            modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Inserts a record from a field-code Hashtable and returns whether the insert succeeded. The
    ''' table is ByRef, and this method can add the new key and shorten the schema path stored in
    ''' it. The archive defaults to this table's own archive. creaCodTabella's two codes pick the
    ''' group-side field list (lintArrayTab) and the element-side field list (lintArray2).
    ''' lintArray2(0) is the key, (1) the page and (3) a schema file.
    ''' </summary>
    Public Function InsertDato(ByRef robjHashTableDati As Hashtable, Optional ByVal vobjArc As EcDitte.eArcDB = -1, Optional ByVal vobjTab As EcDitte.eArcTable = -1) As Boolean Implements IGenericTable.InsertDato
        Dim lintNewPage As Integer = -1
        Dim lblnResult As Boolean = False
        Dim lintTableTab(1) As Integer
        Dim lintArrayTab(18) As Integer
        Dim lintArray2(18) As Integer
        Dim lArcTarget As EcDitte.eArcDB = If(vobjArc = -1, mobjArchivio, vobjArc)

        lintTableTab = modUtility.creaCodTabella(lArcTarget)
        lintArrayTab = modUtility.creaArrayCampi(lArcTarget, lintTableTab(0))
        lintArray2 = modUtility.creaArrayCampi(lArcTarget, lintTableTab(1))
        Dim strOriginalRegolaSchema As String = ""
        'Inizio codice per resettare la chiave amno a mano dentro alcune tabelle
        If Not robjHashTableDati.ContainsKey(lintArray2(0)) And vobjArc > 0 And vobjTab > 0 Then
            'Ho bisogno di calcolare il valore della chiave dell'elemento
            lintNewPage = Me.NewKey(checkInt(robjHashTableDati(lintArray2(1))))
            If lintNewPage > 0 Then
                robjHashTableDati.Add(lintArray2(0), lintNewPage)
                ' When the schema field holds a path rather than a bare file name, the row stores
                ' only the file name. The full path is kept so the file can be copied into the
                ' image folder after the insert.
                If robjHashTableDati.Contains(lintArray2(3)) AndAlso checkString(robjHashTableDati(lintArray2(3))) <> System.IO.Path.GetFileName(modUtility.checkString(robjHashTableDati(lintArray2(3)))) Then
                    strOriginalRegolaSchema = checkString(robjHashTableDati(lintArray2(3)))
                    robjHashTableDati(lintArray2(3)) = System.IO.Path.GetFileName(strOriginalRegolaSchema)
                End If
                lblnResult = modDBManagement.insertTabella(Me.CreateSQLLoadXInsert(robjHashTableDati, GetType(Hashtable)), Me.Name, DataBase.DBConnection)
            End If
        Else
            ' Without a generated key, the key the caller supplied, if positive, is remembered for
            ' gintLastIDInserted; otherwise -1 is recorded.
            If robjHashTableDati.ContainsKey(lintArray2(0)) AndAlso checkInt(robjHashTableDati(lintArray2(0))) > 0 Then
                lintNewPage = checkInt(robjHashTableDati(lintArray2(0)))
            End If
            If robjHashTableDati.Contains(lintArray2(3)) AndAlso checkString(robjHashTableDati(lintArray2(3))) <> System.IO.Path.GetFileName(modUtility.checkString(robjHashTableDati(lintArray2(3)))) Then
                strOriginalRegolaSchema = checkString(robjHashTableDati(lintArray2(3)))
                robjHashTableDati(lintArray2(3)) = System.IO.Path.GetFileName(strOriginalRegolaSchema)
            End If
            lblnResult = modDBManagement.insertTabella(Me.CreateSQLLoadXInsert(robjHashTableDati, GetType(Hashtable)), Me.Name, DataBase.DBConnection)
        End If

        'Fine codice per resettare la chiave amno a mano dentro alcune tabelle
        If lblnResult Then gintLastIDInserted = lintNewPage
        'Inizio codice per l'aggiunta delle immagini degli schemi elettrici
        If lblnResult Then
            If strOriginalRegolaSchema.Length > 0 AndAlso System.IO.File.Exists(strOriginalRegolaSchema) Then
                If Not Me.DataBase Is Nothing AndAlso Not Me.DataBase.TabGruppi Is Nothing AndAlso robjHashTableDati.Contains(lintArray2(1)) Then
                    Dim llstFiltroGruppo As List(Of Hashtable) = CType(Me.DataBase.TabGruppi.FiltraDati(String.Format("@{0}@={1}", lintArrayTab(0), checkInt(robjHashTableDati(lintArray2(1)))), ""), Global.System.Collections.Generic.List(Of Global.System.Collections.Hashtable))
                    If Not llstFiltroGruppo Is Nothing AndAlso llstFiltroGruppo.Count > 0 Then
                        ' Field 1 of the group-side list is read as the brand number that names
                        ' the destination subfolder.
                        Dim lintBrand As Integer = checkInt(llstFiltroGruppo(0)(lintArrayTab(1)))
                        Dim strDestinationFile As String = AddSlash(modArchivi.PathUSImages & lintBrand.ToString) & System.IO.Path.GetFileName(strOriginalRegolaSchema)

                        Try
                            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(strDestinationFile)) Then
                                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strDestinationFile))
                            End If
                            System.IO.File.Copy(strOriginalRegolaSchema, strDestinationFile, True)
                        Catch lexError As Exception

                        End Try
                    End If
                End If
            End If
        End If
        'Fine codice per l'aggiunta delle immagini degli schemi elettrici
        Return lblnResult
    End Function
    Public Overridable Function UpdateDato(ByRef robjHashTableDati As Hashtable, ByVal vstrWhere As String) As Boolean Implements IGenericTable.UpdateDato
        Dim strFieldToUpdate As String = String.Empty
        Dim strValueToUpdate As String = String.Empty
        Dim strSQLUpdate As String = CreateSQLLoadXUpdate(robjHashTableDati, GetType(Hashtable)).SqlFormatUpdate(Me.Name) & " where " & Replace(vstrWhere)
        Return modDBManagement.updateTabella(strSQLUpdate, DataBase.DBConnection)
    End Function
    ''' <summary>
    ''' Deletes the element with key vintCodice from this table; the grid lists and any schema files
    ''' are left untouched, unlike ViewDelete.
    ''' </summary>
    Public Overridable Function RemoveDato(ByVal vintCodice As Integer) As Boolean Implements IGenericTable.RemoveDato
        Return modDBManagement.eliminaElemento(vintCodice, Me.Name, DataBase.DBConnection, "")
    End Function
    ''' <summary>
    ''' Loads the whole table into the grid. The next key is reset to the table-wide max+1, with no
    ''' page rule applied. Only the archive's elements table gets the hide-out-of-production filter
    ''' and the user order; any other table runs the bare base query.
    ''' </summary>
    Public Sub ViewLoad() Implements IGenericTable.ViewLoad
        Dim lobjReader As Common.DbDataReader = Nothing
        Dim lintArray(5) As Integer
        Dim lblnReader As Boolean = False
        'Imposto la chiave corrente
        mintChiave = modUtility.checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name, 0, VariantType.Integer)) + 1

        If Me Is DataBase.TabElementi Then
            lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & Me.stringaWhere(False, mblnCondixioniPrecedenti) & Me.stringaOrderBy(False), DataBase.DBConnection, lblnReader)
        Else
            lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables, DataBase.DBConnection, lblnReader)
        End If
        ' loadData is the subclass's step that turns reader records into grid rows; the reader is
        ' closed only after it returns.
        Me.loadData(lobjReader)
        modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, lblnReader)
    End Sub

    ''' <summary>
    ''' Loads one page. It first sets the next key inside that page, using the same
    ''' page-digits-plus-"01" rule as RefreshKey. Example with no hiding, no filters and no prior
    ''' conditions: the text becomes the base query + " WHERE (1 = 1) AND " + "pagina=" + the
    ''' formatted page + " order by codice".
    ''' </summary>
    Public Sub ViewLoad(ByVal vintID As Integer) Implements IGenericTable.ViewLoad
        Dim lobjReader As Common.DbDataReader = Nothing
        mintChiave = modUtility.checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name & " where " & "pagina" & "=" & EcDataObj.SqlFormatField(vintID), 0, VariantType.Integer)) + 1
        If mintChiave = 1 Then mintChiave = (vintID.ToString & "01")
        Dim blnReader As Boolean = False
        lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & Me.stringaWhere(True, mblnCondixioniPrecedenti) & mstrParametroSelezione & "=" &
                                                 EcDataObj.SqlFormatField(vintID) & Me.stringaOrderBy(True) & "codice", DataBase.DBConnection, blnReader)
        Me.loadData(lobjReader)
        modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
    End Sub

    ''' <summary>
    ''' Loads the rows whose column vstrCampo equals vintID, with no order beyond the user order.
    ''' The next key is still computed from the "pagina" column with vintID as the page.
    ''' </summary>
    Public Sub ViewLoad(ByVal vstrCampo As String, ByVal vintID As Integer) Implements IGenericTable.ViewLoad
        Dim lobjReader As Common.DbDataReader = Nothing
        mintChiave = modUtility.checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name & " where " & "pagina" & "=" & EcDataObj.SqlFormatField(vintID), 0, VariantType.Integer)) + 1
        If mintChiave = 1 Then mintChiave = (vintID.ToString & "01")
        Dim blnReader As Boolean = False
        lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & Me.stringaWhere(True, mblnCondixioniPrecedenti) & vstrCampo & "=" & EcDataObj.SqlFormatField(vintID) &
                                                 Me.stringaOrderBy(False), DataBase.DBConnection, blnReader)
        Me.loadData(lobjReader)
        modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
    End Sub

    ''' <summary>
    ''' Same as the two-argument form, but vstrOrderBy is appended after the user order. The caller
    ''' must give at least one order column, because stringaOrderBy(True) always leaves " order by "
    ''' or a trailing comma open.
    ''' </summary>
    Public Sub ViewLoad(ByVal vstrCampo As String, ByVal vintID As Integer, ByVal vstrOrderBy As String)
        Dim lobjReader As Common.DbDataReader = Nothing
        mintChiave = modUtility.checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name & " where " & "pagina" & "=" & EcDataObj.SqlFormatField(vintID), 0, VariantType.Integer)) + 1
        If mintChiave = 1 Then mintChiave = (vintID.ToString & "01")
        Dim blnReader As Boolean = False
        lobjReader = modDBManagement.eseguiQuery(mstrJoinedTables & Me.stringaWhere(True, mblnCondixioniPrecedenti) & " " & vstrCampo & "=" & EcDataObj.SqlFormatField(vintID) &
                                                 Me.stringaOrderBy(True) & vstrOrderBy, DataBase.DBConnection, blnReader)
        Me.loadData(lobjReader)
        modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, blnReader)
    End Sub

    ''' <summary>
    ''' Deletes the element in the given grid row. Fields 16, 17 and 18 of the field list hold up to
    ''' three schema file names, read from the row before deletion. After the database delete
    ''' succeeds, the row leaves the local lists. Each file under PathUSImages\&lt;company id&gt;\
    ''' is deleted only if it exists and modUtility.CanDeleteSchema allows it.
    ''' </summary>
    Public Function ViewDelete(ByVal vdgrDeleting As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer) As Boolean Implements IGenericTable.ViewDelete
        Dim lintArray(18) As Integer
        Dim lintColInd, lintColScheme01, lintColScheme02, lintColScheme03 As Integer
        Dim strScheme01Value As String = ""
        Dim strScheme02Value As String = ""
        Dim strScheme03Value As String = ""
        Dim lblnResult As Boolean
        'indx di tutte le colonne che mi interessano
        lintArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        ' Grid position of the key field; its cell value is the key passed to the delete.
        lintColInd = infoTabella(lintArray(0), eDatoTabella.PosizioneRiga)
        lintColScheme01 = infoTabella(lintArray(16), eDatoTabella.PosizioneRiga)
        ' infoTabella returns -1 for a field that isn't mapped for this table, so that schema slot
        ' is skipped.
        If lintColScheme01 >= 0 Then strScheme01Value = checkString(vdgrDeleting.Cells(lintColScheme01).Value)
        lintColScheme02 = infoTabella(lintArray(17), eDatoTabella.PosizioneRiga)
        If lintColScheme02 >= 0 Then strScheme02Value = checkString(vdgrDeleting.Cells(lintColScheme02).Value)
        lintColScheme03 = infoTabella(lintArray(18), eDatoTabella.PosizioneRiga)
        If lintColScheme03 >= 0 Then strScheme03Value = checkString(vdgrDeleting.Cells(lintColScheme03).Value)

        lblnResult = modDBManagement.eliminaElemento(CType(vdgrDeleting.Cells(lintColInd).Value, Integer), Me.Name, DataBase.DBConnection, "")
        If lblnResult Then
            mlstRowHeaderColumn.Remove(checkString(vdgrDeleting.Cells(lintColInd).Value))
            mlstTuple.Remove(vdgrDeleting)
            If strScheme01Value.Length > 0 AndAlso System.IO.File.Exists(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme01Value) Then
                If modUtility.CanDeleteSchema(vintIDDitta, strScheme01Value, DataBase.DBConnection) Then
                    System.IO.File.Delete(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme01Value)
                End If
            End If
            If strScheme02Value.Length > 0 AndAlso System.IO.File.Exists(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme02Value) Then
                If modUtility.CanDeleteSchema(vintIDDitta, strScheme02Value, DataBase.DBConnection) Then
                    System.IO.File.Delete(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme02Value)
                End If
            End If
            If strScheme03Value.Length > 0 AndAlso System.IO.File.Exists(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme03Value) Then
                If modUtility.CanDeleteSchema(vintIDDitta, strScheme03Value, DataBase.DBConnection) Then
                    System.IO.File.Delete(AddSlash(modArchivi.PathUSImages) & AddSlash(vintIDDitta.ToString.Trim) & strScheme03Value)
                End If
            End If
        End If

        Return lblnResult
    End Function
    ''' <summary>
    ''' Inserts a grid row through CreateSQLLoadXInsert and, only on success, records it in Tuple
    ''' and its key text in RowHeaderColumn.
    ''' </summary>
    Public Function ViewInsert(ByVal vdgrInserting As System.Windows.Forms.DataGridViewRow) As Boolean Implements IGenericTable.ViewInsert
        Dim lDatExc As New EcDataLoad
        Dim lintArray(18) As Integer
        Dim lintCol As Integer
        Dim lblnResult As Boolean

        lintArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        lintCol = infoTabella(lintArray(0), eDatoTabella.PosizioneRiga)
        lblnResult = modDBManagement.insertTabella(Me.CreateSQLLoadXInsert(vdgrInserting, GetType(DataGridViewRow)), Me.Name, DataBase.DBConnection)
        If lblnResult Then
            mlstTuple.Add(vdgrInserting)
            mlstRowHeaderColumn.Add(checkString(vdgrInserting.Cells(lintCol).Value))
        End If
        Return lblnResult
    End Function
    ''' <summary>
    ''' Writes a grid row back, matching on the key column with the value from cell vintCell, so
    ''' callers pass the key column's index. While UpdateView has mblnCanUpdate cleared, nothing is
    ''' written and True is returned, because the result is OR'ed with Not mblnCanUpdate.
    ''' </summary>
    Public Function ViewUpdate(ByVal vdgrUpdating As System.Windows.Forms.DataGridViewRow, ByVal vintCell As Integer) As Boolean Implements IGenericTable.ViewUpdate
        Dim lDataExc As New EcDataLoad
        Dim lblnResult As Boolean = False
        Dim strUpdate As String = String.Empty
        If mblnCanUpdate Then
            lDataExc = Me.CreateSQLLoadXUpdate(vdgrUpdating, GetType(DataGridViewRow))
            strUpdate = lDataExc.SqlFormatUpdate(Me.Name) & " where " & mstrChiave & "=" & EcDataObj.SqlFormatField(vdgrUpdating.Cells(vintCell).Value)
            lblnResult = modDBManagement.updateTabella(strUpdate, DataBase.DBConnection)
        End If
        Return lblnResult Or Not mblnCanUpdate
    End Function
    ''' <summary>
    ''' Runs the dialog or action behind a command cell. vintCampo is the field code of the clicked
    ''' column. lintArrayElm gives the element field list: 0 key, 1 page, 6 Ambienti, 9 Impieghi, 17
    ''' and 18 the second and third schemas. lintArrayGruppo gives the field list of the matching
    ''' group table. Some branches write to the database here and others only change the row.
    ''' </summary>
    Public Sub StandardViewCommands(ByVal objStandardCommand As modConstants.eViewCommand, ByVal vintCampo As Integer, ByVal vintAmbiente As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, Optional ByRef rstrAltroAmbiente As String = "", Optional ByVal vstrString As String = "", Optional ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow = Nothing, Optional ByVal vintExtData As Integer = modConstants.NO_VALUE) Implements IGenericTable.StandardViewCommands
        Dim lblnResult As Boolean = False
        Dim lobjForm As Form = Nothing
        Dim strPath As String = String.Empty
        Dim strDirPath As String = String.Empty
        Dim lobjReader As Common.DbDataReader = Nothing
        Dim lintArrayElm(18) As Integer
        Dim lintArrayGruppo(18) As Integer
        Dim lintRow As Integer
        Dim lintListKey As Integer
        Dim lHashTab As Hashtable
        Dim lintIndImp As Integer = NO_VALUE
        Dim lintArray2(1) As Integer
        Dim blnQueryResult As Boolean = False
        lintArray2 = modUtility.creaCodTabella(mobjArchivio)
        'indx di tutte le colonne che mi interessano
        lintArrayElm = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        ' Grid positions of the element key and of its page.
        lintRow = infoTabella(lintArrayElm(0), eDatoTabella.PosizioneRiga)
        lintListKey = infoTabella(lintArrayElm(1), eDatoTabella.PosizioneRiga)

        'Codice di selezione dell'immagine per il gruppo per le marche ricavate tramite foreign key
        'e quindi obbligatorie
        lintArrayGruppo = modUtility.creaArrayCampi(mobjArchivio, lintArray2(0))
        Select Case objStandardCommand
            Case modConstants.eViewCommand.Ambienti
                ' The current Ambienti value and the "other" text are passed in; editing is
                ' allowed only when the archive isn't read-only.
                lobjForm = New frmAmbienti(modUtility.checkShort(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value), _
                                        Not DataBase.ArcReadOnly, rstrAltroAmbiente)
                If lobjForm.ShowDialog() = DialogResult.OK Then
                    'caricare il valore nella cella
                    'aggiornare il tabhelper
                    vobjRow.Cells(infoTabella(vintCampo, eDatoTabella.PosizioneRiga)).Value = CType(lobjForm, frmAmbienti).Ambienti
                    CType(vobjRow.Cells(infoTabella(vintCampo, eDatoTabella.PosizioneRiga)), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(CType(lobjForm, frmAmbienti).Ambienti, CType(lobjForm, frmAmbienti).uecAltro.Text)
                    'effettua l'aggiornamento qui
                    lHashTab = New Hashtable
                    ' The database update goes straight through UpdateDato with field 6 and
                    ' vintAmbiente, the field code of the free-text "other" setting, filtered on
                    ' the row's key.
                    lHashTab.Add(lintArrayElm(6), CType(lobjForm, frmAmbienti).Ambienti)
                    lHashTab.Add(vintAmbiente, CType(lobjForm, frmAmbienti).uecAltro.Text)
                    If Me.UpdateDato(lHashTab, "@" & lintArrayElm(0) & "@=" & checkInt(vobjRow.Cells(lintRow).Value).ToString) Then
                        'OK
                    Else
                        MessageBox.Show(My.Resources.strAmbientiErr01, My.Resources.strMsgboxTitle)
                    End If
                Else
                    'Non mi devo fare niente
                End If
            Case modConstants.eViewCommand.Note
                lobjForm = New frmNote(checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value), DataBase.ArcReadOnly)
                ' Any result other than Cancel saves the notes. The cell display becomes the Si or
                ' No resource depending on whether the text is empty, but only when ViewUpdate
                ' succeeded.
                If lobjForm.ShowDialog() <> DialogResult.Cancel Then
                    'Istruzioni AD HOC che chiamano l'aggiornamento della riga
                    vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = CType(lobjForm, frmNote).rtbNote.Text
                    lblnResult = Me.ViewUpdate(vobjRow, lintRow)
                    If lblnResult And CType(lobjForm, frmNote).rtbNote.Text.Length > 0 Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    ElseIf lblnResult And CType(lobjForm, frmNote).rtbNote.Text.Length = 0 Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If
            Case modConstants.eViewCommand.IMG, modConstants.eViewCommand.Scheda

                'Mi calcolo il campo delle immagini (Distinguendo fra Valvano o UtileSuolo)
                Dim lblnMarchioReadingResult As Boolean = False

                ' The brand is read from the group table, matching the group's pagina with the
                ' element's page cell; it picks the image folder or the data download.
                lobjReader = modDBManagement.eseguiQuery("select idmarca from " & DataBase.TabGruppi.Name & " where pagina=" & modUtility.checkInt(vobjRow.Cells(lintListKey).Value).ToString, DataBase.DBConnection, lblnMarchioReadingResult)
                'aprire il menu seguente per i valori dei dati
                If modArchivi.CanAccessTheWeb AndAlso objStandardCommand = modConstants.eViewCommand.Scheda AndAlso DataBase.Valvano Then
                    If lobjReader.Read Then
                        Dim lArcid As Integer = modUtility.checkInt(lobjReader("idmarca"))
                        Dim strModel As String = modUtility.checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)
                        If strModel.Length > 0 Then
                            Dim lfrmDown As New frmDownloadData(mobjArchivio, lArcid, strModel)
                            lfrmDown.ShowDialog()
                            TrackAsync(eTrackActions.sch, mobjArchivio, lArcid, modUtility.checkInt(vobjRow.Cells(lintListKey).Value), modUtility.checkInt(vobjRow.Cells(lintRow).Value))
                        End If
                    End If
                    modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, lblnMarchioReadingResult)
                Else
                    If lobjReader.Read Then
                        If DataBase.Valvano Then
                            ' Images for Valvano archives live under PathECImages, the rest under
                            ' PathUSImages, each in a subfolder named by the brand id.
                            strPath = modArchivi.PathECImages & modUtility.checkString(lobjReader("idmarca")) & "\"
                        Else
                            strPath = modArchivi.PathUSImages & modUtility.checkString(lobjReader("idmarca")) & "\"
                        End If
                    End If
                    Dim lidArc As Integer = modUtility.checkInt(lobjReader("idmarca"))
                    modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, lblnMarchioReadingResult)

                    ' A file name of 4 characters or fewer is treated as no image. Only writable
                    ' archives show the missing-file warning.
                    If checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value).Length > 4 Then
                        lobjForm = New frmIMG(strPath, modUtility.checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value), False, Me.mobjArchivio, CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), lidArc)
                        CType(lobjForm, frmIMG).stretchImage = True
                        lblnResult = (lobjForm.ShowDialog = DialogResult.Cancel)
                    Else
                        If Not DataBase.ArcReadOnly Then
                            MessageBox.Show(My.Resources.strErrNoFile, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                    End If
                End If
            Case modConstants.eViewCommand.Impieghi
                ' Integer.MaxValue is passed to frmImpieghi when no group-side value is available:
                ' no group row was given, or its field isn't mapped.
                Dim lIndxGroupData As Integer = Integer.MaxValue
                lintIndImp = infoTabella(If(vintExtData = NO_VALUE, lintArrayElm(9), vintCampo), eDatoTabella.PosizioneRiga)
                If vobjGRuppiRow IsNot Nothing Then
                    Dim lintIndxElementData As Integer = -1

                    ' Without vintExtData, the element's field 9 is paired with the group's field
                    ' 9; with it, the command came from another column. The element value is then
                    ' read from vintCampo and the group value from the group field vintExtData.
                    If vintExtData = NO_VALUE Then
                        lintIndImp = infoTabella(lintArrayElm(9), eDatoTabella.PosizioneRiga)
                        lintIndxElementData = DataBase.TabGruppi.infoTabella(lintArrayGruppo(9), eDatoTabella.PosizioneRiga)
                    Else
                        'Gestione dell'impiego richiamato dal campo NumSchemi
                        lintIndImp = infoTabella(vintCampo, eDatoTabella.PosizioneRiga)
                        lintIndxElementData = DataBase.TabGruppi.infoTabella(vintExtData, eDatoTabella.PosizioneRiga)
                    End If

                    If lintIndxElementData <> -1 Then
                        lIndxGroupData = modUtility.checkInt(vobjGRuppiRow.Cells(lintIndxElementData).Value)
                    End If
                End If
                Dim frmImp As New frmImpieghi(mobjArchivio, mobjTipoTab, vintCampo, modUtility.checkInt(vobjRow.Cells(lintIndImp).Value), DataBase.ArcReadOnly, lIndxGroupData)
                If vstrString.Length > 0 Then frmImp.Text = vstrString
                lblnResult = (frmImp.ShowDialog = DialogResult.OK)
                ' On OK the new Impieghi value is stored and written with ViewUpdate; the cell's
                ' description is rebuilt only if that write succeeded.
                If lblnResult Then
                    vobjRow.Cells(lintIndImp).Value = CType(frmImp, frmImpieghi).Impieghi
                    If Me.ViewUpdate(vobjRow, lintRow) Then
                        CType(vobjRow.Cells(lintIndImp), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, vintCampo, CType(frmImp, frmImpieghi).Impieghi)
                    End If

                End If
            Case modConstants.eViewCommand.NotValue
                ' Flips a Boolean cell and its Si/No display. The database isn't written here;
                ' saving is left to the caller.
                vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = Not CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value, Boolean)
                If checkBool(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value) Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If

            Case modConstants.eViewCommand.Schemi
                ' frmSchemi returns three schema names, written to the clicked column and to
                ' fields 17 and 18. The display reads Si when at least one schema is set. As with
                ' NotValue, nothing is saved here.
                Dim lschSchemi01 As New frmSchemi(mobjArchivio, mobjTipoTab, CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), _
                                                  checkInt(vobjRow.Cells(lintRow).Value))
                If lschSchemi01.ShowDialog() = DialogResult.OK Then
                    vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = lschSchemi01.Schema01
                    vobjRow.Cells(CType(mobjCaratterizzazione(lintArrayElm(17)), TabHelper).Position).Value = lschSchemi01.Schema02
                    vobjRow.Cells(CType(mobjCaratterizzazione(lintArrayElm(18)), TabHelper).Position).Value = lschSchemi01.Schema03

                    If lschSchemi01.NumSchemi > 0 Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If
            Case modConstants.eViewCommand.Data
                ' The cell must already hold a value CDate accepts. On OK the new date is stored
                ' and shown in short date format, without a database write here.
                lobjForm = New frmData(CDate(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value))
                If lobjForm.ShowDialog = DialogResult.OK Then
                    vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value = CType(lobjForm, frmData).Valore
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = CType(lobjForm, frmData).Valore.ToShortDateString
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Pushes a field-code Hashtable into a grid row and refreshes each cell's display text.
    ''' mblnCanUpdate is False for the whole loop so that ViewUpdate calls made meanwhile don't
    ''' write to the database. Every key in vobjHashTab must be a mapped field code; fields with no
    ''' column are skipped.
    ''' </summary>
    Friend Sub UpdateView(ByVal vobjRow As DataGridViewRow, ByVal vobjHashTab As Hashtable) Implements IGenericTable.UpdateView
        Dim lintArray(18) As Integer
        mblnCanUpdate = False
        lintArray = modUtility.creaArrayCampi(mobjArchivio, mobjTipoTab)
        Dim objEnumer As IDictionaryEnumerator = vobjHashTab.GetEnumerator
        Dim objValueType As DictionaryEntry
        While objEnumer.MoveNext
            'Scorro tutti i valori passati in input
            objValueType = objEnumer.Current
            If CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position >= 0 Then
                ' List and Combo cells take the value through SelectedValue so the cell shows the
                ' matching item; the key and page fields (0 and 1) are stored as Integer.
                If CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).CommandType = uecText.eCmdType.List _
                Or CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).CommandType = uecText.eCmdType.Combo Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).SelectedValue = objValueType.Value
                ElseIf checkInt(objValueType.Key) = lintArray(1) OrElse checkInt(objValueType.Key) = lintArray(0) Then
                    vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position).Value = CInt(objValueType.Value)
                Else
                    vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position).Value = objValueType.Value
                End If

                ' Fields 3, 5 and 16 hold file names; as in the IMG command, more than 4
                ' characters counts as present (Si). Field 8 shows Si for any non-empty text.
                If checkInt(objValueType.Key) = lintArray(3) OrElse checkInt(objValueType.Key) = lintArray(5) OrElse checkInt(objValueType.Key) = lintArray(16) Then
                    If Not objValueType.Value Is Nothing AndAlso CStr(objValueType.Value).Length > 4 Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If

                ElseIf checkInt(objValueType.Key) = lintArray(8) Then

                    If Not objValueType.Value Is Nothing AndAlso CStr(objValueType.Value).Length > 0 Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If

                ElseIf checkInt(objValueType.Key) = lintArray(9) Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(mobjArchivio, mobjTipoTab, checkInt(objValueType.Key), checkInt(objValueType.Value))

                ElseIf checkInt(objValueType.Key) = lintArray(6) Then
                    'Qui devo convertire al volo l'indice selezionato nella corrispondente descrizione
                    Dim lintSelection As Integer = checkInt((CType(vobjRow.Cells(CType(mobjCaratterizzazione(lintArray(0)), TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value))
                    'indx di tutte le colonne che mi interessano
                    Dim lobjReader As Common.DbDataReader = Nothing
                    Dim lblnIsQuery As Boolean = False
                    lobjReader = modDBManagement.eseguiQuery("select * from " & Me.Name & " where " & CType(mobjCaratterizzazione(lintArray(0)), TabHelper).NomeCampo & "=" & lintSelection.ToString, DataBase.DBConnection, lblnIsQuery)
                    If lobjReader.Read Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrAmbienti(checkInt(lobjReader("Ambienti")), checkString(lobjReader("AltroAmbiente")))
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objValueType.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = lobjReader("Ambienti")
                    End If
                    modDBManagement.chiudiDataReader(lobjReader, DataBase.DBConnection, lblnIsQuery)
                Else
                    ' Any other field is left to the overridable hook, which does nothing here.
                    UpdateFieldDisplayValue(vobjRow, objValueType)

                End If
            End If
        End While
        mblnCanUpdate = True
    End Sub

    Public Overridable Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry) Implements IGenericTable.UpdateFieldDisplayValue

    End Sub
    ''' <summary>
    ''' Makes the column at the position infoTabella returns for vintCampo edit-type and read-only
    ''' by changing its cell template. vobjDato should be PosizioneRiga for the result to be a
    ''' column index. It always returns False.
    ''' </summary>
    Public Function CampoReadOnly(ByVal vintCampo As Integer, ByVal vobjDato As eDatoTabella) As Boolean
        Dim lintPosizioneColonna As Integer = infoTabella(vintCampo, vobjDato)

        If lintPosizioneColonna >= 0 Then
            CType(Me.ColsList(lintPosizioneColonna).CellTemplate, ECGrid.UecTextDataGridViewCell).CommandType = uecText.eCmdType.Edit
            CType(Me.ColsList(lintPosizioneColonna).CellTemplate, ECGrid.UecTextDataGridViewCell).UecReadOnly = True
        End If
        Return False 'indica se il controllo deve eseguire un updateview

    End Function
    Public Function CheckImpieghiElementi(ByVal vintGruppo As Integer, ByVal vintImpieghiGruppo As Integer, ByVal blnUpdate As Boolean, Optional ByVal vintCampoGruppo As Integer = NO_VALUE, Optional ByVal vintCampoElemento As Integer = NO_VALUE) As Boolean Implements IGenericTable.CheckImpieghiElementi
        Return False
    End Function
    Friend Overridable Sub SetColumnsVisibility(ByVal vobjRowGruppo As DataGridViewRow, ByVal vgrdElementi As DataGridView)

    End Sub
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
    ''' Hands out the pending key and advances it. Example: 5742 is returned and 5743 becomes
    ''' pending. When the pending key is a multiple of 100 (a full page, or 0 after RefreshKey), the
    ''' user is warned and -1 is returned without advancing.
    ''' </summary>
    Public ReadOnly Property NuovaChiave() As Integer
        Get
            If mintChiave Mod 100 <> 0 Then
                Dim lintChiave As Integer = mintChiave
                mintChiave += 1
                Return lintChiave
            Else
                MsgBox(My.Resources.strErrMaxElems, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                Return -1
            End If

        End Get
    End Property
    ''' <summary>
    ''' Same per-page calculation as RefreshKey, but it returns the key without storing it, so
    ''' repeated calls for one page give the same value until a row is inserted. A full page warns
    ''' the user and gives -1.
    ''' </summary>
    Private ReadOnly Property NewKey(ByVal vintPagina As Integer) As Integer
        Get
            Dim lintChiave As Integer = checkInt(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select max(" & mstrChiave & ") from " & Me.Name & " where " & "pagina" & "=" & EcDataObj.SqlFormatField(vintPagina), 0, VariantType.Integer)) + 1
            If lintChiave = 1 Then lintChiave = (vintPagina.ToString & "01")
            If lintChiave Mod 100 <> 0 Then
                Return lintChiave
            Else
                MsgBox(My.Resources.strErrMaxElems, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                Return -1
            End If
        End Get
    End Property
    Public WriteOnly Property RowTemplate() As System.Windows.Forms.DataGridViewRow Implements IGenericTable.RowTemplate
        Set(ByVal Value As System.Windows.Forms.DataGridViewRow)
            mobjRowTemplate = Value
        End Set
    End Property

    Public ReadOnly Property Tuple() As System.Collections.Generic.List(Of System.Windows.Forms.DataGridViewRow) Implements IGenericTable.Tuple
        Get
            Return mlstTuple
        End Get
    End Property

    Public ReadOnly Property RowHeaderColumn() As System.Collections.Generic.List(Of String) Implements IGenericElementsTable.RowHeaderColumn
        Get
            Return mlstRowHeaderColumn
        End Get
    End Property
    ''' <summary>
    ''' Table name used in every query. "LINK_IMPIEGHI" is used as is; any other prefix gets 100 ×
    ''' archive + table appended. Example: "DATI" with archive 3 and table 2 becomes "DATI302".
    ''' </summary>
    Public ReadOnly Property Name() As String Implements IGenericTable.Name
        Get
            If mstrTabella = "LINK_IMPIEGHI" Then
                Return mstrTabella
            End If

            Return mstrTabella & (100 * mobjArchivio + mobjTipoTab)
        End Get
    End Property

    Public ReadOnly Property TipoFinestra() As modConstants.eCodFinestra Implements IGenericTable.TipoFinestra
        Get
            Return mobjTipoFinestra
        End Get

    End Property
    Public ReadOnly Property AllReadOnly() As Boolean Implements IGenericTable.AllReadOnly
        Get
            Return mblnAllReadOnly
        End Get
    End Property

End Class
End Namespace

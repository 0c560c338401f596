' Implements a WinForms user control for browsing the materials archive and picking a layer
' material. Toolbar buttons choose the Valvano archive, the user archive or the favourites, tabs
' choose the material family, grdTipologie lists the groups of that family and grdElementi lists
' the materials of the selected group. Toolbar clicks and tab changes call BindTipologie, which
' fills grdTipologie through arcMatGruppi and then calls BindElementi, which fills grdElementi
' through arcMatLista or arcMatPrefList. Those readers and the shared helpers getPannello and
' getMateriale all work on modArchivi.CurrentRecord, so FiltraDati or SelezionaDato must position
' a record before a helper reads it, and AvanzaDato moves each loop on. SelectMateriale and
' GetArcMat resolve a typed code through arcMatFind, and the host learns of choices through the
' SelectChanged and InsertNew events.
Imports System.Data.Common
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.Stratigrafia.CalcoliStratigrafia
Imports Valvano.Stratigrafia

Namespace EcArch
''' <summary>
''' The tab index of tabFamiglie is what links the screen to the data: Tab2Fam, Fam2Tab and
''' FamSetCol all depend on tabs 0 to 8 being in the order listed in Tab2Fam, with the intercapedini
''' tab last because it is added and removed at run time.
''' </summary>
Public Class ctlArchMater
    Private mblnInitializeForm  As Boolean = True               ' indica il caricamento del form (per il set delle proprietà iniziali)

    ''' <summary>
    ''' Backs the Preferiti property; while it is False the favourites button is hidden and the
    ''' right-click menu on grdElementi never opens.
    ''' </summary>
    Private mblnPreferiti       As Boolean = False
    ''' <summary>
    ''' Set through Acustica and read by FamSetCol, so that changing tab does not show again the
    ''' colArcRV and colArcCT columns that acoustic mode hides.
    ''' </summary>
    Private mblnAcustica        As Boolean = False
    ''' <summary>
    ''' Bold font for highlighted groups, created on first need by EvidenziaMaterialiSK, shared by
    ''' every highlighted cell and disposed in ctlArchMater_Disposed.
    ''' </summary>
    Private mfntBold            As Font = Nothing

    ' -------------------------------------------------------------------------------------- '
    '   Eventi
    ' -------------------------------------------------------------------------------------- '
    Public Event SelectChanged(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' SelectChanged follows every selection change in grdElementi; InsertNew fires on a double
    ''' click or on Enter in grdElementi, and the host reads MaterialeSelected to get the chosen
    ''' material.
    ''' </summary>
    Public Event InsertNew(sender As Object, e As System.EventArgs)

    ' -------------------------------------------------------------------------------------- '
    '   gestione dei comandi
    ' -------------------------------------------------------------------------------------- '
    Private Sub cmdToolbar_Click(sender As System.Object, e As System.EventArgs) Handles cmdValvano.Click, _
    cmdPreferiti.Click, cmdUtente.Click
        '
        ' *** setta le proprietà dei link della toolbar
        '
        cmdValvano.Checked = (sender Is cmdValvano)
        ' The three buttons act as one option group: only the clicked one ends up Checked, and
        ' BindTipologie and BindElementi later read these flags to choose the archive.
        cmdUtente.Checked = (sender Is cmdUtente)
        cmdPreferiti.Checked = (sender Is cmdPreferiti)
        '
        cmdValvano.Image = IIf((sender Is cmdValvano), My.Resources.folder_red_open, My.Resources.folder_red)
        cmdUtente.Image = IIf((sender Is cmdUtente), My.Resources.folder_green_open, My.Resources.folder_green)
        cmdPreferiti.Image = IIf((sender Is cmdPreferiti), My.Resources.folder_fav_open, My.Resources.folder_fav)
        '
        If sender Is cmdValvano Then
            '
            ' *** Aggiunge tab per le intercapedini
            '
            If Not tabFamiglie.TabPages.Contains(tbPgIntercapedini) Then tabFamiglie.TabPages.Add(tbPgIntercapedini)
        Else
            '
            ' *** Rimuove tab per le intercapedini
            '
            If tabFamiglie.TabPages.Contains(tbPgIntercapedini) Then tabFamiglie.TabPages.Remove(tbPgIntercapedini)
        End If
        ' Reloads the groups for the newly chosen archive; the intercapedini tab is dropped first
        ' for the user archive and the favourites, so Tab2Fam cannot return Intercapedini there.
        BindTipologie()
    End Sub
    Private Sub Ctls_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grdElementi.KeyDown
        ' Enter is consumed so the grid does not move to the next row, and it is turned into an
        ' InsertNew request, the same as a double click.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            '
            If sender Is grdElementi Then RaiseEvent InsertNew(Me, New EventArgs)
        End If
    End Sub
    Private Sub clsCtlStratigrafia_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        ' Reapplies the bold marking of the groups each time the control gets focus.
        EvidenziaMaterialiSK()
    End Sub
    Private Sub clsCtlStratigrafia_Load(sender As Object, e As EventArgs) Handles Me.Load
        '
        ' *** setta le proprietà di binding della griglia degli strati
        '
        mblnInitializeForm = True
        '
        If Not Me.DesignMode Then
            ' The designer has no archive to read, so binding runs only at run time; BindSetting
            ' comes first because BindTipologie fills grids whose columns it maps.
            BindSetting()
            BindTipologie()
        End If

        mblnInitializeForm = False
    End Sub
    Private Sub grdTipologie_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTipologie.RowEnter
        ' Each row entered in grdTipologie rebinds grdElementi to that group; SelectMateriale
        ' relies on this when it sets grdTipologie.CurrentCell.
        BindElementi(e.RowIndex)
    End Sub
    Private Sub grdElementi_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdElementi.CellDoubleClick
        RaiseEvent InsertNew(Me, New EventArgs)
    End Sub

    Private Sub grdElementi_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grdElementi.MouseDown
        '
        ' *** menu popup per gestire i preferiti
        '
        If e.Button = MouseButtons.Right AndAlso Preferiti AndAlso (Not tabFamiglie.SelectedTab Is tbPgIntercapedini) AndAlso _
            grdElementi.SelectedRows.Count > 0 Then
            '
            Dim blnPreferito = cmdPreferiti.Checked
            ' The menu offers Add outside the favourites view and Delete inside it; it opens only
            ' when Preferiti is on, a row is selected and the active tab is not the intercapedini
            ' one.
            mnuPrefAdd.Visible = Not blnPreferito
            mnuPrefDel.Visible = blnPreferito
            mnuPrefArc.Show(sender, e.Location)
        End If
    End Sub
    Private Sub grdElementi_SelectionChanged(sender As Object, e As System.EventArgs) Handles grdElementi.SelectionChanged
        RaiseEvent SelectChanged(Me, New EventArgs)
    End Sub
    Private Sub mnuPrefAdd_Click(sender As System.Object, e As System.EventArgs) Handles mnuPrefAdd.Click
        ' Adds the code of the first selected row under the family of the active tab;
        ' arcMatPrefAdd itself reports duplicates and success to the user.
        If grdElementi.SelectedRows.Count > 0 Then arcMatPrefAdd(CType(grdElementi.SelectedRows(0).Cells("colArcCodice").Value, String), Tab2Fam)
    End Sub

    Private Sub mnuPrefDel_Click(sender As System.Object, e As System.EventArgs) Handles mnuPrefDel.Click
        '
        ' *** elimina i preferiti
        '
        Dim blnDeleted As Boolean = False
        ' Deletes by code only; the grids are rebound whether or not a row was removed, so the
        ' favourites view shows what the table now holds.
        If grdElementi.SelectedRows.Count > 0 Then blnDeleted = arcMatPrefDel(CType(grdElementi.SelectedRows(0).Cells("colArcCodice").Value, String))
        '
        BindTipologie()
        '
        If blnDeleted Then MessageBox.Show(My.Resources.strMsgBoxPreferitiEleminato, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub tabFamiglie_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabFamiglie.SelectedIndexChanged
        ' Rebinding comes before FamSetCol, as FamSetCol expects: the grid is filled for the new
        ' family first, then its columns are shown or hidden.
        BindTipologie()
        FamSetCol()
    End Sub
    ''' <summary>
    ''' Maps the selected tab index to a family. The Select has no Case Else, so an index outside 0
    ''' to 8, such as -1 when no tab is selected, returns the default value of eMatFamiglie.
    ''' </summary>
    Public Function Tab2Fam() As eMatFamiglie
        '
        ' ***  ritorna la famiglia di materiali associata a una determinata page del tabFamiglie
        '
        Select Case tabFamiglie.SelectedIndex()
            Case 0 : Return eMatFamiglie.AltriMateriali 'vbTabPage1, "ALTRI MATERIALI"
            Case 1 : Return eMatFamiglie.MaterialeUniI106022001 'vbTabPage2, "I 10602-2001"
            Case 2 : Return eMatFamiglie.MaterialeUNI106052001 'vbTabPage3, "10605-2001"
            Case 3 : Return eMatFamiglie.MaterialeValvaNo 'vbTabPage4, "SERIE VALVANO"
            Case 4 : Return eMatFamiglie.MaterialeETFU 'vbTabPage5, "ETFU"
            Case 5 : Return eMatFamiglie.MaterialeUNITS832702008 'vbTabPage6, "UNI TS 8327"
            Case 6 : Return eMatFamiglie.Mattone 'vbTabPage7, "ELEMENTI PER MURATURA"
            Case 7 : Return eMatFamiglie.Pannello 'vbTabPage8, "PANNELLO"
            Case 8 : Return eMatFamiglie.Intercapedini 'tbPgIntercapedini, "I 6946"
        End Select
    End Function

    ''' <summary>
    ''' Inverse of Tab2Fam. A family not listed, such as Nessuna, falls through and returns 0, the
    ''' first tab; index 8 can be selected only while the intercapedini tab is present.
    ''' </summary>
    Public Function Fam2Tab(vintFam As eMatFamiglie) As Integer
        '
        ' ***  ritorna il numero della tabPage dato un valore di eMatFamiglie
        '
        Select Case vintFam
            Case eMatFamiglie.AltriMateriali : Return 0 'vbTabPage1, "ALTRI MATERIALI"
            Case eMatFamiglie.MaterialeUniI106022001 : Return 1 'vbTabPage2, "I 10602-2001"
            Case eMatFamiglie.MaterialeUNI106052001 : Return 2 'vbTabPage3, "10605-2001"
            Case eMatFamiglie.MaterialeValvaNo : Return 3 'vbTabPage4, "SERIE VALVANO"
            Case eMatFamiglie.MaterialeETFU : Return 4 'vbTabPage5, "ETFU"
            Case eMatFamiglie.MaterialeUNITS832702008 : Return 5 'vbTabPage6, "UNI TS 8327"
            Case eMatFamiglie.Mattone : Return 6 'vbTabPage7, "ELEMENTI PER MURATURA"
            Case eMatFamiglie.Pannello : Return 7 'vbTabPage8, "PANNELLO"
            Case eMatFamiglie.Intercapedini : Return 8 'tbPgIntercapedini, "I 6946"
        End Select
    End Function
    Public Sub FamSetCol()
        '
        ' *** imposta la visibilità delle colonne dell'archivio in griglia, in base alla page attiva
        ' *** da richiamare dopo il BindTipologie() e il tabFamiglie_SelectedIndexChanged()
        '
        Dim blnOpaca As Boolean = (tabFamiglie.SelectedIndex() <= 6)
        ' Tabs 0 to 6 show the thermal columns, tab 7 shows the bugna and step columns, and tab 8
        ' hides both sets. For example, on tab 3 with Acustica on, colArcMV and colArcCond show
        ' while colArcRV and colArcCT stay hidden.
        Dim blnPassi As Boolean = (tabFamiglie.SelectedIndex() = 7)
        '
        grdElementi.Columns("colArcMV").Visible = blnOpaca
        grdElementi.Columns("colArcCond").Visible = blnOpaca
        grdElementi.Columns("colArcRV").Visible = blnOpaca AndAlso Not mblnAcustica
        grdElementi.Columns("colArcCT").Visible = blnOpaca AndAlso Not mblnAcustica
        '
        grdElementi.Columns("colArcHBugna").Visible = blnPassi
        grdElementi.Columns("colArcPassoMin").Visible = blnPassi
        grdElementi.Columns("colArcPassoMax").Visible = blnPassi
        grdElementi.Columns("colArcPassoStep").Visible = blnPassi
    End Sub
    ' -------------------------------------------------------------------------------------- '
    '   gestione del binding
    ' -------------------------------------------------------------------------------------- '
    Public Sub BindSetting()
        '
        ' *** setta le proprietà di DataBinding per le griglie degli strati e degli elementi
        '
        grdTipologie.AutoGenerateColumns = False
        ' With AutoGenerateColumns off, only the designer columns appear, each mapped by name to a
        ' property of clsTipologie; a name changed on either side leaves that column unbound.
        grdTipologie.Columns("colCodMarca").DataPropertyName = "CodMarca"
        grdTipologie.Columns("colCodGruppo").DataPropertyName = "CodGruppo"
        grdTipologie.Columns("colFamiglia").DataPropertyName = "Famiglia"
        grdTipologie.Columns("colTipoMateriale").DataPropertyName = "Descrizione"

        '
        grdElementi.AutoGenerateColumns = False
        ' The grdElementi columns map to MaterialeStrato properties; colArcCond is created in the
        ' constructor, which runs before Load, so it already exists here.
        grdElementi.Columns("colArcCodice").DataPropertyName = "Codice"
        grdElementi.Columns("colArcDescr").DataPropertyName = "Descrizione"
        grdElementi.Columns("colArcSpess").DataPropertyName = "Spessore"
        grdElementi.Columns("colArcMV").DataPropertyName = "MassaVol"
        grdElementi.Columns("colArcCond").DataPropertyName = "Conduttivita"
        grdElementi.Columns("colArcRV").DataPropertyName = "Perm50"
        grdElementi.Columns("colArcCT").DataPropertyName = "CapacitaTermica"
        grdElementi.Columns("colArcHBugna").DataPropertyName = "HBugna"
        grdElementi.Columns("colArcPassoMin").DataPropertyName = "PassoMin"
        grdElementi.Columns("colArcPassoMax").DataPropertyName = "PassoMax"
        grdElementi.Columns("colArcPassoStep").DataPropertyName = "PassoStep"
        grdElementi.Columns("colArcNorme").DataPropertyName = "NormaRif"
    End Sub

    Private Sub cmdPreferiti_EnabledChanged(sender As Object, e As System.EventArgs) Handles cmdPreferiti.EnabledChanged
    End Sub

    ''' <summary>
    ''' Chooses between the favourites view and a standard archive from the toolbar flags and always
    ''' ends by binding grdElementi, so callers need only this one call after a change of archive or
    ''' tab.
    ''' </summary>
    Public Sub BindTipologie()
        '
        ' *** in base agli stati dei toolbutton identifica il "tipo" di archivio da caricare (Indice)
        '
        If cmdPreferiti.Checked Then
            '
            ' *** mostra l'elenco totale dei preferiti
            '
            spcArchivi.SplitterDistance = 0
            ' In the favourites view the group list is cleared and its panel collapsed, and
            ' BindElementi(-1) lists every favourite of the active tab's family.
            grdTipologie.DataSource = Nothing
            spcArchivi.Panel1Collapsed = True
            BindElementi(-1)
        Else
            '
            ' *** mostra archivio standard
            '
            spcArchivi.SplitterDistance = 210
            ' The Valvano button selects the EC archive and any other state selects the US
            ' archive; the family comes from the active tab.
            spcArchivi.Panel1Collapsed = False
            '
            grdTipologie.DataSource = arcMatGruppi(IIf(cmdValvano.Checked, EcDitte.eArcType.EC, EcDitte.eArcType.US), Tab2Fam)
            ' In a single-line If, every colon-separated statement after Else belongs to the Else
            ' branch, so with no current group the Tipologia column is hidden and grdElementi is
            ' emptied together.
            If Not grdTipologie.CurrentRow Is Nothing Then BindElementi(grdTipologie.CurrentRow.Index) Else grdElementi.Columns("colArcTipol").Visible = False : grdElementi.DataSource = Nothing
            EvidenziaMaterialiSK()
        End If
    End Sub
    ''' <summary>
    ''' vintRowTipo is a row index into the data source of grdTipologie, and -1 switches to
    ''' favourites. The Tipologia column is filled and shown only then, because favourites mix
    ''' groups; any other value needs grdTipologie.DataSource to be the clsTipologie list bound by
    ''' BindTipologie.
    ''' </summary>
    Public Sub BindElementi(vintRowTipo As Integer)
        '
        ' *** bind dell'archivio
        ' *** vintRowTipo -1 indica che occorre caricare tutti i preferiti
        '
        If vintRowTipo = -1 Then
            grdElementi.Columns("colArcTipol").DataPropertyName = "Tipologia"
            grdElementi.Columns("colArcTipol").Visible = True
            grdElementi.DataSource = arcMatPrefList(Tab2Fam)
        Else
            grdElementi.Columns("colArcTipol").DataPropertyName = ""
            grdElementi.Columns("colArcTipol").Visible = False
            grdElementi.DataSource = arcMatLista(IIf(cmdValvano.Checked, EcDitte.eArcType.EC, EcDitte.eArcType.US), Tab2Fam, CType(grdTipologie.DataSource, EcBindingList(Of clsTipologie)).Item(vintRowTipo).CodGruppo)
        End If
        grdElementi.Sort(colArcCodice, System.ComponentModel.ListSortDirection.Ascending)
    End Sub
    ' ------------------------------------------------------------- '
    '   gestione dati di supporto per il controllo
    ' ------------------------------------------------------------- '
    Private Function arcMatPrefList(vbytFamiglia As eMatFamiglie) As EcBindingList(Of MaterialeStrato)
        '
        ' *** ritorna un array con i materiali preferiti
        '
        Dim objCursor As Cursor = Me.Cursor
        ' Returns an empty list for Intercapedini or when the favourites table cannot be reached;
        ' otherwise it returns one material for each stored code of the family whose group and
        ' element records are found.
        Dim objMatList As New EcBindingList(Of MaterialeStrato)
        '
        Me.Cursor = Cursors.WaitCursor
        '
        If vbytFamiglia <> eMatFamiglie.Intercapedini Then
            '
            ' *** prende la definizione della tabella temporanea
            '
            Dim objInfoTab As clsTabPreferitiMateriali = tableMaterialiPref()
            If Not objInfoTab Is Nothing Then
                ' Field 1 of the favourites table holds the family as an integer and field 0 holds
                ' the material code, the same positions arcMatPrefAdd fills.
                Dim strSQL As String = String.Format("SELECT * FROM {0} WHERE {1}={2}", objInfoTab.Name, _
                                                     objInfoTab.infoTabella(1, modConstants.eDatoTabella.NomeCampo), CInt(vbytFamiglia))
                Dim blnOpened As Boolean = False
                ' The same blnOpened variable goes to chiudiDataReader after the loop, pairing the
                ' two calls on USConnection for this reader.
                Dim mydrT As DbDataReader = modDBManagement.eseguiQuery(strSQL, modArchivi.USConnection, blnOpened)
                '
                Do While mydrT.Read
                    '
                    ' *** esegue lo scan della tabella, cercando i codici associati ai preferiti
                    '
                    Dim strCodice As String = modUtility.checkString(mydrT.Item(CStr(objInfoTab.infoTabella(0, modConstants.eDatoTabella.NomeCampo))))
                    ' The two-letter prefixes are tested before the one-letter ones, because "ep"
                    ' and "up" codes also start with "e" or "u". TrimStart removes every leading
                    ' character in the set, so "ep1205" yields code 1205 and group 12 (1205 \
                    ' 100). A code with none of these prefixes keeps type None and -1 for both
                    ' code and group.
                    Dim vbyArcType As eArcType = eArcType.None
                    Dim vintCodice As Integer = -1
                    Dim vintGruppo As Integer = -1
                    If modUtility.checkBool(strCodice.StartsWith("ep")) Then
                        vbyArcType = eArcType.EC
                        vintCodice = modUtility.checkInt(strCodice.TrimStart("ep".ToCharArray))
                        vintGruppo = vintCodice \ 100
                    ElseIf modUtility.checkBool(strCodice.StartsWith("up")) Then
                        vbyArcType = eArcType.US
                        vintCodice = modUtility.checkInt(strCodice.TrimStart("up".ToCharArray))
                        vintGruppo = vintCodice \ 100
                    ElseIf modUtility.checkBool(strCodice.StartsWith("e")) Then
                        vbyArcType = eArcType.EC
                        vintCodice = modUtility.checkInt(strCodice.TrimStart("e".ToCharArray))
                        vintGruppo = vintCodice \ 100
                    ElseIf modUtility.checkBool(strCodice.StartsWith("u")) Then
                        vbyArcType = eArcType.US
                        vintCodice = modUtility.checkInt(strCodice.TrimStart("u".ToCharArray))
                        vintGruppo = vintCodice \ 100
                    End If
                    '
                    Select Case vbytFamiglia
                        Case eMatFamiglie.Pannello
                            ' Two reads on the shared current record: the group first, for its
                            ' name and marca, then the element, which getPannello reads. If the
                            ' group record is missing, the favourite is skipped.
                            modArchivi.SelezionaDato(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Gruppi, vbyArcType, vintGruppo)
                            If Not modArchivi.CurrentRecord Is Nothing Then
                                Dim strGruppo As String = modUtility.checkString(modArchivi.CurrentRecord.Item(1))
                                Dim strMarca As String = modUtility.checkString(modArchivi.CurrentRecord.Item(2))
                                '
                                modArchivi.SelezionaDato(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Elementi, vbyArcType, vintCodice)
                                Dim objMat As MaterialeStrato = getPannello(vbyArcType, strCodice, vintCodice, vintGruppo)
                                If Not objMat Is Nothing Then
                                    objMat.Tipologia = strGruppo & "-" & strMarca
                                    objMatList.Add(objMat)
                                End If
                            End If
                        Case Else
                            modArchivi.SelezionaDato(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Gruppi, vbyArcType, vintGruppo)
                            If Not modArchivi.CurrentRecord Is Nothing Then
                                Dim strGruppo As String = modUtility.checkString(modArchivi.CurrentRecord.Item(1))
                                Dim strMarca As String = modUtility.checkString(modArchivi.CurrentRecord.Item(3))
                                '
                                modArchivi.SelezionaDato(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Elementi, vbyArcType, vintCodice)
                                Dim objMat As MaterialeStrato = getMateriale(vbyArcType, strCodice, vintCodice, vintGruppo, vbytFamiglia)
                                If Not objMat Is Nothing Then
                                    ' A group named empty or "-" is left out, so Tipologia is just
                                    ' the marca and not "-marca" or "--marca".
                                    If (strGruppo = "") OrElse (strGruppo = "-") Then
                                        objMat.Tipologia = strMarca
                                    Else
                                        objMat.Tipologia = strGruppo & "-" & strMarca
                                    End If
                                    objMatList.Add(objMat)
                                End If
                            End If
                    End Select
                Loop
                '
                ' *** libera le risorse impegnate
                '
                modDBManagement.chiudiDataReader(mydrT, modArchivi.USConnection, blnOpened)
            End If
        End If

        '
        Me.Cursor = objCursor
        Return objMatList
    End Function
    Private Function arcMatPrefExists(vstrCodice As String, vbytFamiglia As eMatFamiglie) As Boolean
        '
        ' *** ritorna true se strCodice e' già presente tra i preferiti
        '
        arcMatPrefExists = False
        ' Gives True only when a row has both the family and the code; the single quotes in the
        ' code are doubled before it goes into the SQL text. Intercapedini, or a missing table,
        ' give False.
        Dim objCursor As Cursor = Me.Cursor
        '
        Me.Cursor = Cursors.WaitCursor
        If vbytFamiglia <> eMatFamiglie.Intercapedini Then
            '
            ' *** prende la definizione della tabella temporanea
            '
            Dim objInfoTab As clsTabPreferitiMateriali = tableMaterialiPref()
            If Not objInfoTab Is Nothing Then
                Dim strSQL As String = String.Format("SELECT * FROM {0} WHERE {1}={2} AND {3}='{4}'", _
                                                 objInfoTab.Name, objInfoTab.infoTabella(1, modConstants.eDatoTabella.NomeCampo), _
                                                 CInt(vbytFamiglia), objInfoTab.infoTabella(0, modConstants.eDatoTabella.NomeCampo), Replace(vstrCodice, "'", "''"))
                Dim blnOpened As Boolean = False
                Dim mydrT As DbDataReader = modDBManagement.eseguiQuery(strSQL, modArchivi.USConnection, blnOpened)
                ' Reading a first row means the pair is already stored.
                arcMatPrefExists = mydrT.Read
                '
                ' *** libera le risorse impegnate
                '
                modDBManagement.chiudiDataReader(mydrT, modArchivi.USConnection, blnOpened)
            End If
        End If
        '
        Me.Cursor = objCursor
    End Function
    Private Function arcMatPrefAdd(vstrCodice As String, vbytFamiglia As eMatFamiglie) As Boolean
        '
        ' *** aggiunge un materiale ai preferiti
        ' *** ritorna true se inserito
        '
        Dim blnRet As Boolean = False
        If arcMatPrefExists(vstrCodice, vbytFamiglia) Then
            MessageBox.Show(My.Resources.strMsgBoxPreferitiEsiste, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim objInfoTab As clsTabPreferitiMateriali = tableMaterialiPref()
            If Not objInfoTab Is Nothing Then
                ' Duplicates are refused with a warning and not inserted again; Hashtable keys 0
                ' and 1 carry the code and the family, the field positions the queries above
                ' compare.
                Dim objData As Hashtable = New Hashtable
                objData.Add(0, vstrCodice)
                objData.Add(1, vbytFamiglia)
                blnRet = objInfoTab.InsertDato(objData, EcDitte.eArcDB.None, EcDitte.eArcTable.None)
                If blnRet Then MessageBox.Show(My.Resources.strMsgBoxPreferitiAggiunto, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        '
        Return blnRet
    End Function
    Private Function arcMatPrefDel(vstrCodice As String) As Boolean
        '
        ' *** elimina un materiale dai preferiti
        ' *** ritorna true se eliminato
        '
        Dim blnRet As Boolean = False
        Dim objInfoTab As clsTabPreferitiMateriali = tableMaterialiPref()
        If Not objInfoTab Is Nothing Then
            ' Only the code and the name of field 0 are passed, so the family plays no part in
            ' this delete.
            blnRet = modDBManagement.eliminaElemento(vstrCodice, objInfoTab.Name, modArchivi.USConnection, _
                                                     objInfoTab.infoTabella(0, modConstants.eDatoTabella.NomeCampo))
        End If
        '
        Return blnRet
    End Function
    Private Function tableMaterialiPref() As clsTabPreferitiMateriali
        '
        ' *** ritorna l'istanza della tabella temporanea
        '
        Dim intCatalogo As Integer = 122
        ' Catalogue key 122 in modArchivi.TabArchivi holds the favourites table at
        ' TrovaTabella(4). If the key is absent, arcMatGruppi runs with its result discarded and
        ' the key is checked again; if it is still absent, Nothing is returned and every caller
        ' skips its favourites work.
        Dim objInfoTab As clsTabPreferitiMateriali = Nothing
        '
        ' *** se la tabella temporanea e' null, la istanzia
        '
        If Not modArchivi.TabArchivi.ContainsKey(intCatalogo) Then arcMatGruppi(EcDitte.eArcType.US, Tab2Fam)
        If modArchivi.TabArchivi.ContainsKey(intCatalogo) Then
            objInfoTab = CType(CType(modArchivi.TabArchivi.Item(intCatalogo), clsGenericArchive).TrovaTabella(4), clsTabPreferitiMateriali)
        End If
        '
        Return objInfoTab
    End Function
    Private Shared Function arcMatFind(ByRef rstrCode As String, ByRef rblnValvano As Boolean, ByRef rintGruppo As Integer, ByRef rintCodice As Integer) As eMatFamiglie
        '
        ' *** analizza il codice passato ( e' possibile prefissarlo con le lettere p/P), ricavando il materiale associato
        ' *** in rintGruppo e rintCodice il gruppo del materiale e relativo codice del materiale
        ' *** resitituisce la famiglia del materiale e nella variabile passata come riferimento "codice completo", 
        '      cioè con il prefisso più il codice eliminabile 
        '
        Dim blnIsPannello As Boolean
        ' Worked examples: "ep1205" has "p" second, becomes "e1205", parses 1205, group 12,
        ' rstrCode "ep1205", family Pannello. "u57" gives 57, below 100, so Intercapedini with
        ' group 0 and rstrCode "u57". A plain "1203" is treated as Valvano, group 12, rstrCode
        ' "e1203", and the family is read from the group record.
        Dim strCodice As String = Trim(rstrCode)
        rblnValvano = True
        Dim objArcType As eArcType = eArcType.None
        Dim vintGruppo As Integer
        '
        ' *** controlla se il codice inizia con 
        '     - p = pannello
        '
        If LCase(Mid(strCodice, 2, 1)) = "p" Then
            blnIsPannello = True
            strCodice = Strings.Left(strCodice, 1) & Mid(strCodice, 3)
        End If
        '
        ' *** elimina il prefisso
        '
        Select Case LCase(Strings.Left(strCodice, 1))
            Case "e"
                '
                ' *** e' valvano
                '
                If Not Integer.TryParse(Mid(strCodice, 2), rintCodice) Then Return eMatFamiglie.Nessuna
            Case "u"
                '
                ' *** cerca nell'utente
                '
                rblnValvano = False
                If Not Integer.TryParse(Mid(strCodice, 2), rintCodice) Then Return eMatFamiglie.Nessuna
            Case "p"
                '
                ' *** e' un pannello
                '
                blnIsPannello = True
                If Not Integer.TryParse(Mid(strCodice, 2), rintCodice) Then Return eMatFamiglie.Nessuna
            Case Else
                '
                ' *** il codice e' numerico
                '
                If Not Integer.TryParse(strCodice, rintCodice) Then Return eMatFamiglie.Nessuna
        End Select
        ' Integer division gives the group: codes 1200 to 1299 all belong to group 12.
        vintGruppo = rintCodice \ 100
        ' rstrCode is rewritten in a standard form, "e" or "u", then "p" for panels, then the
        ' number, which is the same form as the Codice values built by arcMatLista and
        ' getIntercapedine.
        rstrCode = IIf(rblnValvano, "e", "u") & IIf(blnIsPannello, "p", "") & rintCodice
        '
        ' *** verifica se e' un pannello o un elemento
        '
        If rblnValvano Then objArcType = eArcType.EC Else objArcType = eArcType.US
        If blnIsPannello Then
            '
            ' pannello
            '
            rintGruppo = vintGruppo
            Return eMatFamiglie.Pannello
        Else
            ' Codes under 100 are not looked up in the archive and are treated as intercapedini,
            ' so the group filter below runs only for codes of 100 and up.
            If rintCodice < 100 Then
                '
                ' *** e' un'intercapedine !
                '
                rintGruppo = 0
                Return eMatFamiglie.Intercapedini
            ElseIf modArchivi.FiltraDati(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Gruppi, objArcType, "@" & 0 & "@=" & vintGruppo, "") Then
                '
                ' *** materiale
                '
                rintGruppo = vintGruppo
                ' The family is taken from the group record found by FiltraDati, not from the
                ' code; when no group matches, Nessuna is returned and rintGruppo is left as it
                ' was.
                Return modUtility.checkInt(modArchivi.CurrentRecord.Item(-2))
            Else
                Return eMatFamiglie.Nessuna
            End If
        End If
    End Function
    Private Function arcMatLista(vobjArcType As eArcType, vbytFamiglia As eMatFamiglie, vintGruppo As Integer) As EcBindingList(Of MaterialeStrato)
        '
        ' *** crea un array di materiali
        ' *** se Famiglia=eMatFamiglie.Pannello riempie l'array con i materiali del relativo gruppo
        ' *** se Famiglia=eMatFamiglie.Intercapedini zero allora crea l'array delle intercapedini
        '
        Dim objCursor As Cursor = Me.Cursor
        Dim objMatList As New EcBindingList(Of MaterialeStrato)
        '
        Me.Cursor = Cursors.WaitCursor
        '
        Select Case vintGruppo
            Case 0
                '
                ' *** aggiunge le intercapedini
                '
                For intnextInter As Integer = 10 To 20
                    Dim objMat As MaterialeStrato = getIntercapedine(intnextInter)
                    If Not objMat Is Nothing Then objMatList.Add(objMat)
                Next
            Case Is < 0
                '
                ' *** scan IGNORANDO IL PARAMETRO vbytFamiglia !!!!! se la famiglia e' un "pannello
                '
                modArchivi.FiltraDati(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Elementi, vobjArcType, "@" & 14 & "@=" & -vintGruppo, String.Empty)
                ' Loops end when AvanzaDato leaves modArchivi.CurrentRecord at Nothing;
                ' getPannello reads the record before each advance.
                Do While Not modArchivi.CurrentRecord Is Nothing
                    '
                    Dim intCodice As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
                    ' Panel codes get the "ep" or "up" prefix, the form arcMatFind produces, so
                    ' SelectMateriale can find them by Codice.
                    Dim strCodice As String = IIf(vobjArcType = eArcType.EC, "ep", "up") & intCodice
                    Dim objMat As MaterialeStrato = getPannello(vobjArcType, strCodice, intCodice, vintGruppo)
                    If Not objMat Is Nothing Then objMatList.Add(objMat)
                    '
                    modArchivi.AvanzaDato()
                Loop
            Case Else
                '
                ' *** scan GESTENDO IL PARAMETRO vbytFamiglia
                '
                Dim strFiltro As String = String.Format("@{0}@={1} AND " & _
                                                        "(@{2}@ MOD 2) <> 0", _
                                                        (1).ToString.Trim, _
                                                        vintGruppo.ToString.Trim, _
                                                        27)
                ' For group 12, String.Format yields "@1@=12 AND (@27@ MOD 2) <> 0"; the second
                ' clause keeps only records whose @27@ value is odd.
                modArchivi.FiltraDati(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Elementi, vobjArcType, strFiltro, String.Empty)

                Do While Not modArchivi.CurrentRecord Is Nothing
                    Dim intCodice As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
                    Dim strCodice As String = IIf(vobjArcType = eArcType.EC, "e", "u") & intCodice
                    Dim objMat As MaterialeStrato = getMateriale(vobjArcType, strCodice, intCodice, vintGruppo, vbytFamiglia)
                    If Not objMat Is Nothing Then objMatList.Add(objMat)
                    modArchivi.AvanzaDato()
                Loop
        End Select

        '
        Me.Cursor = objCursor
        Return objMatList
    End Function
    ''' <summary>
    ''' Panel groups are stored with a negated code, material groups with their own code, and the
    ''' intercapedini get one fixed group with code 0. BindElementi passes these codes straight to
    ''' arcMatLista, whose Case on the sign depends on this.
    ''' </summary>
    Private Function arcMatGruppi(vobjArchivio As eArcType, vbytFamiglia As eMatFamiglie) As EcBindingList(Of clsTipologie)
        '
        ' *** ritorna un array con i gruppi di materiali (abbinati alla Famiglia=value)
        '     e' possibile specificare un sottoinsieme di materiali utilizzando l'enumerato eMatFamiglie
        '
        Dim objCursor As Cursor = Me.Cursor
        Dim objList As New EcBindingList(Of clsTipologie)
        '
        Me.Cursor = Cursors.WaitCursor
        '
        Select Case vbytFamiglia
            Case eMatFamiglie.Pannello : modArchivi.FiltraDati(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Gruppi, vobjArchivio, "", "@" & 1 & "@,@" & 2 & "@")
                Do While Not modArchivi.CurrentRecord Is Nothing
                    Dim codGruppo As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
                    Dim codMarca As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(-1))
                    Dim strTipologia As String = modUtility.checkString(modArchivi.CurrentRecord.Item(1))
                    Dim strArchivio As String = modUtility.checkString(modArchivi.CurrentRecord.Item(2))
                    ' Example: panel group 7 named N in archive A becomes CodGruppo -7 with
                    ' description "N-A".
                    objList.Add(New clsTipologie(-codGruppo, codMarca, vbytFamiglia, strTipologia & "-" & strArchivio))
                    modArchivi.AvanzaDato()
                Loop
            Case eMatFamiglie.Intercapedini : objList.Add(New clsTipologie(0, 0, vbytFamiglia, My.Resources.strIntercap_Gruppo))
            Case Else
                ' For materials, the filter keeps groups whose @-2@ equals the family number and
                ' whose @9@ is odd; for a family of value 3 it reads "@-2@=3 AND (@9@ MOD 2) <>
                ' 0".
                Dim strFiltro As String = String.Format("@{0}@={1} AND " & _
                                                        "(@{2}@ MOD 2) <> 0", _
                                                        (-2).ToString.Trim, _
                                                        CInt(vbytFamiglia).ToString.Trim, _
                                                        9)
                modArchivi.FiltraDati(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Gruppi, vobjArchivio, strFiltro, "@" & 1 & "@,@" & 3 & "@")
                '
                Do While Not modArchivi.CurrentRecord Is Nothing
                    Dim codGruppo As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
                    Dim codMarca As Integer = modUtility.checkInt(modArchivi.CurrentRecord.Item(-1))
                    Dim strTipologia As String = modUtility.checkString(modArchivi.CurrentRecord.Item(1))
                    Dim strArchivio As String = modUtility.checkString(modArchivi.CurrentRecord.Item(3))
                    '
                    If (strTipologia = "") OrElse (strTipologia = "-") Then
                        ' Groups that are unnamed or "-" show only the archive text; the others
                        ' show the archive and then the name, the reverse of the order
                        ' arcMatPrefList uses for Tipologia.
                        objList.Add(New clsTipologie(codGruppo, codMarca, vbytFamiglia, strArchivio))
                    Else
                        objList.Add(New clsTipologie(codGruppo, codMarca, vbytFamiglia, strArchivio & "-" & strTipologia))
                    End If
                    '
                    modArchivi.AvanzaDato()
                Loop
        End Select
        '
        Me.Cursor = objCursor
        Return objList
    End Function
    ''' <summary>
    ''' Builds an intercapedine from its index alone, with no archive read, and never returns
    ''' Nothing. The &amp; operator binds after the subtraction, so index 12 gives resource key
    ''' strIntercapedine2, Codice "e12" and TipoIntercapedine (12 - 5) * 100 = 700; indexes 10 to 20
    ''' span 500 to 1500.
    ''' </summary>
    Private Shared Function getIntercapedine(vIdxInter As Integer) As MaterialeStrato
        '
        ' *** ritorna l'istanza di un'intercapedine
        '
        Dim objMat As New MaterialeStrato(Nothing) With { _
            .CodDisegno = "M4", _
            .Codice = "e" & vIdxInter, _
            .Descrizione = My.Resources.ResourceManager.GetString("strIntercapedine" & vIdxInter - 10), _
            .NormaRif = "UNI 6946", _
            .Famiglia = eMatFamiglie.Intercapedini, _
            .TipoIntercapedine = (vIdxInter - 5) * 100 _
        }
        Return objMat
    End Function
    ''' <summary>
    ''' Reads the panel from modArchivi.CurrentRecord as the caller left it and returns Nothing when
    ''' there is no current record. vstrCodice is stored as given, while CodPannello is rebuilt from
    ''' the record's own code with the archive prefix.
    ''' </summary>
    Private Shared Function getPannello(vobjArcType As eArcType, vstrCodice As String, vintCodice As Integer, vintGruppo As Integer) As MaterialeStrato
        '
        ' *** ritorna l'istanza di un pannello 
        '
        Dim objMat As MaterialeStrato = Nothing
        '
        If Not modArchivi.CurrentRecord Is Nothing Then
            objMat = New MaterialeStrato(Nothing)
            objMat.CodDisegno = "X"
            objMat.Codice = vstrCodice
            objMat.CodiceStruttura = modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
            objMat.Descrizione = modUtility.checkString(modArchivi.CurrentRecord.Item(1))
            Dim blnHB As Boolean = False
            objMat.Spessore = modUtility.checkSingle(modArchivi.CurrentRecord.Item(3))
            objMat.NormaRif = modUtility.checkString(modArchivi.CurrentRecord.Item(17))
            objMat.Famiglia = eMatFamiglie.Pannello
            objMat.TipoIntercapedine = 0
            objMat.CodPannello = IIf(vobjArcType = eArcType.EC, "ep", "up") & modUtility.checkInt(modArchivi.CurrentRecord.Item(0))
            objMat.PassoMax = modUtility.checkInt(modArchivi.CurrentRecord.Item(9))
            objMat.PassoMin = modUtility.checkInt(modArchivi.CurrentRecord.Item(8))
            objMat.PassoStep = modUtility.checkInt(modArchivi.CurrentRecord.Item(10))
            blnHB = CBool(modUtility.checkBool(modArchivi.CurrentRecord.Item(5)))
            ' The height field is used only when the flag field is true; otherwise HBugna is 0.
            objMat.HBugna = modUtility.checkInt(IIf(blnHB, modArchivi.CurrentRecord.Item(6), 0))
            objMat.IMGPath = modUtility.checkString(modArchivi.CurrentRecord.Item(13))
        End If
        '
        Return objMat
    End Function
    ''' <summary>
    ''' ritorna l'istanza di un materiale dal record corrente dell'archivio
    ''' </summary>
    ''' <param name="vintCodice"></param>
    ''' <param name="vintGruppo"></param>
    ''' <remarks></remarks>
    Private Shared Function getMateriale(vobjArcType As eArcType, vstrCodice As String, vintCodice As Integer, vintGruppo As Integer, vbytFamiglia As eMatFamiglie) As MaterialeStrato
        ' Like getPannello, it depends on the caller having positioned modArchivi.CurrentRecord;
        ' the family is copied from the argument, not read from the record.
        Dim objMat As MaterialeStrato = Nothing
        If Not modArchivi.CurrentRecord Is Nothing Then
            objMat = New MaterialeStrato(Nothing)
            objMat.CodDisegno = modUtility.checkString(modArchivi.CurrentRecord.Item(17))
            objMat.Codice = vstrCodice
            objMat.Descrizione = modUtility.checkString(modArchivi.CurrentRecord.Item(2))
            objMat.Spessore = modUtility.checkSingle(modArchivi.CurrentRecord.Item(12))
            objMat.NormaRif = modUtility.checkString(modArchivi.CurrentRecord.Item(20))
            objMat.Famiglia = vbytFamiglia
            objMat.TipoIntercapedine = 0
            objMat.MassaVol = modUtility.checkSingle(modArchivi.CurrentRecord.Item(8))
            objMat.Conduttivita = modUtility.checkSingle(modArchivi.CurrentRecord.Item(3))
            objMat.PercMaggCond = modUtility.checkInt(modArchivi.CurrentRecord.Item(4))
            objMat.Perm50 = modUtility.checkSingle(modArchivi.CurrentRecord.Item(5))
            objMat.Perm95 = modUtility.checkSingle(modArchivi.CurrentRecord.Item(6))
            objMat.CapacitaTermica = modUtility.checkSingle(modArchivi.CurrentRecord.Item(7))
            objMat.Resistenza = modUtility.checkSingle(modArchivi.CurrentRecord.Item(10))
            objMat.Trasmittanza = modUtility.checkSingle(modArchivi.CurrentRecord.Item(11))
            objMat.MassaSuperficiale = modUtility.checkSingle(modArchivi.CurrentRecord.Item(9))
            objMat.IMGPath = modUtility.checkString(modArchivi.CurrentRecord.Item(18))
        End If
        '
        Return objMat
    End Function
    ''' <summary>
    ''' tracka il materiale passato come parametro in archivio ValvaNo
    ''' </summary>
    ''' <param name="vobjMateriale"></param>
    ''' <remarks></remarks>
    Public Sub TrackMateriale(vobjMateriale As MaterialeStrato)
        '
        ' *** tracka il materiale passato nell'archivio di valvaNo
        '
        Try
            ' Only selections from the Valvano archive are tracked, never intercapedini or
            ' Nessuna. The group and marca come from the selected row of grdTipologie, not from
            ' the material.
            If (cmdValvano.Checked AndAlso vobjMateriale.Famiglia <> eMatFamiglie.Intercapedini AndAlso _
               vobjMateriale.Famiglia <> eMatFamiglie.Nessuna AndAlso grdTipologie.SelectedCells.Count > 0) Then
                Dim strCodice As String = ""
                Dim objRow As DataGridViewRow = grdTipologie.Rows(grdTipologie.SelectedCells.Item(0).RowIndex)
                '
                strCodice = vobjMateriale.Codice.TrimStart("ep".ToCharArray)
                If IsNumeric(strCodice) Then
                    If vobjMateriale.Famiglia = eMatFamiglie.Pannello Then
                        ' Panel group codes are held negated in grdTipologie, so the sign is
                        ' flipped back before tracking.
                        modArchivi.TrackAsync(modArchivi.eTrackActions.sel, EcDitte.eArcDB.Pannelli, modUtility.checkInt(objRow.Cells("colCodMarca").Value), -modUtility.checkInt(objRow.Cells("colCodGruppo").Value), modUtility.checkInt(strCodice))
                    Else
                        modArchivi.TrackAsync(modArchivi.eTrackActions.sel, EcDitte.eArcDB.Materiali, modUtility.checkInt(objRow.Cells("colCodMarca").Value), modUtility.checkInt(objRow.Cells("colCodGruppo").Value), modUtility.checkInt(strCodice))
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Seleziona l'elemento strCodice tra i materiali , ritorna true o false a seconda dell'esito
    ''' esegue lo scan dell'archivio in cerca del codice, controllando che nel grid venga selezionato il gruppo corrispondente
    ''' note: il codice deve contenere eventualmente il prefisso, e deve avere una sola condizione (non va usato l'OR)
    ''' </summary>
    ''' <param name="vstrCodice"></param>
    ''' <remarks></remarks>
    Public Function SelectMateriale(vstrCodice As String) As Boolean
        '
        ' *** Seleziona l'elemento strCodice tra i materiali , ritorna true o false a seconda dell'esito
        ' *** esegue lo scan dell'archivio in cerca del codice, controllando che nel grid venga selezionato il gruppo corrispondente
        '
        ' *** note: il codice deve contenere eventualmente il prefisso, e deve avere una sola condizione (non va usato l'OR)
        '
        Dim blnOK As Boolean = False
        Dim blnValvano As Boolean
        Dim intGruppo As Integer
        Dim intCodice As Integer
        ' arcMatFind rewrites vstrCodice in place to its standard form, for example "1203" to
        ' "e1203", which is the form the Codice lookup below needs.
        Dim eFamiglia As eMatFamiglie = arcMatFind(vstrCodice, blnValvano, intGruppo, intCodice)
        '
        ' *** determina Famiglia e gruppo di appartenenza
        '
        If eFamiglia <> eMatFamiglie.Nessuna Then
            '
            ' *** setta la tabpage relativa e il tipo di archivio
            '
            ' Intercapedini are listed only in the Valvano archive, under "e" and their number.
            If eFamiglia = eMatFamiglie.Intercapedini Then vstrCodice = "e" & intCodice
            If blnValvano OrElse eFamiglia = eMatFamiglie.Intercapedini Then cmdValvano.PerformClick() Else cmdUtente.PerformClick()
            ' The archive button is clicked before the tab is chosen. cmdToolbar_Click adds the
            ' intercapedini tab only for the Valvano archive, and Fam2Tab's index 8 exists only
            ' while that tab is present.
            tabFamiglie.SelectTab(Fam2Tab(eFamiglia))
            tabFamiglie.SelectedTab.Focus()
            '
            ' *** carica lo specifico archivio e seleziona la tipologia
            '
            BindTipologie()
            FamSetCol()
            '
            Dim objTipList As EcBindingList(Of clsTipologie) = grdTipologie.DataSource
            ' Panels are looked up by their negated group code, the way arcMatGruppi stored them.
            Dim objGruppo As clsTipologie = objTipList.GetItem("CodGruppo", If(eFamiglia = eMatFamiglie.Pannello, -intGruppo, intGruppo))
            '
            If Not objGruppo Is Nothing Then
                ' Moving the current cell raises RowEnter on grdTipologie, which rebinds
                ' grdElementi to this group before its data source is read below.
                grdTipologie.CurrentCell = grdTipologie.Rows(objTipList.IndexOf(objGruppo)).Cells(0)
                '
                ' *** seleziona l'elemento all'interno dell'archivio
                '
                Dim objMatList As EcBindingList(Of MaterialeStrato) = grdElementi.DataSource
                Dim objMat As MaterialeStrato = objMatList.GetItem("Codice", vstrCodice)
                '
                If Not objMat Is Nothing Then
                    ' Making a cell of the row current selects it and scrolls it into view; focus
                    ' moves to grdElementi only on success.
                    grdElementi.CurrentCell = grdElementi.Rows(objMatList.IndexOf(objMat)).Cells(1)
                    grdElementi.Focus()
                    blnOK = True
                Else
                    MessageBox.Show(My.Resources.strMsgBoxNoCodMateriale, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show(My.Resources.strMsgBoxNoCodGruppo, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show(My.Resources.strMsgBoxNoCodMateriale, My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        '
        Return blnOK
    End Function
    ''' <summary>
    ''' Intercapedini pass with no checks; every other family needs positive MassaVol, Conduttivita,
    ''' Perm50 and CapacitaTermica. Each failing value adds one "- name" line, so a material with
    ''' zero density and zero conductivity gets a two-line list in a single message, and the method
    ''' returns False.
    ''' </summary>
    Public Shared Function CheckStrato(vobjMat As MaterialeStrato) As Boolean
        '
        ' *** se i dati del materiale passato sono incongruenti o non sufficienti, ritorna
        '     False, ed emette il messaggio di warning
        '
        Dim strError As String = ""
        With vobjMat
            Select Case vobjMat.Famiglia
                Case eMatFamiglie.Intercapedini
                    '
                    ' *** controllo interc.
                    '
                Case Else
                    '
                    ' *** controllo materiali
                    '
                    If .MassaVol <= 0 Then strError &= "- " & My.Resources.strMassaVol & vbNewLine
                    If .Conduttivita <= 0 Then strError &= "- " & My.Resources.strConduttivita & vbNewLine
                    If .Perm50 <= 0 Then strError &= "- " & My.Resources.strResVapAsciutto & vbNewLine
                    If .CapacitaTermica <= 0 Then strError &= "- " & My.Resources.strCapTerm & vbNewLine
            End Select
        End With
        '
        If strError <> "" Then
            MessageBox.Show(EcBase.ECStringFormat(My.Resources.strStratiWarning04, vobjMat.Codice, vobjMat.Descrizione, strError), _
                            My.Resources.strCtrlArcMat, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
        Return (strError = "")
    End Function
    ''' <summary>
    ''' Shared lookup that needs no control instance. arcMatFind parses the code and normalizes
    ''' vstrCode, and SelezionaDato positions the record before getPannello or getMateriale reads
    ''' it. Codes below 100 give an intercapedine built from the number, and a code that gets
    ''' Nessuna still goes to the materials branch.
    ''' </summary>
    Public Shared Function GetArcMat(vstrCode As String) As MaterialeStrato
        Dim blnValvano As Boolean
        Dim vintGruppo As Integer
        Dim vintCodice As Integer
        Dim objMat As MaterialeStrato = Nothing
        Dim vbyArcType As eArcType
        Dim bytFamily As eMatFamiglie = arcMatFind(vstrCode, blnValvano, vintGruppo, vintCodice)
        vbyArcType = IIf(blnValvano, eArcType.EC, eArcType.US)
        '
        Select Case bytFamily
            Case eMatFamiglie.Intercapedini
                objMat = getIntercapedine(vintCodice)
            Case eMatFamiglie.Pannello
                modArchivi.SelezionaDato(EcDitte.eArcDB.Pannelli, EcDitte.eArcTable.Elementi, vbyArcType, vintCodice)
                objMat = getPannello(vbyArcType, vstrCode, vintCodice, vintGruppo)
            Case Else
                modArchivi.SelezionaDato(EcDitte.eArcDB.Materiali, EcDitte.eArcTable.Elementi, vbyArcType, vintCodice)
                objMat = getMateriale(vbyArcType, vstrCode, vintCodice, vintGruppo, bytFamily)
        End Select
        Return objMat
    End Function
    ''' <summary>
    ''' Bolds every group whose description contains "stn 730540-3" in any letter case, since the
    ''' test runs on the lower-cased text.
    ''' </summary>
    Private Sub EvidenziaMaterialiSK()
        '
        ' *** evidenzia in grassetto le tipologie stn 
        '
        For Each objRow As DataGridViewRow In grdTipologie.Rows
            If modUtility.checkString(objRow.Cells("colTipoMateriale").Value).ToLower.Contains("stn 730540-3") Then
                If mfntBold Is Nothing Then mfntBold = New Font(grdTipologie.Font, FontStyle.Bold)
                objRow.Cells("colTipoMateriale").Style.Font = mfntBold
            End If
        Next
    End Sub
    ''' <summary>
    ''' Frees the shared bold font once the control is disposed.
    ''' </summary>
    Private Sub ctlArchMater_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        If Not mfntBold Is Nothing Then mfntBold.Dispose()
        mfntBold = Nothing
    End Sub

    ''' <summary>
    ''' One row of grdTipologie, whose four properties BindSetting maps by name. CodGruppo is
    ''' negated for panel groups and is 0 for the intercapedini group, and BindElementi and
    ''' arcMatLista draw the source from that sign.
    ''' </summary>
    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
    Private Class clsTipologie
        Public Property CodGruppo As Integer
        Public Property CodMarca As Integer
        Public Property Famiglia As eMatFamiglie
        Public Property Descrizione As String
        Public Sub New(vintCodGruppo As Integer, vintCodMarca As Integer, veFamiglia As eMatFamiglie, vstrDescrizione As String)
            CodGruppo = vintCodGruppo
            CodMarca = vintCodMarca
            Famiglia = veFamiglia
            Descrizione = vstrDescrizione
        End Sub
    End Class

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("EcDati")>
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Indica se visualizzare i preferiti")>
    Public Property Preferiti As Boolean
        Get
            Return mblnPreferiti
        End Get
        Set(value As Boolean)
            ' Setting the value only shows or hides cmdPreferiti; reading it gates the right-click
            ' favourites menu.
            mblnPreferiti = value
            cmdPreferiti.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Redeclares Enabled and forwards both get and set unchanged to MyBase.Enabled.
    ''' </summary>
    Public Overloads Property Enabled As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("EcDati")>
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Se True, il controllo è usato per il programma dell'acustica, e quindi nasconde alcune colonne delle griglie, che non servono per l'acustica")>
    Public Property Acustica As Boolean
        Get
            ' The getter reports the visibility of the colArcRV column, not the stored
            ' mblnAcustica flag.
            Return Not colArcRV.Visible
        End Get
        Set(value As Boolean)
            mblnAcustica = value
            colArcRV.Visible = Not value
            colArcCT.Visible = Not value
        End Set
    End Property

    Public ReadOnly Property MaterialeSelected As MaterialeStrato
        Get
            Dim objMat As MaterialeStrato = Nothing
            ' A material is returned only when exactly one row is selected; the row index is used
            ' as a position in the bound list, so grid rows and list items must be in the same
            ' order.
            If grdElementi.SelectedRows.Count = 1 Then
                Dim intIndex As Integer = grdElementi.SelectedRows(0).Index
                If intIndex > -1 Then objMat = CType(grdElementi.DataSource, EcBindingList(Of MaterialeStrato))(intIndex)
            End If
            Return objMat
        End Get
    End Property

    ''' <summary>
    ''' Aggiunge la colonna "Condutt." (numerica, formato 0.000) come 6ª colonna della griglia degli elementi
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        '
        InitializeComponent()
        '
        Dim colDecimal As New ECGrid.UecTextDataGridViewCell()
        colDecimal.CommandType = Valvano.uecText.eCmdType.NoCmd
        colDecimal.TextType = Valvano.uecText.eTxtType.Numerici
        colDecimal.TextFormat = "0.000"
        colDecimal.TextAlign = HorizontalAlignment.Right
        '
        Dim objCol2 As New ECGrid.UecDataGridViewColumn()
        objCol2.Name = "colArcCond"
        objCol2.HeaderText = My.Resources.strCond
        objCol2.ReadOnly = True
        objCol2.SortMode = DataGridViewColumnSortMode.Automatic
        objCol2.Width = 50
        objCol2.CellTemplate = colDecimal

        ' The column must exist before Load runs BindSetting and, later, FamSetCol, both of which
        ' address it by the name colArcCond.
        Me.grdElementi.Columns.Insert(5, objCol2)


    End Sub

End Class
End Namespace

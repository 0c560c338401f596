Imports Valvano
Imports Valvano.Stratigrafia.CalcoliStratigrafia
Imports Valvano.Stratigrafia
Imports Valvano.ECGrid
Imports System.ComponentModel
Imports Valvano.EcBase

Namespace EcArch
''' <summary>
''' This control edits the strata of an opaque structure. The grid, the adapter list and uecLayers
''' are kept at the same index order, so row i is always layer i.
''' </summary>
Public Class clsCtlStratigrafia
    'larghezza massima dei button
    Private Const cintButtonsWidth As Integer = 100
    'dimensione minima in pixel della control necessaria a visualizzare il tableLayoutPanel figlio
    'senza autoScroll
    Private Const cintAutoScrollMinWidth As Integer = 910

#Region " Eventi Esposti "
    'evento che mi segnala che la stratigrafia e' cambiata
    'questo evento viene inviato anche se la stratigrafia cambia in seguito ad un cambiamento e poi un
    'riallineamento agli elementi confrontati
    Public Event StratigraphyChanged()

#End Region

#Region " Variabili Private di Classe "
    Private WithEvents mbsComponents As BindingSource

    ''oggetto adapter globale per la gestione della stratigrafia esternamente al controllo
    Private mobjAdapterStratigrafia As New clsStratigrafiaAdapter
    ''' <summary>
    ''' This list is the grid's data source. Row add, remove and move events on the grid drive the
    ''' matching changes in uecLayers.
    ''' </summary>
    Private WithEvents mlstStratiAdapter As EcBindingList(Of StratoAdapter)

    Private mblnInitializeForm As Boolean = True

    'flag contenente lo stato di visualizzazione dei preferiti
    Private mblnPreferiti As Boolean = False
    'stato di controllo, se readonly allora sono in sola lettura i dati
    Private mblnReadOnly As Boolean = False
    'indica se indicare il puntamento alla lista di strati durante inizializzazioni per
    'evitare eventi inutili
    Private mblnInitStrati As Boolean = False
#End Region

#Region " Validazione dell'Utente "
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        'invoco il metodo per la ricerca del materiale
        ctlArchMat.SelectMateriale(txtCodice.TextS)
    End Sub

    Private Sub Ctls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodice.KeyDown, grdStrati.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                e.SuppressKeyPress = True
                ' Enter in the code box runs the archive search. Enter in the grid moves focus to
                ' the code box instead of moving to the next row.
                If sender Is txtCodice Then
                    cmdFind_Click(Nothing, Nothing)
                ElseIf sender Is grdStrati Then
                    txtCodice.Focus()
                End If
        End Select
    End Sub
#End Region

#Region " Init Controls "

    Private Sub clsCtlStratigrafia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'flag di inizializzazione form
        mblnInitializeForm = True

        'solo se non sono in DesignMode
        If Not Me.DesignMode Then

            'ad eseguire una volta sola, parcheggio la creazione di due colonne nella griglia
            'in quanto non è possibile agire in modo opportuno in fase di progettazione

            Dim objUecCellNumGrid As UecUpDownDataGridViewCell

            'creo la nuova cella personalizzata, per i valori, spessore
            objUecCellNumGrid = New UecUpDownDataGridViewCell
            objUecCellNumGrid.Style.Format = "0.00" 'formato per colonna 'Spessore'
            objUecCellNumGrid.DecimalPlaces = 2
            objUecCellNumGrid.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            objUecCellNumGrid.Maximum = 1000
            objUecCellNumGrid.Minimum = 0.01D
            objUecCellNumGrid.TextAlignment = HorizontalAlignment.Right
            ' The mouse wheel is off so that scrolling over the grid cannot change a layer's
            ' thickness. The allowed range is 0.01 to 1000, with two decimals.
            objUecCellNumGrid.AllowMouseWheel = False

            'creazione nuova colonna per lo spessore dello strato
            colSpessore = New UecDataGridViewColumn
            colSpessore.HeaderText = My.Resources.strColSpessore
            colSpessore.ToolTipText = My.Resources.strColSpessore
            colSpessore.Name = "colSpessore"
            colSpessore.Width = 60
            colSpessore.CellTemplate = objUecCellNumGrid
            colSpessore.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Index 2 puts the thickness column after colCodice and colDescr, before colCond.
            ' BindSetting must run after this insertion.
            grdStrati.Columns.Insert(2, colSpessore)

            'creazione del template per la cella del coefficiente correttivo dell'area di scambio
            Dim objUecText As New UecTextDataGridViewCell
            objUecText.CommandType = uecText.eCmdType.SQL
            objUecText.TextType = uecText.eTxtType.Numeric
            objUecText.TextFormat = "0.00"
            objUecText.TextAlign = HorizontalAlignment.Right
            ' The correction coefficient is limited to 0 to 9 and shown with two decimals.
            objUecText.MaxValue = 9F
            objUecText.MinValue = 0
            colCoeffCorrCond.CellTemplate = objUecText

            'eseguo il disegno della stratigrafia
            uecPreview.Clear()
            ' The preview starts with one layer filling the whole MaxSpessoreTotale, so it always
            ' shows a single full-width material.
            uecPreview.AddLayer(modPatternLayers.Pattern("M4"), uecPreview.MaxSpessoreTotale)

            'eseguo il binding delle impostazioni
            BindSetting()

            'eseguo il binding delle tipologie
            ctlArchMat.BindTipologie()
        End If

        colCoeffCorrCond.HeaderText = "c" & vbCrLf & "[-]"

        grdStrati.AutoGenerateColumns = False
        ' Columns are not generated from the list. Only the designer columns plus colSpessore,
        ' bound by BindSetting, are shown.
        grdStrati.DataSource = mlstStratiAdapter

        'imposto il tooltip dell'icona per le pillole
        ToolTipPills.SetToolTip(picPill06MaterialeArcUS, _
                My.Resources.strVideoPillsDescPrefix & ": " & GetVideoPillolaEC700Desc(5))
        ' The Tag must stay equal to the index passed to GetVideoPillolaEC700Desc, because
        ' picPills_Click plays the pill named by the Tag.
        picPill06MaterialeArcUS.Tag = 5

        'flag di inizializzazione form
        mblnInitializeForm = False
    End Sub

    Private Sub picPills_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
picPill06MaterialeArcUS.Click
        'visualizzo la pillola
        ShowVideopillola(CInt(CType(sender, PictureBox).Tag))
    End Sub

    Private Sub ctlArchMat_SelectChanged(sender As Object, e As EventArgs) Handles ctlArchMat.SelectChanged
        Dim objMatSelected As MaterialeStrato

        objMatSelected = ctlArchMat.MaterialeSelected
        'solo se un oggetto e' correttamente selezionato disegnamo lo strato nell'anteprima
        If Not objMatSelected Is Nothing Then
            'visualizziamo il preview
            uecPreview.Clear()
            uecPreview.AddLayer(modPatternLayers.Pattern(objMatSelected.CodDisegno), _
                                        uecPreview.MaxSpessoreTotale)
        End If
    End Sub

    Private Sub ctlArchMat_InsertNew(sender As Object, e As EventArgs) Handles ctlArchMat.InsertNew
        'chiamare la funzione Aggiungi prima in coda 
        AddQueueRow()
        'Non occorre fare null'altro visto che ogni strato che viene inserito,
        'aggiunge e/o cancella il proprio layer diverso 
    End Sub

#End Region

#Region " Gestione Griglia "

    Private Sub grdStrati_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdStrati.CellValueChanged
        'controllo il raw e la colonna siano validi
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then

            'solo se ho cambiato il valore di una colonna dello spessore
            If grdStrati.Columns(e.ColumnIndex).Name = "colSpessore" Then
                'aggiorno il layer dello strato, corrispondente all'indice di colonna
                uecLayers.UpdateLayer(e.RowIndex, CSng(grdStrati.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
                'aggiorno la griglia dello spessore
                If Not mblnInitStrati Then aggiornaSpessore_numStrato()
            End If
        End If
    End Sub

    Private Sub grdStrati_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles grdStrati.CurrentCellDirtyStateChanged
        If grdStrati.IsCurrentCellDirty AndAlso _
           grdStrati.Columns(grdStrati.CurrentCell.ColumnIndex).Name = "colSpessore" Then
            ' The thickness edit is committed as soon as the cell is dirty. CellValueChanged then
            ' fires on every up/down step, not only when the cell is left, so the drawing and
            ' total follow each change.
            grdStrati.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub grdStrati_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdStrati.CellFormatting
        If e.ColumnIndex > -1 AndAlso _
           e.RowIndex > -1 Then
            Dim strColumnName As String
            strColumnName = grdStrati.Columns(e.ColumnIndex).Name

            Select Case strColumnName
                Case "colCond", "colR", "colMV", "colCT", "colRV", _
                     "colCondCorr", "colRCorr"
                    'valori non validi in formato double a -1 vengono segnalati
                    'con il trattino
                    If checkDouble(e.Value) = -1 Then e.Value = "-"

            End Select
        End If
    End Sub

    Private Sub grdStrati_CellPainting(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles _
    grdStrati.CellPainting
        Dim strColumnName As String
        Dim dbrStrato As StratoAdapter
        Dim blnStratoPannello As Boolean
        Dim rowCurr As DataGridViewRow

        If e.ColumnIndex > -1 AndAlso _
           e.RowIndex > -1 Then
            strColumnName = grdStrati.Columns(e.ColumnIndex).Name
            If strColumnName = "colSpessore" Then

                'determinare se questa riga e' un pannello, andra' quindi disabilitata
                blnStratoPannello = False
                rowCurr = grdStrati.Rows(e.RowIndex)
                If TypeOf rowCurr.DataBoundItem Is StratoAdapter Then
                    dbrStrato = CType(rowCurr.DataBoundItem, StratoAdapter)
                    'se lo strato e' un pannello, il materiale e' il pannello, per cui
                    blnStratoPannello = (dbrStrato.Strato.Materiale.Spessore > 0)
                End If

                'impostiamo il colore e l'abilitazione della cella come per er700cv4
                With grdStrati.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    .ReadOnly = blnStratoPannello
                    ' Nothing restores the default back colour when the row is not a panel. This
                    ' runs on every paint, so the state follows rows after moves.
                    .Style.BackColor = IIf(blnStratoPannello, Color.LemonChiffon, Nothing)
                End With

            End If
        End If
    End Sub

    Private Sub grdStrati_ExternalDragDrop(sender As Object, e As UecDataGridViewExternalDropEventArgs) Handles grdStrati.ExternalDragDrop
        If e.DropObject Is Nothing Then Exit Sub

        ' A drop past the last row appends. A drop on a row selects that row (full-row selection),
        ' so InsertRow puts the strata above it. The dropped object itself is never read; the
        ' material comes from ctlArchMat.MaterialeSelected.
        If e.NewIndex >= grdStrati.RowCount Then
            'l'indice e' maggiore delle righe della griglia, il dragdrop e' in coda
            AddQueueRow()
        Else
            'il dragdrop e' fatto in mezzo alla griglia ad uno strato esistente
            'eseguiamo quindi un inserimento, inserendo nella direzione della cella che rimarra' selezionata.
            grdStrati.CurrentCell = grdStrati.Rows(e.NewIndex).Cells("colSpessore")
            InsertRow()
        End If
    End Sub

    Private Sub grdStrati_RowMoved(ByVal sender As System.Object, _
    ByVal e As Valvano.ECGrid.UecDataGridViewRowMovedEventArgs) _
    Handles grdStrati.RowMoved
        muoviStrato(e.OldIndex, e.NewIndex)
        grdStrati.CurrentCell = grdStrati.Rows(e.NewIndex).Cells("colSpessore")
        ' muoviStrato has already moved both the list item and the layer. Cancelling the grid's
        ' own move keeps the row from being moved a second time.
        e.Cancel = True
    End Sub

    Private Sub grdStrati_RowsRemoved(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) _
    Handles grdStrati.RowsRemoved
        'condizione per verificare che sia già avvenuta la rimozione
        'della riga dal datasource
        If grdStrati.RowCount = uecLayers.LayerCount - 1 Then
            ' The layer is removed only when the grid already holds one row fewer than the
            ' drawing, i.e. after the item has left the data source. Removing it on any other
            ' RowsRemoved call would take the grid and uecLayers out of step.
            uecLayers.RemoveLayer(e.RowIndex)
            If Not mblnInitStrati Then aggiornaSpessore_numStrato()
        End If
    End Sub

    Private Sub grdStrati_RowsAdded(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) _
    Handles grdStrati.RowsAdded
        Dim dbrStrato As StratoAdapter

        'condizione per verificare che sia già avvenuta l'aggiunta
        'della riga alla dataSource
        If e.RowIndex < mlstStratiAdapter.Count Then
            'visualizzazione del disegno del materiale 
            dbrStrato = mlstStratiAdapter(e.RowIndex)
            uecLayers.InsertLayer(e.RowIndex, modPatternLayers.Pattern(dbrStrato.Strato.Materiale.CodDisegno), dbrStrato.Spessore)
            If Not mblnInitStrati Then aggiornaSpessore_numStrato()
            dbrStrato = Nothing
        End If
    End Sub

    Private Sub grdStrati_MouseDown(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdStrati.MouseDown
        Dim intRiga As Integer
        'controllo di aver cliccato con i tasto destro
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' The menu opens only when the control is editable and exactly one row is selected.
            ' Move up and move down are disabled on the first and last row.
            If Not [ReadOnly] AndAlso grdStrati.SelectedRows.Count = 1 Then

                'recupero la riga selezionata
                intRiga = grdStrati.SelectedRows(0).Index

                'verifico l'esistenza di uno strato su cui possa avere senso lo spostamento
                mnuMoveUp.Enabled = intRiga > 0
                mnuMoveDown.Enabled = intRiga < grdStrati.RowCount - 1

                'visualizzo il popup del menu
                mnuPop.Show(CType(sender, Control), e.Location)
            End If
        End If
    End Sub

    Private Sub grdStrati_RowEnter(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles grdStrati.RowEnter
        'Seleziono il layer corrispondente nella stratigrafia
        If e.RowIndex < uecLayers.LayerCount Then
            uecLayers.SelectedLayer = e.RowIndex
        End If
    End Sub

    Private Sub grdStrati_CellDoubleClick(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles grdStrati.CellDoubleClick
        'se clicco sulla colonna del codice
        If e.RowIndex >= 0 AndAlso _
           e.ColumnIndex = colCodice.Index Then
            txtCodice.TextS = grdStrati.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If
    End Sub
#End Region

#Region " Menu ContextMenu "

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuAdd.Click
        AddQueueRow()
    End Sub

    Private Sub mnuInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuInsert.Click
        InsertRow()
    End Sub

    Private Sub mnuSubst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuSubst.Click
        SubstituteRow()
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuRemove.Click
        DeleteRow()
    End Sub

    Private Sub mnuMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuMoveDown.Click
        MoveRowDown()
    End Sub

    Private Sub mnuMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles mnuMoveUp.Click
        MoveRowUp()
    End Sub
#End Region

#Region " Button Strategy "

    Private Sub btnCoda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoda.Click
        AddQueueRow()
    End Sub

    Private Sub btnInserisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInserisci.Click
        InsertRow()
    End Sub

    Private Sub btnSostituisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSostituisci.Click
        SubstituteRow()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        DeleteRow()
    End Sub

    Private Sub btnSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSu.Click
        MoveRowUp()
    End Sub

    Private Sub btnGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        MoveRowDown()
    End Sub

#End Region

#Region " Handles List Strati "

    Private Sub mlstStrati_BeforeDelete(ByVal Item As StratoAdapter, ByVal e As CancelEventArgs) Handles mlstStratiAdapter.BeforeDelete
        If Not mblnInitStrati AndAlso _
           MessageBox.Show(My.Resources.strMsgBoxRemoveStrato, _
           My.Resources.strCtrlText, _
           MessageBoxButtons.YesNo, _
           MessageBoxIcon.Question) = DialogResult.No Then
            ' Every removal made by the user asks for confirmation. Removals made while Strati is
            ' being assigned never do.
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " Metodi Pubblici "

    Public Sub BindSetting()
        ctlArchMat.BindSetting()

        'eseguo il binding del colcodice
        grdStrati.AutoGenerateColumns = False
        grdStrati.Columns("colCodice").DataPropertyName = "bdMatCod"
        grdStrati.Columns("colDescr").DataPropertyName = "bdMatDescr"
        ' colSpessore is created in Load, and only outside design mode. Before that,
        ' Columns("colSpessore") finds no column and setting DataPropertyName fails.
        grdStrati.Columns("colSpessore").DataPropertyName = "Spessore"
        grdStrati.Columns("colCond").DataPropertyName = "bdMatCond"
        grdStrati.Columns("colR").DataPropertyName = "bdMatR"
        grdStrati.Columns("colCoeffCorrCond").DataPropertyName = "bdCoeffCorrCond"
        grdStrati.Columns("colCondCorr").DataPropertyName = "bdMatCondCorr"
        grdStrati.Columns("colRCorr").DataPropertyName = "bdMatRCorr"
        grdStrati.Columns("colMV").DataPropertyName = "bdMatMassaVol"
        grdStrati.Columns("colCT").DataPropertyName = "bdCapTerm"
        grdStrati.Columns("colRV").DataPropertyName = "bdMatPerm50"     'rv
    End Sub

    'effettua la conversione della tipologia selezionata nell'enum delle famiglie
    Public Function Tab2Fam() As CalcoliStratigrafia.eMatFamiglie
        Return ctlArchMat.Tab2Fam
    End Function

    'effettua la conversione da un valore enum dell'elenco delle famiglie ad un indice di tabella
    Public Function Fam2Tab(ByVal vintFam As CalcoliStratigrafia.eMatFamiglie) As Integer
        Return ctlArchMat.Fam2Tab(vintFam)
    End Function

    'imposta le colonne della griglia degli elementi in base alla famiglia
    'selezionata
    Public Sub FamSetCol()
        ctlArchMat.FamSetCol()
    End Sub

    'esegue il binding della lista delle tipologie, in base alla TipoTab e aggiorna
    'la lista delle famiglie
    Public Sub BindTipologie()
        ctlArchMat.BindTipologie()
    End Sub

    'esegue il binding della lista degli elementi, in base alla TipoTab 
    Public Sub BindElementi(ByVal vintRowTipo As Integer)
        ctlArchMat.BindElementi(vintRowTipo)
    End Sub

    'elimina la riga corrente
    'funzione del 1/1/2009
    'v_10 4/9/2009 ECWIN700-24 adeguamento con ECWIN4
    Public Function DeleteRow() As Boolean
        Dim intRiga As Integer

        If grdStrati.SelectedRows.Count = 1 Then
            'leggo la riga selezionata
            intRiga = grdStrati.SelectedRows(0).Index
            'rimuovo la riga
            If intRiga < mlstStratiAdapter.Count Then
                mlstStratiAdapter.RemoveAt(intRiga)
            End If
            ' True is returned whenever exactly one row was selected, even if no row is removed in
            ' the end.
            DeleteRow = True
        Else
            'nessun strato selezionato
            MessageBox.Show(My.Resources.strMsgBoxNoStrato, _
                My.Resources.strCtrlText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DeleteRow = False
        End If
    End Function

    'muove lo strato corrente verso l'alto
    Public Function MoveRowUp() As Boolean
        Dim intRiga As Integer = -1
        Dim blnAns As Boolean = False

        If grdStrati.SelectedRows.Count = 1 Then
            'leggo la riga selezionata
            intRiga = grdStrati.SelectedRows(0).Index
            ' The first row cannot move up; False is returned without a message. The message
            ' appears only when there is not exactly one selected row.
            If intRiga >= 1 Then
                'sposto
                muoviStrato(intRiga, intRiga - 1)
                blnAns = True
            Else
                blnAns = False
            End If
        Else
            blnAns = False
            'nessun strato selezionato
            MessageBox.Show(My.Resources.strMsgBoxNoMoveStrato, _
                My.Resources.strCtrlText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return blnAns
    End Function

    'muove lo strato corrente verso il basso
    Public Function MoveRowDown() As Boolean
        Dim intRiga As Integer = -1
        Dim blnAns As Boolean = False

        If grdStrati.SelectedRows.Count = 1 Then
            'leggo la riga selezionata
            intRiga = grdStrati.SelectedRows(0).Index
            ' The last row cannot move down. Example: with 4 rows, row 3 gives 4 < 4, which is
            ' false.
            If intRiga + 1 < grdStrati.Rows.Count Then
                'sposto
                muoviStrato(intRiga, intRiga + 1)
                blnAns = True
            Else
                blnAns = False
            End If
        Else
            blnAns = False
            'nessun strato selezionato
            MessageBox.Show(My.Resources.strMsgBoxNoMoveStrato, _
                My.Resources.strCtrlText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return blnAns
    End Function

    Public Sub InsertRow()
        Dim dbrStrato As StratoAdapter()
        Dim objMat As MaterialeStrato
        Dim intRiga As Integer
        Dim j As Integer
        Dim blnInsert As Boolean = False

        'restituire il focus al controllo
        Me.Focus()
        ' Focus is returned to the grid so that the edit begun on the new thickness cell takes
        ' keyboard input directly.
        grdStrati.Focus()

        objMat = ctlArchMat.MaterialeSelected
        If Not objMat Is Nothing Then
            If grdStrati.SelectedRows.Count = 1 Then
                'leggo la riga selezionata
                intRiga = grdStrati.SelectedRows(0).Index
                If intRiga > -1 Then
                    'creo lo strato in base al materiale selezionato
                    dbrStrato = getStrato(objMat, 1)

                    For j = 0 To dbrStrato.GetUpperBound(0)
                        If Not dbrStrato(j) Is Nothing Then
                            ' Inserting at the selected index pushes the selected row down, so new
                            ' strata go above it in their array order.
                            mlstStratiAdapter.Insert(intRiga, dbrStrato(j))

                            intRiga = intRiga + 1
                            blnInsert = True
                        End If
                    Next

                    If blnInsert Then
                        If Not mblnInitStrati Then aggiornaSpessore_numStrato()
                        'seleziono lo spessore dell'ultimo elemento caricato
                        If grdStrati.Rows.Count > 0 Then
                            ' intRiga has moved one past the last inserted stratum. Example:
                            ' selected row 2 and a panel giving two strata; they land at 2 and 3,
                            ' intRiga ends at 4, and row 3 is selected.
                            grdStrati.CurrentCell = grdStrati.Rows(intRiga - 1).Cells("colSpessore")
                            grdStrati.BeginEdit(True)
                        End If
                        ' The material is tracked only when at least one stratum was actually
                        ' inserted.
                        ctlArchMat.TrackMateriale(objMat)
                    End If
                End If
            End If
        End If
        If Not blnInsert Then grdStrati.Refresh()
    End Sub

    Public Sub AddQueueRow()
        Dim dbrStrato As StratoAdapter()
        Dim objMat As MaterialeStrato
        Dim j As Integer
        Dim blnInsert As Boolean = False

        'restituire il focus al controllo
        Me.Focus()
        grdStrati.Focus()

        objMat = ctlArchMat.MaterialeSelected
        If Not objMat Is Nothing Then
            'creo lo strato in base al materiale selezionato
            dbrStrato = getStrato(objMat, 1)

            For j = 0 To dbrStrato.GetUpperBound(0)
                If Not dbrStrato(j) Is Nothing Then
                    mlstStratiAdapter.Add(dbrStrato(j))
                    blnInsert = True
                End If
            Next

            If blnInsert Then
                If Not mblnInitStrati Then aggiornaSpessore_numStrato()
                'seleziono lo spessore dell'ultimo elemento caricato
                If grdStrati.Rows.Count > 0 Then
                    ' Appended strata are always at the end, so the last row is the last one
                    ' added.
                    grdStrati.CurrentCell = grdStrati.Rows(grdStrati.Rows.Count - 1).Cells("colSpessore")
                    grdStrati.BeginEdit(True)
                    ctlArchMat.TrackMateriale(objMat)
                End If
            End If
        End If
        If Not blnInsert Then grdStrati.Refresh()
    End Sub

    Public Sub SubstituteRow()
        Dim dbrStrato As StratoAdapter()
        Dim objMat As MaterialeStrato
        Dim intRiga As Integer
        Dim j As Integer
        Dim sngSpessore As Single
        Dim blnMatInserito As Boolean
        Dim blnInsert As Boolean = False

        'restituire il focus al controllo
        Me.Focus()
        grdStrati.Focus()

        objMat = ctlArchMat.MaterialeSelected
        If Not objMat Is Nothing Then
            If grdStrati.SelectedRows.Count = 1 Then
                'leggo la riga selezionata
                intRiga = grdStrati.SelectedRows(0).Index
                If intRiga > -1 Then
                    If MessageBox.Show(My.Resources.strMsgBoxSubstituteStrato, _
                       My.Resources.strCtrlText, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The old row's thickness becomes the default for the new material. It is
                        ' used only when the new stratum has no positive thickness of its own.
                        sngSpessore = mlstStratiAdapter(intRiga).Spessore
                        'creo lo strato in base al materiale selezionato
                        dbrStrato = getStrato(objMat, sngSpessore)
                        blnMatInserito = False
                        For j = 0 To dbrStrato.GetUpperBound(0)
                            If Not dbrStrato(j) Is Nothing Then

                                If Not blnMatInserito Then
                                    blnMatInserito = True
                                    ' The layer is replaced directly because replacing a list item
                                    ' adds no grid row, so grdStrati_RowsAdded would not draw it.
                                    ' The first non-empty stratum replaces the selected row; any
                                    ' further ones are inserted below it.
                                    uecLayers.ReplaceLayer(intRiga, modPatternLayers.Pattern(objMat.CodDisegno), dbrStrato(j).Spessore)
                                    mlstStratiAdapter(intRiga) = dbrStrato(j)
                                Else
                                    ' intRiga has already been advanced, so extra strata from a
                                    ' panel go below the replaced row, not above it.
                                    mlstStratiAdapter.Insert(intRiga, dbrStrato(j))
                                End If

                                intRiga = intRiga + 1
                                blnInsert = True
                            End If
                        Next

                        If blnInsert Then
                            If Not mblnInitStrati Then aggiornaSpessore_numStrato()
                            'seleziono lo spessore dell'ultimo elemento caricato
                            If grdStrati.Rows.Count > 0 Then
                                grdStrati.CurrentCell = grdStrati.Rows(intRiga - 1).Cells("colSpessore")
                                grdStrati.BeginEdit(True)
                                ctlArchMat.TrackMateriale(objMat)
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If Not blnInsert Then grdStrati.Refresh()
    End Sub

    'v1.1 (ECVS-6) 12/02/2010
    'rimpiazzata gestione dello strato con oggetto StratoAdapter
    'v_10 4/9/2009 ECWIN700-24 adeguamento con ECWIN4
    Private Function getStrato(ByVal vobjMat As MaterialeStrato, ByVal vsngSpDefault As Single) As StratoAdapter()
        ' Callers must skip Nothing entries. A rejected material, or a panel that cannot be built,
        ' leaves the array with no usable stratum.
        Dim arrStrati(0) As StratoAdapter

        If Not vobjMat Is Nothing Then

            Select Case vobjMat.Famiglia
                Case eMatFamiglie.Pannelli
                    arrStrati = modStratigrafia.insertPannello(vobjMat, -1, HeatFlow, TipoStruttura, mobjAdapterStratigrafia)
                    If Not arrStrati(0) Is Nothing Then
                        'avverto l'utente della lunghezza della bugna
                        If arrStrati(0).Strato.Materiale.HBugna > 0 Then MessageBox.Show( _
                            ECStringFormat(My.Resources.strStratiWarning02, _
                                            arrStrati(0).Strato.Materiale.HBugna), _
                            My.Resources.strCtrlText, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
                        'per ogni strato valuto se il loro spessore è nullo o negativo
                        'in tal caso assegno il valore dello spessore minimo dell'elemento
                        'con ECWIN4 viene fatto anche ECVS-54
                        If Not arrStrati(1) Is Nothing Then
                            ' A panel's second stratum with zero or negative thickness gets the
                            ' caller's default, e.g. 1 from InsertRow or AddQueueRow, or the
                            ' replaced row's thickness from SubstituteRow.
                            If arrStrati(1).Spessore <= 0 Then arrStrati(1).Spessore = vsngSpDefault

                            'v1.8 (ECPLUS-60)
                            'verifico che lo strato sia ammissibile
                            'verifico lo strato 2 che e' quello inserito
                            'se non e' ammissibile elimino entrambi
                            If Not ctlArchMater.CheckStrato(arrStrati(1).Strato.Materiale) Then
                                ' Only element 1 is checked, because it is the stratum being
                                ' inserted. If it is rejected, both elements are dropped and
                                ' callers insert nothing.
                                arrStrati(0) = Nothing
                                arrStrati(1) = Nothing
                            End If
                        End If
                    Else
                        ' An empty first element means the panel could not be built, so the second
                        ' is cleared too and a stop message is shown.
                        arrStrati(1) = Nothing
                        MessageBox.Show(ECStringFormat(My.Resources.strStratiWarning03), _
                                        My.Resources.strCtrlText, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Stop)
                    End If

                Case Else
                    'creo un nuovo strato vuoto con i dati dell'elemento
                    Dim objNewMaterialeStrato As MaterialeStrato = CType(CType(vobjMat, ElementoGenerico).Clone(), MaterialeStrato)
                    Dim objNewStrato As StratoAdapter = creaStrato(objNewMaterialeStrato, vsngSpDefault)
                    ' A material refused by ctlArchMater.CheckStrato leaves element 0 as Nothing,
                    ' so no row is added.
                    If ctlArchMater.CheckStrato(objNewStrato.Strato.Materiale) Then
                        arrStrati(0) = objNewStrato
                    End If
            End Select
        End If
        getStrato = arrStrati
    End Function

    'v_10 4/9/2009 ECWIN700-24 adeguamento con ECWIN4
    'muove lo strato nella griglia e nel disegno
    Private Function muoviStrato(ByVal vintSourceIndex As Integer, ByVal vintDestIndex As Integer) As Boolean
        Dim blnAns As Boolean = False

        'eseguo lo spostamento negli oggetti stratigrafici
        mlstStratiAdapter.MoveAt(vintSourceIndex, vintDestIndex)
        ' Selecting the moved row keeps the selection on the same stratum, so repeated moves carry
        ' on from its new index.
        grdStrati.Item(0, vintDestIndex).Selected = True

        'eseguo lo spostamento nel disegno
        uecLayers.MoveLayer(vintSourceIndex, vintDestIndex)

        'se non sono in aggiornamento aggiorno lo spessore
        If Not mblnInitStrati Then aggiornaSpessore_numStrato()

        'genero l'evento di cambiamento di stratigrafia
        RaiseEvent StratigraphyChanged()

        Return blnAns
    End Function

    'crea l'oggetto Strato sulla base delle informazioni del materiale
    Private Function creaStrato(ByVal vobjMaterialeStrato As MaterialeStrato, ByVal vsngSpessore As Single) As StratoAdapter
        'creo l'oggetto
        Dim objStrato As New Strato(vobjMaterialeStrato)

        'assegno lo spessore solo se non c'è già un'informazione
        If objStrato.Spessore <= 0 Then objStrato.Spessore = vsngSpessore

        'ritorno il valore
        Return New StratoAdapter(objStrato, mobjAdapterStratigrafia)
    End Function

    'aggiorna la stratigrafia del controllo numerico e lo spessore
    Private Sub aggiornaSpessore_numStrato()
        ' The total comes from the adapter, not from summing grid rows.
        txtSpessore.TextD = mobjAdapterStratigrafia.SpessoreStruttura
        RaiseEvent StratigraphyChanged()
    End Sub

    'ridisegna i layers della stratigrafia
    Private Sub drawLayers()
        Dim i As Integer
        Dim sngSpessore As Single = 0

        uecLayers.Clear()
        If mlstStratiAdapter.Count > 0 Then
            'aggiungo un layer per ogni strato della stratigrafia
            For i = 0 To mlstStratiAdapter.Count - 1
                uecLayers.AddLayer( _
                    modPatternLayers.Pattern(mlstStratiAdapter(i).Strato.Materiale.CodDisegno), _
                    mlstStratiAdapter(i).Spessore)
                ' The total is the plain sum of layer thicknesses. Example: 10 and 20 give 30.00
                ' in txtSpessore.
                sngSpessore = sngSpessore + mlstStratiAdapter(i).Spessore
            Next
        End If
        txtSpessore.TextD = sngSpessore
        'non permettere selezione
        grdStrati.ClearSelection()

    End Sub

#End Region

#Region " Proprietà Pubbliche "
    'lista degli strati della stratigrafia
    <Browsable(False), _
    Category("EcDati"), _
    DefaultValue(CInt(Nothing)), _
    Description("lista degli strati della stratigrafia")> _
    Public Property Strati() As EcBindingList(Of Strato)
        Get
            Strati = mobjAdapterStratigrafia.Stratigrafia
        End Get
        Set(ByVal space As EcBindingList(Of Strato))
            'flag di inizializzazione testuale
            mblnInitStrati = True
            'preparo ora i layers
            uecLayers.Clear()
            'passo la nuova stratigrafia al parametro RawStratigrafia, che si occupera' di 
            'istanziare gli adapter
            mobjAdapterStratigrafia.BuildStratigrafia(space, HeatFlow, TipoStruttura)
            'stratigrafia
            txtSpessore.TextD = mobjAdapterStratigrafia.SpessoreStruttura
            ' While mblnInitStrati is True, the row handlers skip aggiornaSpessore_numStrato and
            ' mlstStrati_BeforeDelete asks nothing. Rebuilding therefore raises no
            ' StratigraphyChanged per row and no confirmation; the total is written once above.
            mblnInitStrati = False
        End Set
    End Property

    'indica il tipo di flusso di calore
    <Browsable(False), _
    Category("EcDati"), _
    DefaultValue(CInt(Nothing)), _
    Description("Indica il tipo di flusso di calore, utilizzato per il calcolo conduttività intercapedine non ventilata")> _
    Public Property HeatFlow() As eHeatFlow
        Get
            HeatFlow = mobjAdapterStratigrafia.HeatFlow
        End Get
        Set(ByVal space As eHeatFlow)
            ' HeatFlow and TipoStruttura are passed to BuildStratigrafia and insertPannello, so
            ' set them before assigning Strati or adding panels.
            mobjAdapterStratigrafia.HeatFlow = space
        End Set
    End Property

    'indica il tipo di struttura opaca
    <Browsable(False), _
    Category("EcDati"), _
    DefaultValue(CInt(Nothing)), _
    Description("Indica il tipo di struttura opaca (muro, pavimento, soffitto)")> _
    Public Property TipoStruttura() As eTipoElem
        Get
            TipoStruttura = mobjAdapterStratigrafia.TipoElem
        End Get
        Set(ByVal space As eTipoElem)
            mobjAdapterStratigrafia.TipoElem = space
        End Set
    End Property

    'gestione dell'attivazione del tab preferiti in ctlArchMat
    <Browsable(True), _
     Category("EcDati"), _
     DefaultValue(False), _
     Description("Indica se visualizzare i preferiti")> _
     Public Property Preferiti() As Boolean
        Get
            Preferiti = mblnPreferiti
        End Get
        Set(ByVal Value As Boolean)
            'setta il valore interno
            mblnPreferiti = Value
            'passo ad impostare sul controllo gerarchicamente dipendente
            'push verso il basso
            ctlArchMat.Preferiti = Value
        End Set
    End Property

    'indica se il controllo e' in sola lettura
    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(False), _
    Description("Indica se abilitare la modifica della stratigrafia")> _
    Public Property [ReadOnly]() As Boolean
        Get
            [ReadOnly] = mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            'scrive il valore interno
            mblnReadOnly = Value
            'imposta la proprieta' di ReadOnly al controllo
            'del controllo sulla colonna codice non puo' essere direttamente toccata
            'occorre impostare gruppo codice del controllo dello strato
            grdStrati.ReadOnly = mblnReadOnly
            fraCodice.Enabled = Not mblnReadOnly
            uecPreview.Enabled = Not mblnReadOnly
            grdStrati.AllowReorder = Not mblnReadOnly

            ' In read-only mode the material archive panel is collapsed, so no material can be
            ' picked.
            spcMain.Panel2Collapsed = mblnReadOnly

        End Set
    End Property


    'modalita di disegno dell'elenco
    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(ctlEcLayers.eLayersDrawMode.SxDx), _
    Description("Indica come disegnare la stratigrafia. Da sinistra verso destra, " & _
                "dall'alto verso il basso, anteprima")> _
    Public Property DrawMode() As ctlEcLayers.eLayersDrawMode
        Get
            DrawMode = uecLayers.DrawMode
        End Get
        Set(ByVal Value As ctlEcLayers.eLayersDrawMode)
            'imposto al controllo di stratigrafia e al width dell'etichetta
            uecLayers.DrawMode = Value
            Select Case Value
                Case ctlEcLayers.eLayersDrawMode.AltoBasso
                    lblElenco.Text = My.Resources.strStratiAltoBasso
                Case ctlEcLayers.eLayersDrawMode.Anteprima
                    lblElenco.Text = My.Resources.strStratiAnteprima
                Case ctlEcLayers.eLayersDrawMode.SxDx
                    lblElenco.Text = My.Resources.strStratiSinistraDestra
            End Select
        End Set
    End Property

    'indica se visualizzare i pulsanti
    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(False), _
    Description("Indica se visualizzare la barra dei pulsanti")> _
    Public Property ShowButtons() As Boolean
        Get
            'leggo il suo valore dalla tabella dei pulsanti
            ShowButtons = tableButtons.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' Column 0 of tableMain is 100 wide when buttons are shown and 0 when hidden. The
            ' getter reports tableButtons.Enabled, not the width.
            tableMain.ColumnStyles(0).Width = CType(IIf(Value, cintButtonsWidth, 0.0F), Single)
            tableButtons.Enabled = Value
        End Set
    End Property

    'indica se visualizzare gli indici
    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(False), _
    Description("Ottiene o imposta la visualizzazione degli indici dei layer")> _
    Public Property ShowIndices() As Boolean
        Get
            ShowIndices = uecLayers.ShowIndices
        End Get
        Set(ByVal value As Boolean)
            uecLayers.ShowIndices = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides MyBase.Enabled only when accessed through clsCtlStratigrafia. Setting Enabled
    ''' through a Control reference does not reach uecLayers or uecPreview.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            uecLayers.Enabled = value
            uecPreview.Enabled = value
        End Set
    End Property

    'visualizzazione dei controlli per il coefficiente correttivo
    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(False), _
    Description("Mostra/nasconde i coefficienti correttivi della conduttività dei materiali (UNI 10456)")> _
    Public Property ShowCoeffCorrCond() As Boolean
        Get
            ShowCoeffCorrCond = colCoeffCorrCond.Visible
        End Get
        Set(ByVal bytValue As Boolean)

            colCoeffCorrCond.Visible = bytValue
            colCondCorr.Visible = bytValue
            ' colR is shown only when the correction columns are hidden and Acustica is off.
            ' Setting Acustica afterwards overrides colR again, so set Acustica first and
            ' ShowCoeffCorrCond second.
            colR.Visible = Not bytValue AndAlso Not Acustica
            colRCorr.Visible = bytValue

        End Set
    End Property

    <Browsable(True), _
    Category("EcDati"), _
    DefaultValue(False), _
    Description("Se True, il controllo è usato per il programma dell'acustica, e quindi " + _
                "nasconde alcune colonne delle griglie, che non servono per l'acustica")> _
    Public Property Acustica() As Boolean
        Get
            ' No field backs this property. Its state is read from the visibility of colCond.
            Return Not colCond.Visible
        End Get
        Set(ByVal value As Boolean)
            colCond.Visible = Not value
            colR.Visible = Not value
            colMV.Visible = Not value
            colCT.Visible = Not value
            colRV.Visible = Not value
            ctlArchMat.Acustica = value

            'se è attivata l'acustica non si possono vedere gli elementi opachi,
            'quindi non è possibile visualizzare le pillole EC700
            picPill06MaterialeArcUS.Visible = ShowVideopillole And Not value
        End Set
    End Property
#End Region

#Region " Costruttore "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'visualizzazione di default pillole
        picPill06MaterialeArcUS.Visible = ShowVideopillole And Not Acustica

        ' This is the same list the grid binds to in Load. Removals from it reach
        ' mlstStrati_BeforeDelete through WithEvents.
        mlstStratiAdapter = mobjAdapterStratigrafia.StratigrafiaAdapter

        'Non visualizzazione pulsanti inserimento strato
        tableMain.ColumnStyles(0).Width = 0
        ' Buttons start hidden and disabled, matching the default False of ShowButtons.
        tableButtons.Enabled = False

        'disegno le stratigrafie
        uecLayers.Clear()
        uecPreview.Clear()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region
End Class
End Namespace

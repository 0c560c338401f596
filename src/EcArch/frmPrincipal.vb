' Windows Forms MDI child that shows one archive as two linked grids: groups in dgvGruppi and the
' elements of the selected group in dgvElementi. The handlers reach the active archive object
' through mclsViewModel.TabArchIndex into modArchivi.TabArchivi. They ask its group or element
' table, through infoTabella, for the grid column of a numbered field. Selecting a group makes the
' view model reload the element grid, and the table then reapplies element column visibility. Cell
' edits are converted with CVarType and pushed to the table with ViewUpdate, and, per archive
' kind, they trigger recalculation of derived columns or re-evaluate which cells are enabled.
' Command clicks go to ViewExecuteCommand or open context menus whose Tag remembers the clicked
' cell for the later menu-item click, and user row deletion is always cancelled in the grid and
' passed to the view model for US archives only.
Imports System.ComponentModel
Imports System.Reflection
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports Valvano.Stratigrafia

Namespace EcArch
''' <summary>
''' Owns the two grids and the two context menus; it keeps no archive data of its own and reads the
''' active archive through the view model on each event.
''' </summary>
<Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
Friend Class frmPrincipal

    Inherits ECTemplate.ECMDIChild

    'Variabile istanziata con il ViewModel passato nel costruttore
    Private mclsViewModel As clsViewModel
    ''' <summary>
    ''' Re-entry guard for dgvElementi_CellValueChanged: that handler writes to cells of the same
    ''' grid (derived columns, the converted value), and each such write raises CellValueChanged
    ''' again; while True those nested calls do nothing, so derived values are computed once per
    ''' user edit.
    ''' </summary>
    Private cellValueChanging As Boolean = False

    ''' <summary>
    ''' Takes the view model ByRef but only stores the reference; InitializeComponent must run first
    ''' because the grids it creates are configured right after it.
    ''' </summary>
    Public Sub New(ByRef rclsViewModel As clsViewModel)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.dgvGruppi.IniName = "IxveRex.ini"
        ' Both grids save their column widths and point to the same ini file name, so the two
        ' layouts end up in one file.
        Me.dgvGruppi.SaveColumnsWidth = True
        Me.dgvElementi.IniName = "IxveRex.ini"
        Me.dgvElementi.SaveColumnsWidth = True

        ' From here on the view model is the only source of the current archive, its type and the
        ' TabArchIndex used by the handlers below.
        Me.mclsViewModel = rclsViewModel

    End Sub

#Region "Gestione tabelle"

    ''' <summary>
    ''' Painting is delegated to the element table of the active archive; TabArchivi(TabArchIndex)
    ''' must be a clsGenericArchive or the cast throws on every repaint.
    ''' </summary>
    Private Sub dgvElementi_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvElementi.CellPainting

        CType(modArchivi.TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.CellPainting(Me.dgvElementi, e)

    End Sub

    ''' <summary>
    ''' Same delegation as for the element grid, but to the group table, so each table decides how
    ''' its own cells look.
    ''' </summary>
    Private Sub dgvGruppi_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvGruppi.CellPainting

        CType(modArchivi.TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.CellPainting(Me.dgvGruppi, e)

    End Sub

    ''' <summary>
    ''' Opens the detail form for the double-clicked element row and redraws the image when the form
    ''' reports a change. Nothing happens without a selected group, and a double-click on the header
    ''' row (RowIndex -1) only computes the group code.
    ''' </summary>
    Private Sub dgvElementi_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvElementi.CellDoubleClick

        'Chiamata in causa quando avviene nella griglia degli elementi un doppio click (modifica) di un elemento
        Dim lngCodiceTipo As Integer = -1

        ' The sizes given here are discarded: both arrays are replaced by the results of
        ' creaCodTabella and creaArrayCampi.
        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer
        Dim intPosCampo As Integer

        Dim lngCodiceTipoGruppoTermo As Integer = -1
        Dim intPosGruppoTermo As Integer = -1

        ' The selected group row supplies the group code and is also an argument of
        ' ShowDetailsForm, so the handler does nothing when no group is selected.
        If dgvGruppi.SelectedRows.Count > 0 Then

            'Genera il Codice delle tabelle di interesse
            intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)

            'Genera l'array dei campi richiesti
            intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))

            'Prende la posizione del dato e ritorna il dato stesso
            intPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga))
            ' A negative position means the field has no column; lngCodiceTipo then stays -1 and
            ' is passed on as such.
            If intPosCampo >= 0 Then
                lngCodiceTipo = checkInt(dgvGruppi.SelectedRows(0).Cells(intPosCampo).Value)
            End If

            ' Only for Strutture the element row carries extra context: the value selected in the
            ' group's field-3 combo cell is stored in the row Tag, where code receiving the row
            ' can read it.
            If mclsViewModel.CurrentArchive = eArcDB.Strutture Then
                If e.RowIndex >= 0 Then
                    'Prendo la posizione della colonna tipalogia generatore se ho un archivio OPERANTE
                    intPosGruppoTermo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))
                    lngCodiceTipoGruppoTermo = checkInt(CType(dgvGruppi.SelectedRows(0).Cells(intPosGruppoTermo), UecTextDataGridViewCell).SelectedValue)

                    dgvElementi.Rows(e.RowIndex).Tag = lngCodiceTipoGruppoTermo
                End If
            End If

            If e.RowIndex >= 0 Then

                ' ShowDetailsForm gets the element row, the group code, the selected group row and
                ' the grid; only a True result leads to the image refresh.
                If CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.ShowDetailsForm(dgvElementi.Rows(e.RowIndex), lngCodiceTipo, dgvGruppi.SelectedRows(0), dgvElementi) Then
                    mclsViewModel.AggiornaImmagine()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs for each element cell edit. It first recalculates derived columns of the same row per
    ''' archive kind, then converts the edited value to its field type, then pushes the row with
    ''' ViewUpdate. Header cells (negative indexes) and nested events raised by its own writes are
    ''' ignored.
    ''' </summary>
    Private Sub dgvElementi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvElementi.CellValueChanged
        If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 AndAlso Not cellValueChanging) Then
            cellValueChanging = True
            ' The whole body is inside Try/Finally, so an exception in any archive branch cannot
            ' leave the guard set and silence later edits.
            Try
            Select Case mclsViewModel.CurrentArchive

                ' Strutture: fields 22 and 23 hold a 1/other flag shown as a label, and an edit of
                ' field 20 on a row with a material code recomputes transmittance-related columns.
                Case eArcDB.Strutture

                    Dim intCol As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(22, eDatoTabella.PosizioneRiga))
                    Dim intColSolaio As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(23, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = intCol OrElse e.ColumnIndex = intColSolaio Then
                        ' The cell keeps the numeric flag while DisplayValue shows a label: 1
                        ' shows strAcusticaIndiceUnico, any other value, such as 0 or 2, shows
                        ' strAcusticaInFrequenza.
                        If checkInt(dgvElementi(e.ColumnIndex, e.RowIndex).Value) = 1 Then
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                        Else
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                        End If
                    End If

                    Dim intPosCodMat As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(21, eDatoTabella.PosizioneRiga))
                    ' Recalculation is skipped unless field 21 holds a positive value; for example
                    ' a row with 0 there leaves the derived columns as they are.
                    If CInt(dgvElementi(intPosCodMat, e.RowIndex).Value) > 0 Then

                        'Prende la posizione dei campi nella griglia dell'elemento
                        'Cod.Materiale (intero)
                        Dim intPosCod As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(0, eDatoTabella.PosizioneRiga))
                        'Resistività (lettura)
                        Dim intPosResistivita As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(20, eDatoTabella.PosizioneRiga))

                        ' Only an edit of field 20 itself starts the recalculation; its value also
                        ' selects the calculation mode below.
                        If e.ColumnIndex = intPosResistivita Then

                            'Prende la posizione dei campi nella griglia del gruppo
                            'Tipo Struttura(intero)
                            Dim intPosTipoStrutt As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(3, eDatoTabella.PosizioneRiga))

                            'Conduttività parete disperdente (lettura)
                            Dim intPosLambdaParetDisp As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(18, eDatoTabella.PosizioneRiga))

                            'Conduttività area terrapiena (lettura)
                            Dim intPosLambdaAreaTerr As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(19, eDatoTabella.PosizioneRiga))

                            'Campo tipo struttura (gruppo termico)
                            Dim intPosTipoStr = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))

                            ' The structure family comes from the selected group's field-3 column,
                            ' so a group must be selected; without one the derived columns are not
                            ' touched.
                            If dgvGruppi.SelectedRows.Count > 0 Then
                                'chiamo ricalcolo trasmittanza per aggiornamento colonne per intercetatre variazione codice materiale:
                                Dim vFamiglia As eFamStrutture = CInt(dgvGruppi.SelectedRows(0).Cells(intPosTipoStr).Value)

                                ' The mode is read from the field-20 cell that was just edited.
                                Dim vTipoTrasm As Integer = checkInt(dgvElementi(intPosResistivita, e.RowIndex).Value())
                                Dim vTipoOut As CalcoliStratigrafia.eTipoTrasm
                                ' Maps 1 to TRASM_DA_MONODIM, 2 to TRASM_DA_ISOLANTI, 3 to
                                ' TRASM_DA_VERSO_TERRENO; any other value, e.g. 0 or 4, maps to
                                ' TRASM_NON_CALCOL.
                                Select Case vTipoTrasm
                                    Case 1
                                        vTipoOut = CalcoliStratigrafia.eTipoTrasm.TRASM_DA_MONODIM
                                    Case 2
                                        vTipoOut = CalcoliStratigrafia.eTipoTrasm.TRASM_DA_ISOLANTI
                                    Case 3
                                        vTipoOut = CalcoliStratigrafia.eTipoTrasm.TRASM_DA_VERSO_TERRENO
                                    Case Else
                                        vTipoOut = CalcoliStratigrafia.eTipoTrasm.TRASM_NON_CALCOL
                                End Select

                                ' Start at 0 and are read back after the Trasmittanza call, which
                                ' receives the code from field 0, the archive type, the family and
                                ' the mode.
                                Dim vUm As Double = 0
                                Dim vUm1 As Double = 0
                                Dim vUm2 As Double = 0

                                Trasmittanza(CInt(dgvElementi(intPosCod, e.RowIndex).Value), mclsViewModel.CurrentArchiveType, vFamiglia, vTipoOut, vUm, vUm1, vUm2)
                                ' Solette write vUm1 into field 18 and vUm2 into field 19; Pareti,
                                ' Pavimenti and Soffitti write vUm into field 3; any other family
                                ' leaves the row unchanged. These writes raise CellValueChanged
                                ' again, which the guard swallows.
                                If vFamiglia = eFamStrutture.Solette Then
                                    dgvElementi(intPosLambdaParetDisp, e.RowIndex).Value = vUm1
                                    dgvElementi(intPosLambdaAreaTerr, e.RowIndex).Value = vUm2
                                ElseIf vFamiglia = eFamStrutture.Pareti Or vFamiglia = eFamStrutture.Pavimenti Or vFamiglia = eFamStrutture.Soffitti Then
                                    dgvElementi(intPosTipoStrutt, e.RowIndex).Value = vUm
                                End If
                            End If
                        End If
                    End If

                ' Tubi: an edit of either diameter column recomputes thickness, linear volume and
                ' linear mass into element fields 10, 11 and 12.
                Case eArcDB.Tubi

                    ' Cod.diametro esterno
                    Dim intPosCodDiaEstern As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(2, eDatoTabella.PosizioneRiga))

                    ' Cod.Diametro interno
                    Dim intPosCodDiaIntern As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(3, eDatoTabella.PosizioneRiga))

                    If e.ColumnIndex = intPosCodDiaEstern _
                    Or e.ColumnIndex = intPosCodDiaIntern Then

                        Dim lngDiamEst, lngDiamInt As Single

                        'legge le colonne del diametro esterno e interno 
                        lngDiamEst = checkSingle(dgvElementi(intPosCodDiaEstern, e.RowIndex).Value)
                        ' Both diameters are read even though only one changed, because the
                        ' derived values depend on the pair.
                        lngDiamInt = checkSingle(dgvElementi(intPosCodDiaIntern, e.RowIndex).Value)

                        Dim sngPosizioneRiga As Integer

                        ' Group field 3 supplies the density used for the mass; its column
                        ' position is looked up before the selection check but read only when a
                        ' group is selected.
                        sngPosizioneRiga = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))

                        If dgvGruppi.SelectedRows.Count > 0 Then
                            Dim sngMassaLinTubo, sngSpTubo, sngVolLinTubo, sngMassaVolLin As Single

                            'Densità è presa dal tipo gruppo termico
                            sngMassaVolLin = checkSingle(dgvGruppi.SelectedRows(0).Cells(sngPosizioneRiga).Value)

                            ' calcVolLinTubo takes only the inner diameter, while thickness and
                            ' mass use both diameters.
                            sngSpTubo = calcSpessTubo(lngDiamEst, lngDiamInt)
                            sngVolLinTubo = calcVolLinTubo(lngDiamInt)
                            sngMassaLinTubo = calcMassaLinTubo(sngMassaVolLin, lngDiamEst, lngDiamInt)

                            'aggiorna gli elementi spessore, volume lineare  e massa lineare
                            Dim sngPosCodSpNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(10, eDatoTabella.PosizioneRiga))
                            dgvElementi(sngPosCodSpNew, e.RowIndex).Value = sngSpTubo

                            Dim sngPosCodVolLinNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(11, eDatoTabella.PosizioneRiga))
                            dgvElementi(sngPosCodVolLinNew, e.RowIndex).Value = sngVolLinTubo

                            Dim sngPosCodMassaLinNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(12, eDatoTabella.PosizioneRiga))
                            dgvElementi(sngPosCodMassaLinNew, e.RowIndex).Value = sngMassaLinTubo
                        End If

                    End If


                ' Anagrafiche: an edit of field 18 re-evaluates which cells of the same row are
                ' enabled; the element table must be a clsTabElementiAnagraf for the cast to
                ' succeed.
                Case eArcDB.Anagrafiche

                    Dim intPosAnagraf As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(18, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = intPosAnagraf Then
                        'chiama il metodo perabilitare e disabilitare le celle
                        AbilitaCelleElementoAnagrafiche(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsTabElementiAnagraf), dgvElementi.Rows(e.RowIndex))
                    End If

                ' Finestre: three independent checks run in order, so an edit of field 4 or 5
                ' updates the field-6 product and then fields 7, 8 and 9.
                Case eArcDB.Finestre

                    '' Pot.Resa
                    Dim intPosPotResaNom As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(4, eDatoTabella.PosizioneRiga))
                    '' Pot.Assorbita
                    Dim intPosPotAssNom As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(5, eDatoTabella.PosizioneRiga))

                    If e.ColumnIndex = intPosPotResaNom _
                    OrElse e.ColumnIndex = intPosPotAssNom Then
                        '' Pot.Frigorifera
                        Dim intPosPotFrig As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(6, eDatoTabella.PosizioneRiga))

                        ' Both operands are read from the row, so an edit of either one gives the
                        ' same result.
                        Dim sngPotFrig As Double = checkDouble(dgvElementi.Rows(e.RowIndex).Cells(intPosPotResaNom).Value)
                        Dim sngPotAss As Double = checkDouble(dgvElementi.Rows(e.RowIndex).Cells(intPosPotAssNom).Value)
                        Dim sngPotFrigNom As Double

                        ' Product of the two fields scaled by 0.0001; e.g. 2000 and 350 give 2000
                        ' * 350 * 0.0001 = 70, written into field 6.
                        sngPotFrigNom = sngPotFrig * sngPotAss * 0.0001
                        ' Valorizza la potenza frigorifera
                        dgvElementi.Rows(e.RowIndex).Cells(intPosPotFrig).Value = sngPotFrigNom

                    End If

                    '' Uw
                    Dim intPosUw As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(3, eDatoTabella.PosizioneRiga))

                    ' Field 3 joins the trigger list here, so an edit of it recalculates fields 7,
                    ' 8 and 9 but not field 6.
                    If e.ColumnIndex = intPosPotResaNom _
                    OrElse e.ColumnIndex = intPosPotAssNom _
                    OrElse e.ColumnIndex = intPosUw Then
                        '' Sup.Infisso
                        Dim intPosSupInfisso As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(0, eDatoTabella.PosizioneRiga))

                        ' The three values are recomputed only when SelezionaDato, given the
                        ' archive, the element table, the archive type and the integer from field
                        ' 0, returns 0.
                        If SelezionaDato(eArcDB.Finestre, eArcTable.Elementi, mclsViewModel.CurrentArchiveType, checkInt(dgvElementi.Rows(e.RowIndex).Cells(intPosSupInfisso).Value)) = 0 Then

                            '' Ag
                            Dim intPosAgNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(7, eDatoTabella.PosizioneRiga))
                            '' UW
                            Dim intPosUwNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(8, eDatoTabella.PosizioneRiga))
                            '' UG
                            Dim intPosUgNew As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(9, eDatoTabella.PosizioneRiga))
                            Dim h As Hashtable
                            ' The row and CurrentRecord are turned into one Hashtable; the same
                            ' Hashtable is passed to Ag, Uw and Ug, whose results go into fields
                            ' 7, 8 and 9.
                            h = CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.GetHashTableFromDataRow(dgvElementi.Rows(e.RowIndex), CurrentRecord)
                            dgvElementi.Rows(e.RowIndex).Cells(intPosAgNew).Value = Ag(h)
                            dgvElementi.Rows(e.RowIndex).Cells(intPosUwNew).Value = Uw(h)
                            dgvElementi.Rows(e.RowIndex).Cells(intPosUgNew).Value = Ug(h)

                        End If
                    End If

                    ' Field 12 uses the same flag labels as Strutture fields 22 and 23: 1 shows
                    ' strAcusticaIndiceUnico, anything else strAcusticaInFrequenza.
                    Dim intPosUgPot As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(12, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = intPosUgPot Then
                        Dim intValRemotaUgPot As Integer = checkInt(dgvElementi(e.ColumnIndex, e.RowIndex).Value)
                        If intValRemotaUgPot = 1 Then
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                        Else
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                        End If
                    End If

                ' Piccoli_Elementi: the same 1/other label rule, applied to field 8.
                Case eArcDB.Piccoli_Elementi
                    Dim intPosVenRemotaUc As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(8, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = intPosVenRemotaUc Then
                        Dim intValRemotaUc As Integer = checkInt(dgvElementi(e.ColumnIndex, e.RowIndex).Value)
                        If intValRemotaUc = 1 Then
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico 'USER 
                        Else
                            CType(dgvElementi(e.ColumnIndex, e.RowIndex), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza  'IN FREQUENZA
                        End If
                    End If

                ' PannSoffitto: fields 10 and 9 feed a scaled product stored in field 11, and an
                ' edit of field 7 re-evaluates cell enabling.
                Case eArcDB.PannSoffitto

                    Dim usPotUtilNom As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(10, eDatoTabella.PosizioneRiga))
                    Dim usAreaMantello As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(9, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = usPotUtilNom OrElse e.ColumnIndex = usAreaMantello Then
                        Dim uslPosAreaMantSpec As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(11, eDatoTabella.PosizioneRiga))

                        Dim usPotUtilNomVal As Double = checkDouble(dgvElementi.Rows(e.RowIndex).Cells(usPotUtilNom).Value)
                        Dim usAreaMantelloVal As Double = checkDouble(dgvElementi.Rows(e.RowIndex).Cells(usAreaMantello).Value)
                        ' Scaled by 0.000001; e.g. 5000 and 20 give 5000 * 20 * 0.000001 = 0.1,
                        ' written into field 11.
                        Dim usAreaMantelloSpec As Double = usPotUtilNomVal * usAreaMantelloVal * 0.000001

                        dgvElementi.Rows(e.RowIndex).Cells(uslPosAreaMantSpec).Value = usAreaMantelloSpec
                    End If

                    ' AreaCollettoreSpecifica
                    Dim intPosAreaSpecifica As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(7, eDatoTabella.PosizioneRiga))
                    ' Requires the element table to be a clsTabElementiPannSoffitto.
                    If e.ColumnIndex = intPosAreaSpecifica Then
                        AbilitaCelleElementoPannSoffitto(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsTabElementiPannSoffitto), dgvElementi.Rows(e.RowIndex))
                    End If

                ' Valvole: an edit of field 42 re-evaluates cell enabling, the same call the
                ' combo-click handler makes for that column.
                Case eArcDB.Valvole

                    Dim intPosIsValvStand As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(42, eDatoTabella.PosizioneRiga))
                    If e.ColumnIndex = intPosIsValvStand Then
                        AbilitaCelleElementoValvGen(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsTabElementiValvole), Me.dgvElementi.Rows(e.RowIndex))
                    End If

            End Select


            ' Each element cell reached here must carry a clsIdentifier in its Tag; its Campo
            ' selects the field whose TipoCampo drives CVarType, and the converted value is
            ' written back into the same cell.
            If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0) Then
                Dim vp As VariantType = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella((CType(dgvElementi(e.ColumnIndex, e.RowIndex).Tag, clsIdentifier)).Campo, eDatoTabella.TipoCampo))
                dgvElementi(e.ColumnIndex, e.RowIndex).Value = CVarType(dgvElementi(e.ColumnIndex, e.RowIndex).Value, vp)

            End If

            ' Called last so ViewUpdate sees the row with derived columns and the converted value
            ' already in place.
            UpdateValueElemento(e.RowIndex)
            Finally
            ' Reset in Finally, so it is cleared on every exit, including exceptions.
            cellValueChanging = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Pushes one element row to the element table, passing the column of the field taken from the
    ''' first entry of the field array built for the element table code.
    ''' </summary>
    Private Sub UpdateValueElemento(ByVal vintRowIndex As Integer)

        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer
        Dim intPosCodElem As Integer

        'Genera il Codice delle tabelle di interesse
        intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)

        'Genera l'array dei campi richiesti
        intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(1))
        ' Uses intCodTable(1) for the field array, whereas UpdateValueGruppo uses intCodTable(0);
        ' the two entries select different field arrays.
        intPosCodElem = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
        CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.ViewUpdate(dgvElementi.Rows(vintRowIndex), intPosCodElem)

    End Sub

    ''' <summary>
    ''' Group details are opened by the view model from its own selection; the clicked cell and row
    ''' are not used.
    ''' </summary>
    Private Sub dgvGruppi_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.CellDoubleClick

        'Chiamata in causa quando avviene nella griglia dei gruppi un doppio click (modifica) di un gruppo
        mclsViewModel.dettagliGruppo()

    End Sub

    ''' <summary>
    ''' Group edits: the value is converted to its field type, the row is pushed with ViewUpdate,
    ''' archive-specific reactions run, and finally element column visibility is reapplied for the
    ''' selected group. Writes in the branches below, such as the flag cell for PompeCalore, raise
    ''' this event again for that cell.
    ''' </summary>
    Private Sub dgvGruppi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.CellValueChanged
        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer
        Dim intPosCampo As Integer

        Dim vp As VariantType
        If (e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0) Then
            vp = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella((CType(dgvGruppi(e.ColumnIndex, e.RowIndex).Tag, clsIdentifier)).Campo, eDatoTabella.TipoCampo))
            dgvGruppi(e.ColumnIndex, e.RowIndex).Value = CVarType(dgvGruppi(e.ColumnIndex, e.RowIndex).Value, vp)
        End If

        ' Header-row events (RowIndex -1) skip ViewUpdate but still reach the archive branches and
        ' the visibility update.
        If e.RowIndex >= 0 Then UpdateValueGruppo(e.RowIndex)

        Select Case mclsViewModel.CurrentArchive

            ' Tubi: when group field 3 changes, the element grid is reloaded for the group code in
            ' the last selected row.
            Case eArcDB.Tubi

                Dim intPosTipoStr As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))
                If e.ColumnIndex = intPosTipoStr Then
                    intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))
                    intPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
                    mclsViewModel.caricaElementi(Me, checkInt(dgvGruppi.SelectedRows(dgvGruppi.SelectedRows.Count - 1).Cells(intPosCampo).Value))
                End If

            ' Anagrafiche: group field 2 drives which group cells are enabled; the table must be a
            ' clsTabGruppiAnagraf.
            Case eArcDB.Anagrafiche

                Dim intTipoGruppo As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(2, eDatoTabella.PosizioneRiga))
                If e.ColumnIndex = intTipoGruppo Then
                    AbilitaCelleGruppoAnagrafiche(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, clsTabGruppiAnagraf), Me.dgvGruppi.Rows(e.RowIndex))
                End If

            Case eArcDB.PompeCalore

                'disabilita la colonna ValTermo e mette al valore della colonna PosVetoTermo
                'preso dal gruppo un flag a zero
                Dim intTipoGruppoTermo As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(4, eDatoTabella.PosizioneRiga))
                ' PompeCalore: when group field 4 changes, cell enabling is re-evaluated and, if
                ' field 6 has a column, its flag bit is updated from the new type.
                If e.ColumnIndex = intTipoGruppoTermo Then
                    AbilitaCelleGruppoPompeCalore(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, clsTabGruppiPompeCalore), Me.dgvGruppi.Rows(e.RowIndex))

                    Dim intPosVetoPrimo As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(6, eDatoTabella.PosizioneRiga))
                    ' A position of -1 means field 6 has no column, and the flag cell is left
                    ' alone.
                    If intPosVetoPrimo > -1 Then

                        Dim intValPrimo As Integer
                        ' A type value of 0 replaces the whole cell with COMBUSTIBILE_EN_ELETTRICA_BIT and drops any
                        ' other bits. Any other value keeps the existing bits and clears only
                        ' COMBUSTIBILE_EN_ELETTRICA_BIT.
                        If checkInt(dgvGruppi(e.ColumnIndex, e.RowIndex).Value) = 0 Then
                            intValPrimo = COMBUSTIBILE_EN_ELETTRICA_BIT
                        Else
                            intValPrimo = checkInt(dgvGruppi(intPosVetoPrimo, e.RowIndex).Value) And (Not COMBUSTIBILE_EN_ELETTRICA_BIT)
                        End If
                        dgvGruppi(intPosVetoPrimo, e.RowIndex).Value = intValPrimo
                    End If
                End If
        End Select

        ' SetColumnsVisibility reads SelectedRows(0), so at least one group row must be selected
        ' when a group cell changes.
        CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsGenericElementsTable).SetColumnsVisibility(dgvGruppi.SelectedRows(0), dgvElementi)

    End Sub

    ''' <summary>
    ''' Counterpart of UpdateValueElemento for the group grid, keyed by the column of the first
    ''' field of the group table's field array.
    ''' </summary>
    Private Sub UpdateValueGruppo(ByVal vintRowIndex As Integer)

        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer
        Dim intPosCodGruppo As Integer

        'Genera il Codice delle tabelle di interesse
        intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)

        'Genera l'array dei campi richiesti
        intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))
        intPosCodGruppo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
        CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.ViewUpdate(dgvGruppi.Rows(vintRowIndex), intPosCodGruppo)

    End Sub

#End Region

#Region "Gestione visualizzazione/selezione Tabelle"

    ''' <summary>
    ''' Selecting a group sets the archive type from the form Tag, reloads the element grid for that
    ''' group's code, redraws the image and reapplies element column visibility. Me.Tag must hold a
    ''' value CInt can convert.
    ''' </summary>
    Private Sub dgvGruppi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvGruppi.SelectionChanged
        'Al cambio della selezione di sinistra
        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer
        Dim intCampiElem(18) As Integer

        Dim intPosCampo As Integer
        Dim intPosCampoElem As Integer

        'Genera il Codice delle tabelle di interesse

        intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)

        'Genera l'array dei campi richiesti
        intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))
        intCampiElem = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(1))

        ' Column positions are looked up before the selection check, so they are computed even
        ' when the selection is empty.
        intPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
        intPosCampoElem = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga))

        If dgvGruppi.SelectedRows.Count > 0 Then
            ' CurrentArchiveType is set before caricaElementi, so the reload sees this form's
            ' type.
            mclsViewModel.CurrentArchiveType = CInt(Me.Tag)
            ' The code comes from the last entry of SelectedRows, while visibility below uses the
            ' first; with one selected row they are the same.
            mclsViewModel.caricaElementi(Me, checkInt(dgvGruppi.SelectedRows(dgvGruppi.SelectedRows.Count - 1).Cells(intPosCampo).Value))
            mclsViewModel.AggiornaImmagine()

            CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsGenericElementsTable).SetColumnsVisibility(dgvGruppi.SelectedRows(0), dgvElementi)

        End If

    End Sub


    ''' <summary>
    ''' Combo choice in a group cell. Generatori mirror field 3 into field 10, CompCentrale refill
    ''' data from the type in field 26, and PompeCalore apply the same rules as a change of field 4.
    ''' Then the row is pushed and element columns are refreshed.
    ''' </summary>
    Private Sub dgvGruppi_UecCellComboClick(ByVal sender As Object, ByVal e As UecComboClickGridEventArgs) Handles dgvGruppi.UecCellComboClick

        If mclsViewModel.CurrentArchive = eArcDB.Generatori Then

            'Controlla se la griglia attiva è dei gruppi termici
            Dim uslPosTipGenerat As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))

            If e.ColumnIndex = uslPosTipGenerat Then
                Dim uslPosGeneratVal As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(10, eDatoTabella.PosizioneRiga))
                ' Field 10 receives the string GENERATORI_VAL_TO_STR returns for the integer
                ' chosen in field 3.
                dgvGruppi(uslPosGeneratVal, e.RowIndex).Value = GENERATORI_VAL_TO_STR(checkInt(dgvGruppi(uslPosTipGenerat, e.RowIndex).Value))
            End If

        ElseIf mclsViewModel.CurrentArchive = eArcDB.CompCentrale Then

            Dim uslPosTipComp As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(26, eDatoTabella.PosizioneRiga))

            If e.ColumnIndex = uslPosTipComp Then
                ' Requires TabArchivi(TabArchIndex) to be a clsArchivioCompCentr; the whole group
                ' row is passed so the routine can fill its cells.
                UpdateDatiTipologiaCompCentr(checkInt(dgvGruppi(uslPosTipComp, e.RowIndex).Value), dgvGruppi.Rows(e.RowIndex), CType(TabArchivi(mclsViewModel.TabArchIndex), clsArchivioCompCentr))
            End If
        Else
            If mclsViewModel.CurrentArchive = eArcDB.PompeCalore Then
                Dim intTipoGruppoTermo As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(4, eDatoTabella.PosizioneRiga))
                If e.ColumnIndex = intTipoGruppoTermo Then
                    AbilitaCelleGruppoPompeCalore(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, clsTabGruppiPompeCalore), Me.dgvGruppi.Rows(e.RowIndex))

                    Dim intPosVetoPrimo As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(6, eDatoTabella.PosizioneRiga))
                    If intPosVetoPrimo > -1 Then
                        Dim intValPrimo As Integer
                        ' Same flag rule as in dgvGruppi_CellValueChanged: type 0 sets the cell to
                        ' COMBUSTIBILE_EN_ELETTRICA_BIT alone, other types clear only that bit.
                        If checkInt(dgvGruppi(e.ColumnIndex, e.RowIndex).Value) = 0 Then
                            intValPrimo = COMBUSTIBILE_EN_ELETTRICA_BIT
                        Else
                            intValPrimo = checkInt(dgvGruppi(intPosVetoPrimo, e.RowIndex).Value) And (Not COMBUSTIBILE_EN_ELETTRICA_BIT)
                        End If
                        dgvGruppi(intPosVetoPrimo, e.RowIndex).Value = intValPrimo
                    End If
                End If
            End If
        End If

        ' Runs for every archive, not only the branches above, so any combo choice reaches the
        ' group table.
        UpdateValueGruppo(e.RowIndex)

        If dgvGruppi.SelectedRows.Count > 0 Then
            CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsGenericElementsTable).SetColumnsVisibility(dgvGruppi.SelectedRows(0), dgvElementi)
        End If


    End Sub

    ''' <summary>
    ''' Command button in a group cell: the table named by the cell's clsIdentifier executes the
    ''' command for its field. Afterwards Materiali (field 9) and Anagrafiche (field 16) reload the
    ''' elements of the last selected group.
    ''' </summary>
    Private Sub dgvGruppi_UecCellCommandClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.UecCellCommandClick
        Dim intPosCampo As Integer
        Dim intCodTable(1) As Integer
        Dim intCampi(18) As Integer

        ' Stored before the command runs, so the row carries the current TipoOperazione while it
        ' executes.
        dgvGruppi.Rows(e.RowIndex).Tag = mclsViewModel.TipoOperazione

        ' TrovaTabella picks the table from clsIdentifier.Tabella; the group row is passed both as
        ' the edited row and as the group row, along with the group table and grid.
        CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TrovaTabella(CInt((CType(dgvGruppi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier)).Tabella)).ViewExecuteCommand((CType(dgvGruppi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier)).Campo, dgvGruppi.Rows(e.RowIndex), dgvGruppi.Rows(e.RowIndex), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvGruppi)

        Select Case mclsViewModel.CurrentArchive

            Case eArcDB.Materiali

                Dim intPosValvStandard As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(9, eDatoTabella.PosizioneRiga))

                ' Materiali: after the command of field 9 the element grid is reloaded for the
                ' group code.
                If e.ColumnIndex = intPosValvStandard Then

                    intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)
                    intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))

                    intPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
                    mclsViewModel.caricaElementi(Me, checkInt(dgvGruppi.SelectedRows(dgvGruppi.SelectedRows.Count - 1).Cells(intPosCampo).Value))
                End If

            Case eArcDB.Anagrafiche

                Dim intPosVetoTermico As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(16, eDatoTabella.PosizioneRiga))
                ' Anagrafiche: the same reload after the command of field 16.
                If e.ColumnIndex = intPosVetoTermico Then

                    intCodTable = creaCodTabella(mclsViewModel.CurrentArchive)
                    intCampi = creaArrayCampi(CType(mclsViewModel.CurrentArchive, eArcDB), intCodTable(0))

                    intPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga))
                    mclsViewModel.caricaElementi(Me, checkInt(dgvGruppi.SelectedRows(dgvGruppi.SelectedRows.Count - 1).Cells(intPosCampo).Value))
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Forwarded without checking the selection; the view model reads the grid state itself.
    ''' </summary>
    Private Sub dgvElementi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvElementi.SelectionChanged
        'Al cambio della selezione di sinistra
        mclsViewModel.cambiaElemento()

    End Sub

    ''' <summary>
    ''' Command button in an element cell. Four archive/field pairs (Pannelli CodIsol, Generatori
    ''' eGene_CodPompa, Refrigeratori CodPompa, PompeCalore pcCodPompa) open objContMenuScelta, and
    ''' Strutture Spessore runs the command with group context. Generatori eGene_GruppoTermico opens
    ''' objMenuGruppoTermico, and all other fields run the command directly.
    ''' </summary>
    Private Sub dgvElementi_UecCellCommandClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvElementi.UecCellCommandClick

        Dim ifPosCampo As Integer = -1
        Dim idCodElenAssGr As Integer = -1
        ' The cell Tag must be a clsIdentifier; each branch below is chosen from its Archivio,
        ' Tabella and Campo.
        Dim ifId As clsIdentifier = CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier)
        If ((ifId.Archivio = eArcDB.Pannelli _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcPannTi.CodIsol) _
        OrElse (ifId.Archivio = eArcDB.Generatori _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcGenTi.eGene_CodPompa) _
        OrElse (ifId.Archivio = eArcDB.Refrigeratori _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcRefrigTi.CodPompa) _
        OrElse (ifId.Archivio = eArcDB.PompeCalore _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcPompeCaloreTi.pcCodPompa)) Then
            ' Inserito gestione isolante remoto per macchine ad acqua
            objContMenuScelta.Tag = dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' The clicked cell was just kept in the menu Tag so the menu items know which row to
            ' act on; the menu opens at the InternalControl's Location shifted by its Width,
            ' mapped to screen and then to form coordinates for Show(Me, p).
            Dim p As Point = (CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.Location)
            p.X = p.X + (CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.Width)
            p = CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.PointToScreen(p)
            p = Me.PointToClient(p)
            objContMenuScelta.Show(Me, p)
        ElseIf ((ifId.Archivio = eArcDB.Strutture _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcStrutTi.Spessore)) Then
            'Prendo la posizione della colonna codice gruppo
            ifPosCampo = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))
            ' The value selected in the group's field-3 combo is copied into the element row Tag
            ' before the command runs, and the image is redrawn afterwards; a selected group row
            ' is required.
            idCodElenAssGr = checkInt(CType(dgvGruppi.SelectedRows(0).Cells(ifPosCampo), UecTextDataGridViewCell).SelectedValue)
            dgvElementi.Rows(e.RowIndex).Tag = idCodElenAssGr
            'Inserito per la gestione del doppio isolamento
            CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand((CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier)).Campo, dgvElementi.Rows(e.RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
            mclsViewModel.AggiornaImmagine()
        ElseIf ((ifId.Archivio = eArcDB.Generatori _
        And ifId.Tabella = eArcTable.Elementi _
        And ifId.Campo = eArcGenTi.eGene_GruppoTermico)) Then
            ' Same placement as above with objMenuGruppoTermico; the cell in its Tag is the target
            ' of the Sì, No and ScegliElemento items.
            objMenuGruppoTermico.Tag = dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Dim p As Point = (CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.Location)
            p.X = p.X + (CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.Width)
            p = CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex), UecTextDataGridViewCell).InternalControl.PointToScreen(p)
            p = Me.PointToClient(p)
            objMenuGruppoTermico.Show(Me, p)
        Else
            ' Default path: the element table runs the command for the cell's field with the
            ' element row, the selected group row, the group table and the element grid;
            ' SelectedRows(0) must exist.
            CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand((CType(dgvElementi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier)).Campo, dgvElementi.Rows(e.RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
        End If

    End Sub

    ''' <summary>
    ''' Only Valvole react to a combo choice in an element cell, re-evaluating cell enabling when
    ''' field 42 is the chosen column.
    ''' </summary>
    Private Sub dgvElementi_UecCellComboClick(ByVal sender As Object, ByVal e As Valvano.ECGrid.UecComboClickGridEventArgs) Handles dgvElementi.UecCellComboClick

        Select Case mclsViewModel.CurrentArchive

            Case eArcDB.Valvole

                'controlla che la griglia attiva sia delle Valvole Generiche
                Dim uslPosIsValvStand As Integer = CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(42, eDatoTabella.PosizioneRiga))
                If e.ColumnIndex = uslPosIsValvStand Then
                    AbilitaCelleElementoValvGen(CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, clsTabElementiValvole), dgvElementi.Rows(e.RowIndex))
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Clears the remembered cell, which raises CellValueChanged and so runs the element handler
    ''' for it. For Pannelli the field-3 cell of the selected element row, not of the remembered
    ''' cell's row, is made read-only.
    ''' </summary>
    Private Sub EliminaIsolanteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaIsolanteToolStripMenuItem.Click
        CType(objContMenuScelta.Tag, UecTextDataGridViewCell).Value = Nothing
        If mclsViewModel.CurrentArchive = eArcDB.Pannelli AndAlso Me.dgvElementi.SelectedRows.Count > 0 Then
            CType(Me.dgvElementi.SelectedRows(0).Cells(CInt(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(3, eDatoTabella.PosizioneRiga))), UecTextDataGridViewCell).UecReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the choose command on the row of the remembered cell, with the field fixed per archive;
    ''' PannSoffitto takes the field from the cell's own clsIdentifier, and other archives do
    ''' nothing.
    ''' </summary>
    Private Sub ScegliIsolanteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScegliIsolanteToolStripMenuItem.Click
        Select Case CType(mclsViewModel.CurrentArchive, eArcDB)
            Case eArcDB.Generatori
                CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(eArcGenTi.eGene_CodPompa, dgvElementi.Rows(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
            Case eArcDB.Pannelli
                CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(eArcPannTi.CodIsol, dgvElementi.Rows(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
            Case eArcDB.Refrigeratori
                CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(eArcRefrigTi.CodPompa, dgvElementi.Rows(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
            Case eArcDB.PompeCalore
                CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(eArcPompeCaloreTi.pcCodPompa, dgvElementi.Rows(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
            Case eArcDB.PannSoffitto
                Dim ifId As clsIdentifier = CType(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).Tag, clsIdentifier)
                CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(ifId.Campo, dgvElementi.Rows(CType(objContMenuScelta.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
        End Select
    End Sub

    ''' <summary>
    ''' Writes the resource string strSi into the remembered cell's Value, so the element
    ''' value-changed handler runs for it.
    ''' </summary>
    Private Sub SìToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SìToolStripMenuItem.Click
        CType(objMenuGruppoTermico.Tag, UecTextDataGridViewCell).Value = My.Resources.strSi
    End Sub

    ''' <summary>
    ''' Counterpart of the Sì item, writing strNo into the same remembered cell.
    ''' </summary>
    Private Sub NoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoToolStripMenuItem.Click
        CType(objMenuGruppoTermico.Tag, UecTextDataGridViewCell).Value = My.Resources.strNo
    End Sub

    ''' <summary>
    ''' Runs the eGene_GruppoTermico command on the remembered cell's row; a group row must be
    ''' selected.
    ''' </summary>
    Private Sub ScegliElementoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScegliElementoToolStripMenuItem.Click
        CType(CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi, IGenericTable).ViewExecuteCommand(eArcGenTi.eGene_GruppoTermico, dgvElementi.Rows(CType(objMenuGruppoTermico.Tag, UecTextDataGridViewCell).RowIndex), dgvGruppi.SelectedRows(0), CType(TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi, dgvElementi)
    End Sub

#End Region

#Region "Gestione cancellazione Gruppo/Elemento"
    ''' <summary>
    ''' The grid never removes the row itself, since e.Cancel is always set. Only for archive type
    ''' US is deletion passed to the view model, which works from its own selection; other types
    ''' ignore the user's delete.
    ''' </summary>
    Private Sub dgvGruppi_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvGruppi.UserDeletingRow

        If mclsViewModel.CurrentArchiveType = eArcType.US Then
            'Al cambio della selezione di sinistra
            mclsViewModel.eliminaGruppo()
        End If
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Same rule for elements: always cancelled in the grid, deleted through the view model only
    ''' for US archives.
    ''' </summary>
    Private Sub dgvElementi_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvElementi.UserDeletingRow

        If mclsViewModel.CurrentArchiveType = eArcType.US Then
            'Al cambio della selezione di destra
            mclsViewModel.eliminaElemento()
        End If
        e.Cancel = True

    End Sub

#End Region

    Private Sub dgvGruppi_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGruppi.RowEnter

    End Sub
End Class
End Namespace

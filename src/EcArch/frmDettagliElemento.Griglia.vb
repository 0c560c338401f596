' Keeps a detail form's value grid (grdDati) consistent while the user edits it, and lets the user
' pick linked records from other archives. When a colVal cell changes, grdDati_CellValueChanged
' recomputes derived rows or switches display text, according to the archive in meArchivio and the
' edited row's field code. Rows are always found by the code in colCodice through GetIndiceRiga,
' not by position. The menu handlers open Selezione and write the chosen code into mobjCellaTemp,
' the cell the menu acts on. SelRow moves the selection in mobjGridElemento, saving the current
' record first, reloads mobjDatiValori and refreshes the controls.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms.Control

Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.EcBase
Imports Valvano.EcDataObj
Imports Valvano.ECGrid
Imports Valvano.EnergyCalc
Imports Valvano.Stratigrafia

Imports Valvano.ECBindingSourceCtrl

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For field 20 in structures and field 42 in valves, the edit is committed as soon as the cell
    ''' turns dirty. This makes grdDati_CellValueChanged run right after the value is picked.
    ''' Without the commit, the recalculation would wait until the user leaves the cell.
    ''' </summary>
    Private Sub grdDati_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles grdDati.CurrentCellDirtyStateChanged
        If meArchivio = eArcDB.Strutture Then
            If grdDati.CurrentCell.RowIndex = GetIndiceRiga(20) AndAlso grdDati.CurrentCell.ColumnIndex = _
               grdDati.Columns("colVal").Index Then
                If grdDati.IsCurrentCellDirty Then grdDati.CommitEdit(DataGridViewDataErrorContexts.Commit)

            End If
        End If
        If meArchivio = eArcDB.Valvole Then
            If grdDati.CurrentCell.RowIndex = GetIndiceRiga(42) AndAlso grdDati.CurrentCell.ColumnIndex = _
               grdDati.Columns("colVal").Index Then
                If grdDati.IsCurrentCellDirty Then grdDati.CommitEdit(DataGridViewDataErrorContexts.Commit)

            End If
        End If
    End Sub

    ''' <summary>
    ''' The archive blocks below are not exclusive: structures pass through two of them. Writing a
    ''' derived cell raises this event again for that row. Every row written here has a code outside
    ''' its block's trigger codes, so the second pass changes nothing more.
    ''' </summary>
    Private Sub grdDati_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles grdDati.CellValueChanged

        If meArchivio = eArcDB.Strutture Then
            If e.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
                checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 20 Then
                ' Recalculation runs only when field 21 of the current record is positive and the
                ' edited cell holds a value.
                If checkInt(mobjDatiValori(21)) > 0 AndAlso Not grdDati.Rows(e.RowIndex).Cells("colVal").Value Is Nothing Then

                    ' Floors (Solette) always use Divisorio. For other families, colVal 1, 2 and 3
                    ' map to OrizSu, OrizGiu and VertSoloCald. Any other value leaves strFamiglia
                    ' at the enum's zero value.
                    Dim strFamiglia As CalcoliStratigrafia.eTipoTrasm
                    If mintFamiglia = eFamStrutture.Solette Then
                        strFamiglia = CalcoliStratigrafia.eTipoTrasm.Divisorio
                    Else
                        Select Case CInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
                            Case 1
                                strFamiglia = CalcoliStratigrafia.eTipoTrasm.OrizSu
                            Case 2
                                strFamiglia = CalcoliStratigrafia.eTipoTrasm.OrizGiu
                            Case 3
                                strFamiglia = CalcoliStratigrafia.eTipoTrasm.VertSoloCald
                        End Select
                    End If

                    ' Uses the cached layer list when one is loaded; otherwise it builds one from
                    ' the record code in txtCodice and the current archive type.
                    Dim lstStrati = If(mlstStrati Is Nothing, _
                                         creaListaStrati(checkInt(Me.txtCodice.TextL), Me.meArcType), mlstStrati)
                    Dim Trasm As Double = 0
                    Dim dblUDC, dblUP As Double
                    ' The call fills Trasm, dblUDC and dblUP. Floors store the two values dblUDC
                    ' and dblUP in rows 18 and 19, and every other family stores the single
                    ' transmittance in row 3.
                    Call Trasmittanza(lstStrati, mintFamiglia, strFamiglia, Trasm, dblUDC, dblUP)
                    If mintFamiglia = eFamStrutture.Solette Then
                        grdDati.Rows(GetIndiceRiga(18)).Cells("colVal").Value = checkDouble(dblUDC)
                        grdDati.Rows(GetIndiceRiga(19)).Cells("colVal").Value = checkDouble(dblUP)
                    Else
                        grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value = checkDouble(Trasm)
                    End If
                End If


            End If
        End If
        ' For fields 22 and 23, only the cell's DisplayValue changes: 1 shows the single-index
        ' text and any other value shows the frequency text. The stored Value stays the number.
        If meArchivio = eArcDB.Strutture AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index Then
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 22 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 23 Then
                If checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value) = 1 Then
                    CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                Else
                    CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                End If
            End If
        End If

        ' A change to field 2 or 3 of a pipe refreshes three rows. Row 10 is computed from fields
        ' 2 and 3, row 11 from field 3, and row 12 from both plus the Massa_vol read from the
        ' group table.
        If meArchivio = eArcDB.Tubi AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index Then
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3 Then

                grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value = checkDouble(calcSpessTubo(checkSingle(grdDati.Rows(GetIndiceRiga(2)).Cells("colVal").Value), checkSingle(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value)))
                grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value = calcVolLinTubo(checkSingle(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value))
                ' The group is matched on Pagina, which equals the record's first fixed field,
                ' formatted by SqlFormatField as an integer.
                Dim strSQL As String = "SELECT Massa_vol FROM " & _
                       mobjTabella.DataBase.TabGruppi.Name & " WHERE Pagina = " & _
                       SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer)


                Dim sngMassaVol As Single = checkSingle(modDBManagement.SqlFieldEx(mobjTabella.DataBase.DBConnection, _
                                               strSQL))

                grdDati.Rows(GetIndiceRiga(12)).Cells("colVal").Value = calcMassaLinTubo(sngMassaVol, checkSingle(grdDati.Rows(GetIndiceRiga(2)).Cells("colVal").Value), checkSingle(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value))
            End If
        End If

        If meArchivio = eArcDB.Finestre AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index Then

            ' Fields 3, 4 and 5 of a window drive the derived rows. Row 6 is recomputed only when
            ' field 4 or 5 changed: for example, 120 and 150 give 18000 × 0.0001 = 1.8.
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3 Then
                If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5 Then
                    grdDati.Rows(GetIndiceRiga(6)).Cells("colVal").Value = checkDouble(checkDouble(grdDati.Rows(GetIndiceRiga(4)).Cells("colVal").Value) * checkDouble(grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value)) * 0.0001
                End If
                ' Stops when no row carries field code 3, before any value is copied into
                ' mobjDatiValori.
                If GetIndiceRiga(3) < 0 OrElse GetIndiceRiga(3) < 0 OrElse GetIndiceRiga(3) < 0 OrElse GetIndiceRiga(3) < 0 Then Exit Sub
                ' The edited values are copied into mobjDatiValori first, so that Ag, Uw and Ug
                ' compute rows 7, 8 and 9 from what the user just typed and not from the stored
                ' record.
                mobjDatiValori(4) = grdDati.Rows(GetIndiceRiga(4)).Cells("colVal").Value
                mobjDatiValori(5) = grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value
                mobjDatiValori(3) = grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value

                grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = Ag(mobjDatiValori)
                grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = Uw(mobjDatiValori)
                grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = Ug(mobjDatiValori)
            End If
        End If

        ' Field 12 of a window gets the same display toggle: 1 shows the single-index text,
        ' anything else the frequency text.
        If meArchivio = eArcDB.Finestre AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
               checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 12 Then
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value) = 1 Then
                CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
            Else
                CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
            End If
        End If

        ' Field 8 of a small element gets the same display toggle.
        If meArchivio = eArcDB.Piccoli_Elementi AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
              checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 8 Then
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value) = 1 Then
                CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
            Else
                CType(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
            End If
        End If
        ' Row 11 is the product of fields 9 and 10 scaled by 0.000001: for example, 600 and 1200
        ' give 720000 × 0.000001 = 0.72.
        If meArchivio = eArcDB.PannSoffitto AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index Then
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 9 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 10 Then
                grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value = _
                checkDouble(checkDouble(grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value) * _
                           checkDouble(grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value)) * 0.000001
            End If
        End If

        ' A change to field 42 lets AbilitaCelleElementoValvGen re-evaluate the valve cells. In
        ' this archive, mobjTabella must be a clsTabElementiValvole for the cast to succeed.
        If meArchivio = eArcDB.Valvole AndAlso e.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
           checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 42 Then
            AbilitaCelleElementoValvGen(CType(mobjTabella, clsTabElementiValvole), grdDati)
        End If
    End Sub

    ''' <summary>
    ''' Clears the linked code in mobjCellaTemp. For panels, row 3 becomes read-only; for pipes, row
    ''' 9 is set to 0.
    ''' </summary>
    Private Sub EliminaIsolanteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaIsolanteToolStripMenuItem.Click
        mobjCellaTemp.Value = Nothing
        If meArchivio = eArcDB.Pannelli Then
            CType(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal"), UecTextDataGridViewCell).UecReadOnly = True
        ElseIf meArchivio = eArcDB.Tubi Then
            grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = 0
        End If
    End Sub

    ''' <summary>
    ''' tabsel holds the single archive to choose from. Generatori, Refrigeratori and PompeCalore
    ''' only set it and continue to the shared selection at the end. Pannelli and Tubi run their own
    ''' selection and exit; any other archive exits at once.
    ''' </summary>
    Private Sub ScegliIsolanteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScegliIsolanteToolStripMenuItem.Click

        Dim tabsel(0) As eArcDB


        Select Case meArchivio
            Case eArcDB.Generatori, eArcDB.Refrigeratori
                tabsel(0) = eArcDB.Pompe
            Case eArcDB.Pannelli

                tabsel(0) = eArcDB.Materiali
                Dim strFiltro As String = ""
                Dim strCodice As String = checkString(mobjCellaTemp.Value)
                Dim hshFiltro As New Hashtable
                ' An extra filter keyed by the Materiali archive code is passed to Selezione, so
                ' the same rule applies only to that archive.
                hshFiltro.Add(CInt(eArcDB.Materiali), "@" & (-2).ToString.Trim & "@=1")
                ' A numeric current code becomes the filter "u" followed by the code, e.g. "u15"
                ' for code 15. A non-numeric value leaves the filter empty.
                If IsNumeric(strCodice) Then strFiltro = "u" & strCodice
                ' A return of 0 from Selezione is taken as a confirmed choice. CurrentRecord then
                ' holds the chosen record: field 0 is its code and field 12 is the value written
                ' to row 3.
                If Selezione(gfrmOwner, tabsel, -1, False, eArcType.US, strFiltro, hshFiltro, Nothing, Nothing, Nothing) = 0 Then
                    If CurrentRecord Is Nothing Then Exit Sub

                    Dim sngSpessOld As Single = checkSingle(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value)
                    Dim sngSpessCur As Single = checkSingle(CurrentRecord(12))


                    Dim blnOkContinua As Boolean = True
                    ' Asks the user only when row 3 already holds a positive value that differs
                    ' from the new one. Answering anything but Yes leaves the cell, row 3 and
                    ' mobjDatiValori unchanged.
                    If sngSpessOld > 0 And sngSpessOld <> sngSpessCur Then
                        If MessageBox.Show(ECStringFormat(My.Resources.strElemWarning03), My.Resources.strWarning, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
                            blnOkContinua = False
                        End If
                    End If
                    If blnOkContinua Then
                        mobjCellaTemp.Value = CurrentRecord(0)
                        grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value = checkSingle(CurrentRecord(12))
                        ' Key 4 is updated when present and added otherwise, so the entry exists
                        ' after either path.
                        If mobjDatiValori.ContainsKey(4) Then
                            mobjDatiValori(4) = checkSingle(CurrentRecord(12))
                        Else
                            mobjDatiValori.Add(4, checkSingle(CurrentRecord(12)))
                        End If
                        ' A positive value from the material locks row 3. Zero or less leaves row
                        ' 3 editable, so the user can type the value by hand.
                        If CDbl(CurrentRecord(12)) > 0 Then
                            CType(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal"), UecTextDataGridViewCell).UecReadOnly = True
                        Else
                            CType(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal"), UecTextDataGridViewCell).UecReadOnly = False
                        End If
                    End If
                    Exit Sub
                End If
                Exit Sub
            Case eArcDB.Tubi
                tabsel(0) = eArcDB.Isolanti
                Dim strFiltroTubo As String = ""
                ' The insulation comes from the archive of the pipe's own catalogue, as its thickness does.
                Dim eTipoIsolanti As eArcType = CType(IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, eArcType.EC, eArcType.US), eArcType)
                ' The filter prefix follows the archive type: "e" for EC, "u" otherwise.
                If IsNumeric(checkString(mobjCellaTemp.Value)) Then strFiltroTubo = IIf(eTipoIsolanti = eArcType.EC, "e", "u") & checkString(mobjCellaTemp.Value)
                If Selezione(Me, tabsel, -1, False, eTipoIsolanti, strFiltroTubo, Nothing, Nothing, Nothing, Nothing) = 0 Then
                    If CurrentRecord Is Nothing Then Exit Sub
                    mobjCellaTemp.Value = checkString(CurrentRecord(0))
                End If
                Exit Sub
            Case eArcDB.PompeCalore 'Zoom isolante
                tabsel(0) = eArcDB.Pompe
            Case Else
                Exit Sub
        End Select
        ' Shared selection for Generatori, Refrigeratori and PompeCalore, always against the US
        ' archive with the "u"-prefixed filter.
        Dim strFilter As String = ""
        Dim strCod As String = checkString(mobjCellaTemp.Value)
        If IsNumeric(strCod) Then strFilter = "u" & strCod
        If Selezione(gfrmOwner, tabsel, -1, False, eArcType.US, strFilter, Nothing, Nothing, Nothing, Nothing) = 0 Then
            If CurrentRecord Is Nothing Then Exit Sub
            mobjCellaTemp.Value = CurrentRecord(0)
        End If

    End Sub
    ''' <summary>
    ''' Stores the localized yes string itself in the cell, not a flag.
    ''' </summary>
    Private Sub SìToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SìToolStripMenuItem.Click
        mobjCellaTemp.Value = My.Resources.strSi
    End Sub

    Private Sub NoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoToolStripMenuItem.Click
        mobjCellaTemp.Value = My.Resources.strNo
    End Sub

    ''' <summary>
    ''' The cell holds the burner as three parts joined by "-": record code, group field 1 and
    ''' record field 1. Only the first part is reused as the filter, so "12-Gas-X" gives "u12".
    ''' </summary>
    Private Sub ScegliElementoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScegliElementoToolStripMenuItem.Click

        Dim tabsel(0) As eArcDB
        tabsel(0) = eArcDB.Bruciatori
        Dim strFiltro As String = ""

        Dim strValores() As String = checkString(mobjCellaTemp.Value).Split("-".ToCharArray)
        Dim strCodice As String = ""
        If Not strValores Is Nothing AndAlso strValores.Length > 0 Then
            strCodice = strValores(0)
        End If
        If IsNumeric(strCodice) Then strFiltro = "u" & strCodice
        If Selezione(gfrmOwner, tabsel, -1, False, eArcType.US, strFiltro, Nothing, Nothing, Nothing, Nothing) = 0 Then
            If CurrentRecord Is Nothing Then Exit Sub

            mobjCellaTemp.Value = checkString(CurrentRecord(0)) & "-" & checkString(CurrentGroup(1)) & "-" & checkString(CurrentRecord(1))
        End If

    End Sub

    ''' <summary>
    ''' With vblnAbsolute set, vintRowIdx is the target row; otherwise it is an offset, so current
    ''' row 4 with -1 gives row 3. A target out of range or equal to the current row does nothing.
    ''' </summary>
    Private Sub SelRow(ByVal vintRowIdx As Integer, ByVal vblnAbsolute As Boolean)
        If Not mobjGridElemento Is Nothing AndAlso mobjGridElemento.SelectedRows.Count > 0 Then
            Dim intRigaCorrente As Integer = mobjGridElemento.SelectedRows(0).Index
            Dim intCodiceCampoDB As Integer = mobjGridElemento.CurrentCell.ColumnIndex
            Dim intNewIdx As Integer
            If vblnAbsolute Then
                intNewIdx = vintRowIdx
            Else
                intNewIdx = intRigaCorrente + vintRowIdx
            End If
            If intNewIdx >= 0 AndAlso intNewIdx < mobjGridElemento.RowCount Then
                If intNewIdx = intRigaCorrente Then Exit Sub

                'Aggiorno l'eventuale vecchio record

                If Not mobjTabella.DataBase.ArcReadOnly Then
                    If Not CheckDati() Then
                        Exit Sub
                    End If
                    SalvaDati(intRigaCorrente)
                End If

                ' The row and the cell in the same column are deselected on the old row and
                ' selected on the new one, keeping the current column.
                mobjGridElemento.Rows(intRigaCorrente).Selected = False
                mobjGridElemento.Rows(intRigaCorrente).Cells(intCodiceCampoDB).Selected = False

                mobjGridElemento.Rows(intNewIdx).Selected = True
                mobjGridElemento.Rows(intNewIdx).Cells(intCodiceCampoDB).Selected = True

                ' The record key is read from the column whose position infoTabella gives for the
                ' first fixed field. The first record returned by SelectDato becomes
                ' mobjDatiValori, which InizializzaControlli then displays.
                mobjDatiValori = mobjTabella.SelectDato(checkInt(mobjGridElemento.Rows(intNewIdx).Cells(checkInt(mobjTabella.infoTabella(maeCampiFissi(0), eDatoTabella.PosizioneRiga))).Value))(0)

                InizializzaControlli()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear search returning the index of the first row whose colCodice equals the code, or -1
    ''' when there is none. Most callers above use the result directly as a row index, so that field
    ''' must exist as a row; only the window block tests for a missing row.
    ''' </summary>
    Private Function GetIndiceRiga(ByVal vintCodiceCampoDB As Integer) As Integer
        Dim intRet As Integer = -1
        For Each row As DataGridViewRow In grdDati.Rows
            If checkInt(row.Cells("colCodice").Value) = vintCodiceCampoDB Then
                'Trovata
                intRet = row.Index
                Exit For
            End If
        Next

        Return intRet
    End Function

    ''' <summary>
    ''' Returns the table code stored under key 1 of maintCodiciTabelle. Any exception, such as a
    ''' missing key or a failed conversion, yields -1.
    ''' </summary>
    Private Function GetCodiceTabella() As eArcTable
        Try
            Return CType(maintCodiciTabelle(1), eArcTable)
        Catch ex As Exception
            Return -1
        End Try
    End Function

End Class
End Namespace

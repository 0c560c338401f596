' Handles the command button of a detail-grid cell. It branches on the open archive (meArchivio)
' and on the field code in the clicked row's colCodice, then opens the matching editor dialog or
' context menu. Most branches follow one pattern: read current values from grdDati rows found
' through GetIndiceRiga and from the mobjDatiValori dictionary, show a modal dialog, and on OK
' write the results back to grid cells and dictionary fields, usually only when the archive is not
' read-only. A few branches also write straight to archive tables: layer lists, per-band acoustic
' rows and heat-pump reference conditions. grdDati, mobjDatiValori, mlstStrati and mobjCellaTemp
' are form state shared with the rest of the partial class, so whatever is written here stays on
' the form after each dialog closes.
Imports Valvano
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports Valvano.EcDataObj
Imports Valvano.modCalcoliPompeCaloreUNITS_11300
Imports Valvano.Stratigrafia

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ElseIf chain is tested from the top and the first match wins. The same field code
    ''' therefore means different editors in different archives: Valvole 5 opens the k dialog,
    ''' Valvole 13 the regulations list and Valvole 44 the kt dialog. Each condition reads the
    ''' clicked row's colCodice through checkInt. An archive and code pair that matches no branch
    ''' makes the click do nothing.
    ''' </summary>
    Private Sub grdDati_UecCellCommandClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles grdDati.UecCellCommandClick
        ' Generator field 25 only pops up objMenuGruppoTermico, and only in a writable archive.
        ' The clicked value cell is first stored in mobjCellaTemp, form state that outlives this
        ' call.
        If (meArchivio = eArcDB.Generatori) AndAlso (checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 25) AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
            mobjCellaTemp = grdDati.Rows(e.RowIndex).Cells("colVal")
            ' The point starts at the editing control's Location and is moved right by its Width.
            ' It is mapped to screen coordinates through the control and then back into this
            ' form's client coordinates, which is what Show(Me, pt) takes.
            Dim pt As Point = DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.Location
            pt.X += DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.Width
            pt = DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.PointToScreen(pt)
            pt = Me.PointToClient(pt)
            objMenuGruppoTermico.Show(Me, pt)
        ElseIf meArchivio = eArcDB.Isolanti AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3 Then
            ' Insulation field 3 passes the current element code, this archive's thickness table,
            ' an editable flag (the inverse of ArcReadOnly) and the archive connection. The last
            ' argument is -1 here, where the pipes branch passes the current cell value instead.
            Dim frmDim As New frmSpessoreIsolanti(checkInt(txtCodice.TextL), DirectCast(mobjTabella.DataBase.TrovaTabella(eArcTable.Dettagli), clsTabSpessoriIsolanti), Not mobjTabella.DataBase.ArcReadOnly, mobjTabella.DataBase.DBConnection, -1)
            If frmDim.ShowDialog = DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmDim.StringaSpessori
                ' An empty StringaSpessori still replaces the stored value, but the cell then
                ' shows strSpessLibero instead of blank text.
                If frmDim.StringaSpessori.Length > 0 Then
                    DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = frmDim.StringaSpessori
                Else
                    DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strSpessLibero
                End If
            End If
            ' Each dialog in this handler is created for one click and disposed right after
            ' ShowDialog, whatever result it returned.
            frmDim.Dispose()
        ElseIf meArchivio = eArcDB.Materiali AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 17 Then
            ' Materials field 17 seeds frmTipoDisegno with the cell's current text and the table's
            ' window type. AllReadOnly goes to the constructor, while bReadOnly is set afterwards
            ' from ArcReadOnly. Only Classe is written back, and only on OK.
            Dim frmTipo As New frmTipoDisegno(checkString(grdDati.Rows(e.RowIndex).Cells("colVal").Value), mobjTabella.TipoFinestra, mobjTabella.AllReadOnly)
            frmTipo.bReadOnly = (mobjTabella.DataBase.ArcReadOnly)
            If frmTipo.ShowDialog = DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmTipo.Classe
            End If
            frmTipo.Dispose()
        ElseIf meArchivio = eArcDB.Materiali AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3 Then
            ' Materials field 3 passes field rows 11, 10, the clicked row and 12, in that
            ' constructor order, each converted with checkSingle. On OK all four rows are
            ' overwritten together from the dialog's Trasmittanza, Resistenza, Spessore and
            ' Conduttivita.
            Dim frmConduttivita As New frmCalcoloConduttivita(checkSingle(grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value), checkSingle(grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value), checkSingle(grdDati.Rows(e.RowIndex).Cells("colVal").Value), checkSingle(grdDati.Rows(GetIndiceRiga(12)).Cells("colVal").Value))
            If frmConduttivita.ShowDialog = DialogResult.OK Then
                grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value = frmConduttivita.Trasmittanza
                grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value = frmConduttivita.Resistenza
                grdDati.Rows(GetIndiceRiga(12)).Cells("colVal").Value = frmConduttivita.Spessore
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmConduttivita.Conduttivita
            End If
            frmConduttivita.Dispose()
        ElseIf (meArchivio = eArcDB.Pannelli AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 20) OrElse (meArchivio = eArcDB.PannSoffitto AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7) Then
            ' Radiant panels field 20 and ceiling panels field 7 share the pipe editor, opened for
            ' the current element code on this archive's database. On OK the cell receives the
            ' string built by creaStringa(1).
            Dim frmPann As New frmTubazioniPannelli(CInt(txtCodice.TextL), mobjTabella.DataBase)
            If frmPann.ShowDialog = DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmPann.creaStringa(1)
            End If
            frmPann.Dispose()
            ' se il dettaglio è un elemento "pannello soffitto" abilito/disabilito le celle relative a qual'ora è cambiato il tipo di tubazione
            If meArchivio = eArcDB.PannSoffitto Then
                ' This call sits after the OK block, so it runs even when the dialog was
                ' cancelled. It recomputes which ceiling-panel cells are enabled from the table
                ' and the grid.
                AbilitaCelleElementoPannSoffitto(DirectCast(mobjTabella, clsTabElementiPannSoffitto), grdDati)
            End If
        ElseIf meArchivio = eArcDB.Pompe AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 1 Then
            ' Pumps field 1 opens the pump editor for the current code and cell text. Nothing from
            ' the dialog is copied back here, and its result is ignored.
            Dim frmPomp As New frmModPompa(meArcType, Nothing)
            ' The query joins DITTE0 with this archive's group table on IDMarca. It restricts to
            ' the group page held in mobjDatiValori under maeCampiFissi(1), formatted as an
            ' integer by SqlFormatField. The single field returned is the name handed to SetData.
            Dim strQuery As String = "SELECT Ditta FROM DITTE0, " & mobjTabella.DataBase.TabGruppi.Name & " WHERE DITTE0.Codice= " & mobjTabella.DataBase.TabGruppi.Name & ".IDMarca AND " & mobjTabella.DataBase.TabGruppi.Name & ".Pagina = " & SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer)
            Dim strDitta As String = checkString(SqlFieldEx(mobjTabella.DataBase.DBConnection, strQuery))
            frmPomp.SetData(CInt(txtCodice.TextL), checkString(grdDati.Rows(e.RowIndex).Cells("colVal").Value), strDitta, Nothing)
            frmPomp.ShowDialog()
            frmPomp.Dispose()
        ElseIf meArchivio = eArcDB.PannSoffitto AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2 Then
            ' Ceiling panels field 2 hands the mobjDatiValori dictionary itself to the output
            ' dialog through Dati. This branch writes nothing to the grid afterwards.
            Dim frmResaPannSoffitto As New frmResaPannSoffitto(mobjTabella.DataBase.ArcReadOnly)
            frmResaPannSoffitto.Dati = mobjDatiValori
            frmResaPannSoffitto.ShowDialog()
            frmResaPannSoffitto.Dispose()
        ElseIf meArchivio = eArcDB.Strutture AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 Then
            ' Structures field 4 needs row 20 to hold a value, because row 20 chooses the
            ' transmission direction below. An empty cell shows strElemWarning02 and leaves the
            ' handler before any dialog is built.
            If grdDati.Rows(GetIndiceRiga(20)).Cells("colVal").Value Is Nothing Then
                MsgBox(My.Resources.strElemWarning02, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                Exit Sub
            End If
            ' The structure family in mintFamiglia goes to the stratigraphy dialog. Below, it also
            ' picks which transmittance row is read and written.
            Dim frmStrati As New frmStratigrafia(CType(mintFamiglia, eFamStrutture))

            frmStrati.ReadOnly = mobjTabella.DataBase.ArcReadOnly
            ' DatiNoti means the overall values are entered by hand instead of computed from
            ' layers. It holds when field 21 is 0 or less, and never for details from the Valvano
            ' catalogue.
            frmStrati.DatiNoti = (checkInt(mobjDatiValori(21)) <= 0) And (meTipoDettaglio <> eTipoDettaglio.DettagliValvano)
            ' Starting values: favourites off, thickness from the clicked row, surface mass from
            ' row 5, transmittance from row 18 for slabs and row 3 for every other family, and
            ' permeance from row 6.
            frmStrati.Preferiti = False
            frmStrati.Spessore = checkDouble(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
            frmStrati.MassaSuperficiale = checkDouble(grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value)

            If mintFamiglia = eFamStrutture.Solette Then
                frmStrati.Trasmittanza = checkDouble(grdDati.Rows(GetIndiceRiga(18)).Cells("colVal").Value)
            Else
                frmStrati.Trasmittanza = checkDouble(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value)
            End If
            frmStrati.Permeanza = checkDouble(grdDati.Rows(GetIndiceRiga(6)).Cells("colVal").Value)

            Dim intTraspOrizDip As Integer = 0
            intTraspOrizDip = checkInt(grdDati.Rows(GetIndiceRiga(20)).Cells("colVal").Value)

            ' For walls, frames and elements, row 20 maps 1 to Ascendente, 2 to Dicuscente and 3
            ' to Orizzontale. Any other number leaves TpTrasm unassigned. Slabs always use
            ' OrizzDOWNveloceHF, whatever row 20 holds.
            Select Case CType(mintFamiglia, eFamStrutture)
                Case eFamStrutture.Pareti, eFamStrutture.Infissi, eFamStrutture.Elementi
                    Select Case intTraspOrizDip
                        Case 1
                            frmStrati.TpTrasm = CalcoliStratigrafia.eTipoTrasm.Ascendente
                        Case 2
                            frmStrati.TpTrasm = CalcoliStratigrafia.eTipoTrasm.Dicuscente
                        Case 3
                            frmStrati.TpTrasm = CalcoliStratigrafia.eTipoTrasm.Orizzontale
                    End Select
                Case eFamStrutture.Solette
                    frmStrati.TpTrasm = CalcoliStratigrafia.eTipoTrasm.OrizzDOWNveloceHF
            End Select

            ' mlstStrati holds the layer list from an earlier edit on this form. The list is read
            ' from the archive through creaListaStrati, for the element code in field 0, only
            ' while mlstStrati is Nothing.
            If mlstStrati Is Nothing Then
                frmStrati.Strati = creaListaStrati(checkInt(mobjDatiValori(0)), meArcType)
            Else
                frmStrati.Strati = mlstStrati
            End If

            ' Results are kept only when the dialog returns OK and the archive type is US. With EC
            ' the grid, field 21 and the cached list all stay unchanged. salvaListaStrati writes
            ' the layers into the structures detail table of the archive at mintTabArchIndex
            ' before any grid cell is updated.
            If frmStrati.ShowDialog = DialogResult.OK And meArcType = eArcType.US Then
                salvaListaStrati(checkInt(mobjDatiValori(0)), frmStrati.Spessore, meArcType, frmStrati.Strati, DirectCast(DirectCast(TabArchivi(mintTabArchIndex), clsGenericArchive).TrovaTabella(eArcTable.Dettagli), clsTabDettagliStrutture), CType(mintFamiglia, eFamStrutture))
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = checkDouble(frmStrati.Spessore)
                grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value = checkDouble(frmStrati.MassaSuperficiale)
                ' Slab example: with DatiNoti set, a transmittance of 0.5 from the dialog goes
                ' into both rows 18 and 19. Otherwise modStratigrafia.Trasmittanza fills Rup, Rdw
                ' and Rhf by reference from the layers and the chosen direction, and Rdw goes to
                ' row 18 and Rhf to row 19.
                If mintFamiglia = eFamStrutture.Solette Then
                    If frmStrati.DatiNoti Then
                        grdDati.Rows(GetIndiceRiga(18)).Cells("colVal").Value = checkDouble(frmStrati.Trasmittanza)
                        grdDati.Rows(GetIndiceRiga(19)).Cells("colVal").Value = checkDouble(frmStrati.Trasmittanza)
                    Else
                        Dim Rup As Double = 0
                        Dim Rdw As Double = 0
                        Dim Rhf As Double = 0
                        modStratigrafia.Trasmittanza(frmStrati.Strati, eFamStrutture.Solette, frmStrati.TpTrasm, Rup, Rdw, Rhf)
                        grdDati.Rows(GetIndiceRiga(18)).Cells("colVal").Value = checkDouble(Rdw)
                        grdDati.Rows(GetIndiceRiga(19)).Cells("colVal").Value = checkDouble(Rhf)
                    End If
                Else
                    grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value = checkDouble(frmStrati.Trasmittanza)
                End If
                grdDati.Rows(GetIndiceRiga(6)).Cells("colVal").Value = checkDouble(frmStrati.Permeanza)
                ' Field 21 becomes 1 in layer mode and 0 in hand-entered mode, which is exactly
                ' what the next DatiNoti computation tests. The layer list is cached in mlstStrati
                ' only in layer mode.
                mobjDatiValori(21) = CInt(IIf(Not frmStrati.DatiNoti, 1, 0))
                If Not frmStrati.DatiNoti Then mlstStrati = frmStrati.Strati
            End If
            frmStrati.Dispose()
            frmStrati = Nothing
            ' This runs whatever the dialog returned. With field 21 above 0, the layer pattern
            ' control is redrawn for the element code and family, from the EC or US archive
            ' according to the detail type. Otherwise the control is cleared.
            If checkInt(mobjDatiValori(21)) > 0 Then
                patternSetUp(uecLayers, checkInt(mobjDatiValori(0)), CType(mintFamiglia, eFamStrutture), CType(IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, eArcType.EC, eArcType.US), eArcType))
            Else
                uecLayers.Clear()
            End If

        ElseIf meArchivio = eArcDB.Strutture AndAlso (checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 10) Then 'Ulteriore controllo sulla chiave di ricerca dell'elemento da aprire
            ' Structures fields 7 and 10 share the acoustic editor. Code 7 selects eRw: values in
            ' rows 7, 8 and 9, single-index flag in row 22, edit flag in field 30. Code 10 selects
            ' eLw: values in rows 10 and 11, flag in row 23, edit flag in field 31.
            Dim Freq As eStruttureFreqCalc = CType(IIf(checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7, eStruttureFreqCalc.eRw, eStruttureFreqCalc.eLw), eStruttureFreqCalc)
            ' The filter is on table columns 1 (the element code) and 2 (the frequency kind). For
            ' example, code 42 with eLw gives "@1@=42 AND @2@=" followed by CInt of eLw. The same
            ' string is later passed to FiltraDati and UpdateDato.
            Dim strFiltroFreqStrut As String = String.Format("@{0}@={1} AND @{2}@={3}", 1, checkInt(txtCodice.TextL), 2, CInt(Freq))
            Dim blnEserUW As Boolean = False
            ' blnEserUW is True for any non-zero number in row 32 and False for 0.
            If checkInt(grdDati.Rows(GetIndiceRiga(32)).Cells("colVal").Value) = 0 Then 'eStrutturaTrasparenteDiversa 
                blnEserUW = False
            Else
                blnEserUW = True
            End If

            Dim frmPotFon As New frmPotFonoisolante(checkInt(txtCodice.TextL), meArchivio, meArcType, Freq, blnEserUW)
            If Freq = eStruttureFreqCalc.eRw Then
                ' IndiceUnico is true only when the flag row holds exactly 1. Any other number, 2
                ' for example, counts as false.
                frmPotFon.IndiceUnico = checkBool(IIf(checkInt(grdDati.Rows(GetIndiceRiga(22)).Cells("colVal").Value) = 1, True, False)) 'Iniziale=22 se è definito valore iniziale è fisso utilizzare campi colonnerello==21
                frmPotFon.Rw = checkDouble(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value)
                frmPotFon.EditRw = checkBool(mobjDatiValori(30))
                frmPotFon.C = checkDouble(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value)
                frmPotFon.Ctr = checkDouble(grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value)
            Else
                frmPotFon.IndiceUnico = checkBool(IIf(checkInt(grdDati.Rows(GetIndiceRiga(23)).Cells("colVal").Value) = 1, True, False)) 'Iniziale=23 se è definito valore iniziale è fisso utilizzare campi colonnerello==22
                frmPotFon.Lw = checkDouble(grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value)
                frmPotFon.EditLw = checkBool(mobjDatiValori(31))
                frmPotFon.CI = checkDouble(grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value)
            End If

            ' A read-only archive discards every dialog result, including the per-band table
            ' update below.
            If frmPotFon.ShowDialog = DialogResult.OK Then
                If Not mobjTabella.DataBase.ArcReadOnly Then
                    If Freq = eStruttureFreqCalc.eRw Then
                        grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = frmPotFon.Rw
                        mobjDatiValori(30) = frmPotFon.EditRw
                        grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = frmPotFon.C
                        grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = frmPotFon.Ctr
                        grdDati.Rows(GetIndiceRiga(22)).Cells("colVal").Value = IIf(frmPotFon.IndiceUnico, 1, 0)
                    Else
                        grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value = frmPotFon.Lw
                        mobjDatiValori(31) = frmPotFon.EditLw
                        grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value = frmPotFon.CI
                        grdDati.Rows(GetIndiceRiga(23)).Cells("colVal").Value = IIf(frmPotFon.IndiceUnico, 1, 0)
                    End If
                    ' Per-band rows for structures live in the table found under
                    ' eArcTable.Archivio. Windows and small elements use eArcTable.Dettagli
                    ' instead.
                    Dim tb As clsTabFrequenzeStrutture = DirectCast(mobjTabella.DataBase.TrovaTabella(eArcTable.Archivio), clsTabFrequenzeStrutture)
                    tb.FiltraDati(strFiltroFreqStrut, "")
                    ' With a single index, the per-band rows are deleted and none are written.
                    ' Each pass removes the record whose key is column 0 of CurrentRecord, then
                    ' AvanzaDato moves on, and the loop stops when CurrentRecord is Nothing.
                    If frmPotFon.IndiceUnico Then
                        While CurrentRecord IsNot Nothing
                            tb.RemoveDato(checkInt(CurrentRecord.Item(0)))
                            AvanzaDato()
                        End While
                        'pulizia record esistenti senza aggiungere nuovi in quanto i moduli sono concordi (ciò significa moduli uguali)
                    Else
                        'aggiornamento di tutti i moduli in blocco
                        Dim ElemArch As New Hashtable

                        ' Band values R(0) to R(15) map to columns 3 to 18, so R(k) lands in
                        ' column k + 3; R(4), for example, goes to column 7. R must therefore
                        ' expose indices 0 to 15.
                        ElemArch.Add(3, frmPotFon.R(0))
                        ElemArch.Add(4, frmPotFon.R(1))
                        ElemArch.Add(5, frmPotFon.R(2))
                        ElemArch.Add(6, frmPotFon.R(3))
                        ElemArch.Add(7, frmPotFon.R(4))
                        ElemArch.Add(8, frmPotFon.R(5))
                        ElemArch.Add(9, frmPotFon.R(6))
                        ElemArch.Add(10, frmPotFon.R(7))
                        ElemArch.Add(11, frmPotFon.R(8))
                        ElemArch.Add(12, frmPotFon.R(9))
                        ElemArch.Add(13, frmPotFon.R(10))
                        ElemArch.Add(14, frmPotFon.R(11))
                        ElemArch.Add(15, frmPotFon.R(12))
                        ElemArch.Add(16, frmPotFon.R(13))
                        ElemArch.Add(17, frmPotFon.R(14))
                        ElemArch.Add(18, frmPotFon.R(15))
                        ' With no current record there are no rows yet. A fresh key from
                        ' NuovaChiave, the element code and the frequency kind fill columns 0, 1
                        ' and 2 before InsertDato. Otherwise the sixteen band values are written
                        ' through UpdateDato with the same filter string.
                        If CurrentRecord Is Nothing Then
                            ElemArch.Add(0, tb.NuovaChiave)
                            ElemArch.Add(1, checkInt(txtCodice.TextL))
                            ElemArch.Add(2, CInt(Freq))
                            tb.InsertDato(ElemArch, eArcDB.None, eArcTable.None)
                        Else
                            'ripeto comando update nella tabella
                            tb.UpdateDato(ElemArch, strFiltroFreqStrut)
                        End If
                    End If
                End If
            End If
            frmPotFon.Dispose()
        ElseIf meArchivio = eArcDB.Finestre AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5 Then
            'finestre: calcolo dimensioni telaio e vetro
            Dim frmAltF As New frmAltezzaFinestra(mobjDatiValori, mobjTabella.DataBase.ArcReadOnly)

            ' Window field 5 hands the dictionary to frmAltezzaFinestra. On OK in a writable
            ' archive only row 5 is refreshed, from Altezza.
            If frmAltF.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value = frmAltF.Altezza
            End If
            frmAltF.Dispose()
        ElseIf meArchivio = eArcDB.Finestre AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7 Then
            'Finestre: calcola percentuale telaio
            Dim frmTF As New frmTelaioFinestra(mobjDatiValori, mobjTabella.DataBase.ArcReadOnly)

            If frmTF.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                ' The frame share is not read from the dialog. It is recomputed by modCalcoli.Ag
                ' from mobjDatiValori, the same dictionary that was handed to frmTelaioFinestra.
                grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = modCalcoli.Ag(mobjDatiValori)
            End If
            frmTF.Dispose()
        ElseIf meArchivio = eArcDB.Finestre AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 8 Then
            'Finestre: calcola trasmittanza
            Dim frmTF As New frmTrasmFinestra(mobjDatiValori, mobjTabella.DataBase.ArcReadOnly)

            If frmTF.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                ' Uw goes to row 8 and Ug to row 9. Both are recomputed from the dictionary once
                ' the dialog closes with OK.
                grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = modCalcoli.Uw(mobjDatiValori)
                grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = modCalcoli.Ug(mobjDatiValori)
            End If
            frmTF.Dispose()
        ElseIf meArchivio = eArcDB.Finestre AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 11 Then
            ' Window field 11 follows the structures acoustic flow but is fixed to eRw with
            ' blnEserUW False. Rows 11, 13 and 14 hold Rw, C and Ctr, row 12 holds the
            ' single-index flag and field 76 the edit flag.
            Dim blnEserUW As Boolean = False
            Dim Freq As eStruttureFreqCalc = eStruttureFreqCalc.eRw
            ' The filter uses only column 1. New rows set columns 0 and 1 besides the sixteen
            ' bands and leave column 2 out.
            Dim strFiltroFreqFine As String = String.Format("@{0}@={1}", 1, checkInt(txtCodice.TextL))

            Dim frmPotFon As New frmPotFonoisolante(checkInt(txtCodice.TextL), meArchivio, meArcType, Freq, blnEserUW)

            frmPotFon.IndiceUnico = checkBool(IIf(checkInt(grdDati.Rows(GetIndiceRiga(12)).Cells("colVal").Value) = 1, True, False))  'Finestre Iniziale=12 se è definito valore iniziale è fisso utilizzare campi colonnerello==12
            frmPotFon.Rw = checkDouble(grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value) 'finestre 11
            frmPotFon.EditRw = checkBool(mobjDatiValori(76)) 'finestre 76 
            frmPotFon.C = checkDouble(grdDati.Rows(GetIndiceRiga(13)).Cells("colVal").Value)  'finestre 13
            frmPotFon.Ctr = checkDouble(grdDati.Rows(GetIndiceRiga(14)).Cells("colVal").Value) 'finestre 14

            ' Here the read-only test is joined to the OK test, so a read-only archive skips both
            ' the grid and the table writes.
            If frmPotFon.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(GetIndiceRiga(11)).Cells("colVal").Value = frmPotFon.Rw
                mobjDatiValori(76) = frmPotFon.EditRw
                grdDati.Rows(GetIndiceRiga(13)).Cells("colVal").Value = frmPotFon.C
                grdDati.Rows(GetIndiceRiga(14)).Cells("colVal").Value = frmPotFon.Ctr
                grdDati.Rows(GetIndiceRiga(12)).Cells("colVal").Value = IIf(frmPotFon.IndiceUnico, 1, 0)
                Dim tb As clsTabFrequenzeFinestre = DirectCast(mobjTabella.DataBase.TrovaTabella(eArcTable.Dettagli), clsTabFrequenzeFinestre)
                tb.FiltraDati(strFiltroFreqFine, "")
                If frmPotFon.IndiceUnico Then
                    While CurrentRecord IsNot Nothing
                        tb.RemoveDato(checkInt(CurrentRecord.Item(0)))
                        AvanzaDato()
                    End While
                    'pulizia record esistenti senza aggiungere nuovi in quanto i moduli sono concordi (ciò significa moduli uguali)
                Else
                    'aggiornamento di tutti i moduli in blocco
                    Dim ElemArch As New Hashtable

                    ElemArch.Add(3, frmPotFon.R(0))
                    ElemArch.Add(4, frmPotFon.R(1))
                    ElemArch.Add(5, frmPotFon.R(2))
                    ElemArch.Add(6, frmPotFon.R(3))
                    ElemArch.Add(7, frmPotFon.R(4))
                    ElemArch.Add(8, frmPotFon.R(5))
                    ElemArch.Add(9, frmPotFon.R(6))
                    ElemArch.Add(10, frmPotFon.R(7))
                    ElemArch.Add(11, frmPotFon.R(8))
                    ElemArch.Add(12, frmPotFon.R(9))
                    ElemArch.Add(13, frmPotFon.R(10))
                    ElemArch.Add(14, frmPotFon.R(11))
                    ElemArch.Add(15, frmPotFon.R(12))
                    ElemArch.Add(16, frmPotFon.R(13))
                    ElemArch.Add(17, frmPotFon.R(14))
                    ElemArch.Add(18, frmPotFon.R(15))
                    If CurrentRecord Is Nothing Then
                        ElemArch.Add(0, tb.NuovaChiave)
                        ElemArch.Add(1, checkInt(txtCodice.TextL))
                        tb.InsertDato(ElemArch, eArcDB.None, eArcTable.None)
                    Else
                        'ripeto comando update nella tabella
                        tb.UpdateDato(ElemArch, strFiltroFreqFine)
                    End If
                End If
            End If
            frmPotFon.Dispose()
        ElseIf meArchivio = eArcDB.Piccoli_Elementi AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7 Then
            ' Small elements field 7 exchanges only Rw (row 7), its edit flag (field 6) and the
            ' single-index flag (row 8). C and Ctr are neither passed in nor written back.
            Dim Freq As eStruttureFreqCalc = eStruttureFreqCalc.eRw
            Dim strFiltroFreqFine As String = String.Format("@{0}@={1}", 1, checkInt(txtCodice.TextL))
            Dim blnEserUW As Boolean = False 'mobjDatiValori(81) è sempre a zero pari al valore iniziale fisso nel .ini

            Dim frmPotFon As New frmPotFonoisolante(checkInt(txtCodice.TextL), meArchivio, meArcType, Freq, blnEserUW)

            frmPotFon.IndiceUnico = checkBool(IIf(checkInt(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value) = 1, True, False))  'PiccoliElementi Iniziale=8 se è definito valore iniziale è fisso utilizzare campi colonnerello==7
            frmPotFon.Rw = checkDouble(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value) 'PiccoliElementi 7
            frmPotFon.EditRw = checkBool(mobjDatiValori(6)) 'PiccoliElementi 6

            If frmPotFon.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = frmPotFon.Rw
                mobjDatiValori(6) = frmPotFon.EditRw
                grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = IIf(frmPotFon.IndiceUnico, 1, 0)
                Dim tb As clsTabFrequenzePiccoliElementi = DirectCast(mobjTabella.DataBase.TrovaTabella(eArcTable.Dettagli), clsTabFrequenzePiccoliElementi)
                tb.FiltraDati(strFiltroFreqFine, "")
                If frmPotFon.IndiceUnico Then
                    While CurrentRecord IsNot Nothing
                        tb.RemoveDato(checkInt(CurrentRecord.Item(0)))
                        AvanzaDato()
                    End While
                    'pulizia record esistenti senza aggiungere nuovi in quanto i moduli sono concordi (ciò significa moduli uguali)
                Else
                    'aggiornamento di tutti i moduli in blocco
                    Dim ElemArch As New Hashtable

                    ElemArch.Add(3, frmPotFon.R(0))
                    ElemArch.Add(4, frmPotFon.R(1))
                    ElemArch.Add(5, frmPotFon.R(2))
                    ElemArch.Add(6, frmPotFon.R(3))
                    ElemArch.Add(7, frmPotFon.R(4))
                    ElemArch.Add(8, frmPotFon.R(5))
                    ElemArch.Add(9, frmPotFon.R(6))
                    ElemArch.Add(10, frmPotFon.R(7))
                    ElemArch.Add(11, frmPotFon.R(8))
                    ElemArch.Add(12, frmPotFon.R(9))
                    ElemArch.Add(13, frmPotFon.R(10))
                    ElemArch.Add(14, frmPotFon.R(11))
                    ElemArch.Add(15, frmPotFon.R(12))
                    ElemArch.Add(16, frmPotFon.R(13))
                    ElemArch.Add(17, frmPotFon.R(14))
                    ElemArch.Add(18, frmPotFon.R(15))
                    If CurrentRecord Is Nothing Then
                        ElemArch.Add(0, tb.NuovaChiave)
                        ElemArch.Add(1, checkInt(txtCodice.TextL))
                        tb.InsertDato(ElemArch, eArcDB.None, eArcTable.None)
                    Else
                        'ripeto comando update nella tabella
                        tb.UpdateDato(ElemArch, strFiltroFreqFine)
                    End If
                End If
            End If
            frmPotFon.Dispose()
        ElseIf (meArchivio = eArcDB.Tubi) AndAlso (checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 9) AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
            ' Pipes field 9 uses the series number in row 8. A value of 0 or less opens no dialog
            ' at all.
            Dim nSerie As Integer = 0
            ' numTipoTubaz is 0 for Valvano details and 100 otherwise. The thickness archive is
            ' therefore looked up under key 5 or key 105, and the connection chosen at 369 follows
            ' the same split.
            Dim numTipoTubaz As Integer = 100 * CInt(IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, 0, 1))
            If IsNumeric(checkInt(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value)) Then
                nSerie = checkInt(checkInt(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value))
            Else
                nSerie = 0
            End If
            If nSerie > 0 Then
                ' TabArchivi(5 + numTipoTubaz) is read at 369. If that key is not present, the
                ' Isolanti archive of the matching catalogue is opened first.
                If Not TabArchivi.ContainsKey(5 + numTipoTubaz) Then
                    ApriArchivio(eArcDB.Isolanti, CType(IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, eArcType.EC, eArcType.US), eArcType), eCodFinestra.Gestione, False)
                End If
                ' A free-thickness series opens frmSpessoreLibero, seeded with the current cell
                ' value. Any other series opens the thickness list for that series from the
                ' insulation archive. The list is not editable, gets the current value as its last
                ' argument, and uses the EC connection when numTipoTubaz is 0 and the US
                ' connection otherwise.
                If Not mobjTabella.DataBase.ArcReadOnly AndAlso IsSpessoreIsolanteLibero(nSerie) Then
                    Dim frmSpessLib As New frmSpessoreLibero(checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value))
                    If frmSpessLib.ShowDialog = DialogResult.OK Then
                        grdDati.Rows(e.RowIndex).Cells("colVal").Value = checkString(frmSpessLib.Spessore)
                    End If
                    frmSpessLib.Dispose()
                Else
                    Dim frmDim As New frmSpessoreIsolanti(nSerie, DirectCast(DirectCast(TabArchivi(5 + numTipoTubaz), clsGenericArchive).TrovaTabella(eArcTable.Dettagli), clsTabSpessoriIsolanti), False, IIf(numTipoTubaz = 0, ECConnection, USConnection), checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value))

                    If frmDim.ShowDialog = DialogResult.OK Then
                        ' As in the free-thickness case, the chosen thickness is stored in the
                        ' cell as a string.
                        grdDati.Rows(e.RowIndex).Cells("colVal").Value = checkString(frmDim.SpessoreSelezionato)
                    End If
                    frmDim.Dispose()
                End If
            End If
        ElseIf meArchivio = eArcDB.Valvole AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 13 Then
            ' Valves field 13 always writes back after the regulations dialog, whatever it
            ' returned. The cell stores NumRegolazioni and shows strSi when the count is above 0;
            ' 0 or less shows strNo.
            Dim frmRegolaz As New frmRegolazioni(checkInt(txtCodice.TextL), meArcType, mobjTabella.DataBase.ArcReadOnly)
            frmRegolaz.ShowDialog()
            grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmRegolaz.NumRegolazioni
            DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = checkString(IIf(frmRegolaz.NumRegolazioni > 0, My.Resources.strSi, My.Resources.strNo))
            frmRegolaz.Dispose()
        ElseIf meArchivio = eArcDB.Bocchette AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5 Then
            ' Grilles field 5 opens frmAreaRif with no starting value. On OK its Sezione replaces
            ' the cell value.
            Dim frmArea As New frmAreaRif
            If frmArea.ShowDialog = DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmArea.Sezione
            End If
            frmArea.Dispose()
        ElseIf meArchivio = eArcDB.PompeCalore AndAlso (checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 15 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 16 OrElse checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 17) Then
            'scambiatori: frattori correzione pompe di calore
            If meTipoPompa = eTipoPompaCalore11300.ePompaCaloreEndotermica Then
                ' Heat-pump fields 15, 16 and 17 open one of three correction-factor editors,
                ' picked by meTipoPompa. A pump type matching none of the three makes the click do
                ' nothing.
                Dim frmFatt As frmPompaCalFattCorrEndotermico

                ' Endothermic pumps take the minimum factor and its edit flag from fields 40 and
                ' 41 and four factors from fields 29 to 32. On OK the cell gets -1.0 with strSi
                ' shown, and the same six fields are written back.
                frmFatt = New frmPompaCalFattCorrEndotermico(mobjTabella.DataBase.ArcReadOnly)
                frmFatt.FattCrMin = checkDouble(mobjDatiValori(40))
                frmFatt.EditFattCrMin = checkBool(mobjDatiValori(41))
                frmFatt.FattCd01 = checkDouble(mobjDatiValori(29))
                frmFatt.FattCd02 = checkDouble(mobjDatiValori(30))
                frmFatt.FattCd03 = checkDouble(mobjDatiValori(31))
                frmFatt.FattCd04 = checkDouble(mobjDatiValori(32))

                If frmFatt.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                    grdDati.Rows(e.RowIndex).Cells("colVal").Value = -1.0
                    DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi

                    mobjDatiValori(40) = frmFatt.FattCrMin
                    mobjDatiValori(41) = frmFatt.EditFattCrMin
                    mobjDatiValori(29) = frmFatt.FattCd01
                    mobjDatiValori(30) = frmFatt.FattCd02
                    mobjDatiValori(31) = frmFatt.FattCd03
                    mobjDatiValori(32) = frmFatt.FattCd04
                End If
                frmFatt.Dispose()
            ElseIf meTipoPompa = eTipoPompaCalore11300.ePompaCaloreAssorbimento Then
                Dim frmFatt As frmPompaCalFattCorrAssorbim
                ' For absorption pumps, Fmin comes from row 14 when GetIndiceRiga finds it (an
                ' index above -1), and is 0 otherwise. Ten factors sit in fields 29 to 38 and the
                ' shared edit flag in field 39. On OK only the display text changes; the cell
                ' value is left as it was.
                frmFatt = New frmPompaCalFattCorrAssorbim(mobjTabella.DataBase.ArcReadOnly)
                frmFatt.ModoFunz = meModoFunz
                If GetIndiceRiga(14) > -1 Then
                    frmFatt.Fmin = checkDouble(grdDati.Rows(GetIndiceRiga(14)).Cells("colVal").Value)
                Else
                    frmFatt.Fmin = 0
                End If
                frmFatt.FattCorr01 = checkDouble(mobjDatiValori(29))
                frmFatt.FattCorr02 = checkDouble(mobjDatiValori(30))
                frmFatt.FattCorr03 = checkDouble(mobjDatiValori(31))
                frmFatt.FattCorr04 = checkDouble(mobjDatiValori(32))
                frmFatt.FattCorr05 = checkDouble(mobjDatiValori(33))
                frmFatt.FattCorr06 = checkDouble(mobjDatiValori(34))
                frmFatt.FattCorr07 = checkDouble(mobjDatiValori(35))
                frmFatt.FattCorr08 = checkDouble(mobjDatiValori(36))
                frmFatt.FattCorr09 = checkDouble(mobjDatiValori(37))
                frmFatt.FattCorr10 = checkDouble(mobjDatiValori(38))
                frmFatt.EditAllFattCorr = checkBool(mobjDatiValori(39))
                If frmFatt.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                    DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    mobjDatiValori(29) = frmFatt.FattCorr01
                    mobjDatiValori(30) = frmFatt.FattCorr02
                    mobjDatiValori(31) = frmFatt.FattCorr03
                    mobjDatiValori(32) = frmFatt.FattCorr04
                    mobjDatiValori(33) = frmFatt.FattCorr05
                    mobjDatiValori(34) = frmFatt.FattCorr06
                    mobjDatiValori(35) = frmFatt.FattCorr07
                    mobjDatiValori(36) = frmFatt.FattCorr08
                    mobjDatiValori(37) = frmFatt.FattCorr09
                    mobjDatiValori(38) = frmFatt.FattCorr10
                    mobjDatiValori(39) = frmFatt.EditAllFattCorr
                End If
                frmFatt.Dispose()
            ElseIf meTipoPompa = eTipoPompaCalore11300.ePompaCaloreElettrica Then
                Dim frmFatt As frmPompaCalFattCorrElettrica
                ' Electric pumps take the pump and hot-source kinds, the operating mode, Fmin as
                ' above, the clicked cell's factor and dictionary fields 28 to 39 and 70 to 94.
                ' Field 94 is cast with CType to the calculation-method enum. The remaining fields
                ' from 71 to 93 hold the Pdes pair and five groups of a, b, c, d coefficients.
                frmFatt = New frmPompaCalFattCorrElettrica(mobjTabella.DataBase.ArcReadOnly)
                frmFatt.TipoPompa = meTipoPompa
                frmFatt.TipoSorgCalda = meTipoSorgCalda
                frmFatt.ModoFunz = meModoFunz
                If GetIndiceRiga(14) > -1 Then
                    frmFatt.Fmin = checkDouble(grdDati.Rows(GetIndiceRiga(14)).Cells("colVal").Value)
                Else
                    frmFatt.Fmin = 0
                End If
                frmFatt.FattCorr = checkDouble(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
                frmFatt.EditFattCorr = checkBool(mobjDatiValori(28))
                frmFatt.FattCorr00 = checkDouble(mobjDatiValori(70))
                frmFatt.FattCorr01 = checkDouble(mobjDatiValori(29))
                frmFatt.FattCorr02 = checkDouble(mobjDatiValori(30))
                frmFatt.FattCorr03 = checkDouble(mobjDatiValori(31))
                frmFatt.FattCorr04 = checkDouble(mobjDatiValori(32))
                frmFatt.FattCorr05 = checkDouble(mobjDatiValori(33))
                frmFatt.FattCorr06 = checkDouble(mobjDatiValori(34))
                frmFatt.FattCorr07 = checkDouble(mobjDatiValori(35))
                frmFatt.FattCorr08 = checkDouble(mobjDatiValori(36))
                frmFatt.FattCorr09 = checkDouble(mobjDatiValori(37))
                frmFatt.FattCorr10 = checkDouble(mobjDatiValori(38))
                frmFatt.EditAllFattCorr = checkBool(mobjDatiValori(39))
                frmFatt.TipoCalcolo = CType(mobjDatiValori(94), ePompeCaloreTipoCalcoloCoeffCorr)
                frmFatt.EditPdes = checkBool(mobjDatiValori(71))
                frmFatt.Pdes = checkDouble(mobjDatiValori(72))
                frmFatt.DC_a = checkDouble(mobjDatiValori(73))
                frmFatt.DC_b = checkDouble(mobjDatiValori(74))
                frmFatt.DC_c = checkDouble(mobjDatiValori(75))
                frmFatt.DC_d = checkDouble(mobjDatiValori(76))
                frmFatt.Cop_a = checkDouble(mobjDatiValori(77))
                frmFatt.Cop_b = checkDouble(mobjDatiValori(78))
                frmFatt.Cop_c = checkDouble(mobjDatiValori(79))
                frmFatt.Cop_d = checkDouble(mobjDatiValori(80))
                frmFatt.Copp_a = checkDouble(mobjDatiValori(81))
                frmFatt.Copp_b = checkDouble(mobjDatiValori(82))
                frmFatt.Copp_c = checkDouble(mobjDatiValori(83))
                frmFatt.Copp_d = checkDouble(mobjDatiValori(84))
                frmFatt.EditCrFCop = checkBool(mobjDatiValori(85))
                frmFatt.CR_a = checkDouble(mobjDatiValori(86))
                frmFatt.CR_b = checkDouble(mobjDatiValori(87))
                frmFatt.CR_c = checkDouble(mobjDatiValori(88))
                frmFatt.CR_d = checkDouble(mobjDatiValori(89))
                frmFatt.fCOP_a = checkDouble(mobjDatiValori(90))
                frmFatt.fCOP_b = checkDouble(mobjDatiValori(91))
                frmFatt.fCOP_c = checkDouble(mobjDatiValori(92))
                frmFatt.fCOP_d = checkDouble(mobjDatiValori(93))

                ' On OK every field read above is written back under the same key. The list of
                ' reads and the list of writes have to change together.
                If frmFatt.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                    grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmFatt.FattCorr
                    ' The label shows which method field 94 now holds. eFattoriCorr is shown as
                    ' "UNI/TS 11300-4" and anything else as "UNI EN 14825".
                    If frmFatt.TipoCalcolo = ePompeCaloreTipoCalcoloCoeffCorr.eFattoriCorr Then
                        DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = "UNI/TS 11300-4"
                    Else
                        DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = "UNI EN 14825"
                    End If
                    mobjDatiValori(28) = frmFatt.EditFattCorr
                    mobjDatiValori(70) = frmFatt.FattCorr00
                    mobjDatiValori(29) = frmFatt.FattCorr01
                    mobjDatiValori(30) = frmFatt.FattCorr02
                    mobjDatiValori(31) = frmFatt.FattCorr03
                    mobjDatiValori(32) = frmFatt.FattCorr04
                    mobjDatiValori(33) = frmFatt.FattCorr05
                    mobjDatiValori(34) = frmFatt.FattCorr06
                    mobjDatiValori(35) = frmFatt.FattCorr07
                    mobjDatiValori(36) = frmFatt.FattCorr08
                    mobjDatiValori(37) = frmFatt.FattCorr09
                    mobjDatiValori(38) = frmFatt.FattCorr10
                    mobjDatiValori(39) = frmFatt.EditAllFattCorr
                    mobjDatiValori(94) = frmFatt.TipoCalcolo
                    mobjDatiValori(71) = frmFatt.EditPdes
                    mobjDatiValori(72) = frmFatt.Pdes
                    mobjDatiValori(73) = frmFatt.DC_a
                    mobjDatiValori(74) = frmFatt.DC_b
                    mobjDatiValori(75) = frmFatt.DC_c
                    mobjDatiValori(76) = frmFatt.DC_d
                    mobjDatiValori(77) = frmFatt.Cop_a
                    mobjDatiValori(78) = frmFatt.Cop_b
                    mobjDatiValori(79) = frmFatt.Cop_c
                    mobjDatiValori(80) = frmFatt.Cop_d
                    mobjDatiValori(81) = frmFatt.Copp_a
                    mobjDatiValori(82) = frmFatt.Copp_b
                    mobjDatiValori(83) = frmFatt.Copp_c
                    mobjDatiValori(84) = frmFatt.Copp_d
                    mobjDatiValori(85) = frmFatt.EditCrFCop
                    mobjDatiValori(86) = frmFatt.CR_a
                    mobjDatiValori(87) = frmFatt.CR_b
                    mobjDatiValori(88) = frmFatt.CR_c
                    mobjDatiValori(89) = frmFatt.CR_d
                    mobjDatiValori(90) = frmFatt.fCOP_a
                    mobjDatiValori(91) = frmFatt.fCOP_b
                    mobjDatiValori(92) = frmFatt.fCOP_c
                    mobjDatiValori(93) = frmFatt.fCOP_d
                End If
                frmFatt.Dispose()
            End If
        ElseIf meArchivio = eArcDB.PompeCalore AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 10 Then
            'scambiatori: potenza attiva e (COP-1)/COP (EER e EER/(EER+1))
            Dim frmEER As New frmPompaCaloreEER(mobjTabella.DataBase.ArcReadOnly)
            ' Heat-pump field 10 uses ten EER values in fields 42 to 51. Indices 0 to 3 are always
            ' editable. Edit flags for indices 4 to 9 come from fields 52 to 57, and only those
            ' six flags are stored back. On OK row 10 shows PrestEER(0), while all ten values go
            ' to the dictionary.
            frmEER.TipoSorgenteInterna = meTipoSorgCalda

            frmEER.PrestEER(0) = checkDouble(mobjDatiValori(42))
            frmEER.PrestEER(1) = checkDouble(mobjDatiValori(43))
            frmEER.PrestEER(2) = checkDouble(mobjDatiValori(44))
            frmEER.PrestEER(3) = checkDouble(mobjDatiValori(45))
            frmEER.PrestEER(4) = checkDouble(mobjDatiValori(46))
            frmEER.PrestEER(5) = checkDouble(mobjDatiValori(47))
            frmEER.PrestEER(6) = checkDouble(mobjDatiValori(48))
            frmEER.PrestEER(7) = checkDouble(mobjDatiValori(49))
            frmEER.PrestEER(8) = checkDouble(mobjDatiValori(50))
            frmEER.PrestEER(9) = checkDouble(mobjDatiValori(51))

            frmEER.EditPrestEER(0) = True
            frmEER.EditPrestEER(1) = True
            frmEER.EditPrestEER(2) = True
            frmEER.EditPrestEER(3) = True
            frmEER.EditPrestEER(4) = checkBool(mobjDatiValori(52))
            frmEER.EditPrestEER(5) = checkBool(mobjDatiValori(53))
            frmEER.EditPrestEER(6) = checkBool(mobjDatiValori(54))
            frmEER.EditPrestEER(7) = checkBool(mobjDatiValori(55))
            frmEER.EditPrestEER(8) = checkBool(mobjDatiValori(56))
            frmEER.EditPrestEER(9) = checkBool(mobjDatiValori(57))
            If frmEER.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(GetIndiceRiga(10)).Cells("colVal").Value = frmEER.PrestEER(0)
                mobjDatiValori(42) = frmEER.PrestEER(0)
                mobjDatiValori(43) = frmEER.PrestEER(1)
                mobjDatiValori(44) = frmEER.PrestEER(2)
                mobjDatiValori(45) = frmEER.PrestEER(3)
                mobjDatiValori(46) = frmEER.PrestEER(4)
                mobjDatiValori(47) = frmEER.PrestEER(5)
                mobjDatiValori(48) = frmEER.PrestEER(6)
                mobjDatiValori(49) = frmEER.PrestEER(7)
                mobjDatiValori(50) = frmEER.PrestEER(8)
                mobjDatiValori(51) = frmEER.PrestEER(9)

                mobjDatiValori(52) = frmEER.EditPrestEER(4)
                mobjDatiValori(53) = frmEER.EditPrestEER(5)
                mobjDatiValori(54) = frmEER.EditPrestEER(6)
                mobjDatiValori(55) = frmEER.EditPrestEER(7)
                mobjDatiValori(56) = frmEER.EditPrestEER(8)
                mobjDatiValori(57) = frmEER.EditPrestEER(9)
            End If
            frmEER.Dispose()
        ElseIf meArchivio = eArcDB.PompeCalore AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 9 Then
            'scambiatori: COP/GUE
            Dim SorgentiCalda11300 As eTipoSorgenteCalda11300
            ' Heat-pump field 9 reads cut-off temperatures from rows 5 and 6 for the hot side and
            ' rows 3 and 4 for the cold side. Row 69 supplies the generator temperature for
            ' absorption pumps only. Field 58 equal to 1 selects the analytic method.
            Dim frmCOP As New frmPompaCalCOP_GUE(mobjTabella.DataBase.ArcReadOnly)
            frmCOP.TipoPompa = meTipoPompa
            frmCOP.TempSorgCaldaMinCutOff = checkDouble(grdDati.Rows(GetIndiceRiga(5)).Cells("colVal").Value)
            frmCOP.TempSorgCaldaMaxCutOff = checkDouble(grdDati.Rows(GetIndiceRiga(6)).Cells("colVal").Value)
            frmCOP.TempSorgFreddaMinCutOff = checkDouble(grdDati.Rows(GetIndiceRiga(3)).Cells("colVal").Value)
            frmCOP.TempSorgFreddaMaxCutOff = checkDouble(grdDati.Rows(GetIndiceRiga(4)).Cells("colVal").Value)
            If meTipoPompa = eTipoPompaCalore11300.ePompaCaloreAssorbimento Then
                frmCOP.TempGeneratore = checkDouble(grdDati.Rows(GetIndiceRiga(69)).Cells("colVal").Value)
            End If
            frmCOP.MetodoAnalitico = (CInt(mobjDatiValori(58)) = 1)
            ' Electric pumps use row 7 with the strCOP label and every other type uses row 8 with
            ' strGUE. The same split later decides which row is written back.
            If meTipoPompa = eTipoPompaCalore11300.ePompaCaloreElettrica Then
                frmCOP.COP_GUE_Descr = My.Resources.strCOP
                frmCOP.COP_GUE = checkDouble(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value)
            Else
                frmCOP.COP_GUE_Descr = My.Resources.strGUE
                frmCOP.COP_GUE = checkDouble(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value)
            End If
            frmCOP.Pu = checkDouble(grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value)
            ' Only the two low bits of mintServizio pass. Example: 6 And 3 gives 2, so with an
            ' external hot source the source is eAria. 5 And 3 gives 1 and 3 And 3 gives 3, both
            ' with bit 1 set, so the source is eRete. An internal hot source always gives eAcqua,
            ' and with 0 no branch assigns, leaving the default.
            frmCOP.Servizi = CUInt(Me.mintServizio And &H3)
            If meTipoSorgCalda = eTipoSorgenteEsternaInterna.eSorgenteInterna Then
                SorgentiCalda11300 = eTipoSorgenteCalda11300.eAcqua
            ElseIf frmCOP.Servizi = 2 Then
                SorgentiCalda11300 = eTipoSorgenteCalda11300.eAria
            ElseIf frmCOP.Servizi And 1 Then
                SorgentiCalda11300 = eTipoSorgenteCalda11300.eRete
            End If

            'tabella condizioni di riferimento
            Call GetTempFreddeCaldeCalcoloAnaliticoCOP_GUE(meTipoSorgFredda, SorgentiCalda11300, frmCOP.Servizi, frmCOP.Valoriθf, frmCOP.Valoriθc)

            ' The reference arrays Valoriθf and Valoriθc were filled just above from the
            ' cold-source kind, the hot source chosen here and the services. Lookups use the EC
            ' archive type when the database flag is set and US otherwise.
            Dim Codice As Integer = CInt(txtCodice.TextL)
            Dim ArcType As eArcType = CType(IIf(mobjTabella.DataBase.Valvano, eArcType.EC, eArcType.US), eArcType)

            ' The analytic grid holds at most 4 cold points by 3 hot points; with only 2 cold
            ' temperatures, K1 stops at 1. Each point filters the detail table on columns 1
            ' (code), 4 (cold temperature) and 5 (hot temperature). A record found there supplies
            ' column 3 as the value and column 2 as Pu; a missing one leaves that cell unset.
            If frmCOP.MetodoAnalitico Then
                For K1 As Integer = 0 To 3
                    If frmCOP.Valoriθf.GetLength(0) > K1 Then
                        For K2 As Integer = 0 To 2
                            If frmCOP.Valoriθc.GetLength(0) > K2 Then
                                FiltraDati(eArcDB.PompeCalore, eArcTable.Dettagli, ArcType, String.Format("@{0}@={1} AND @{2}@={3} AND @{4}@={5}", 1, Codice, 4, SqlFormatField(frmCOP.Valoriθf(K1), VariantType.Double), 5, SqlFormatField(frmCOP.Valoriθc(K2), VariantType.Double)), "")
                                If currentRecord IsNot Nothing Then
                                    frmCOP.Valori(K1, K2) = checkDouble(currentRecord(3))
                                    frmCOP.ValoriPu(K1, K2) = checkDouble(currentRecord(2))
                                End If
                            End If
                        Next
                    End If
                Next
            End If
            frmCOP.TempSorgFredda = checkInt(mobjDatiValori(59))
            frmCOP.TempSorgCalda = checkInt(mobjDatiValori(60))

            If frmCOP.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                ' The reference table is saved only for US archives with the analytic option
                ' checked. All CONDRIF3102 rows for this page are deleted first, then one row is
                ' inserted for each cold and hot pair, so 4 by 3 temperatures give 12 rows. The
                ' columns match the read loop: 3 holds the value, 2 holds Pu, and 4 and 5 hold the
                ' temperatures.
                If ArcType = eArcType.US AndAlso frmCOP.optCalcAnalit.Checked = True Then
                    eseguiComandoSQL(String.Format("DELETE FROM [CONDRIF3102] WHERE Pagina={0}", Codice), USConnection)
                    If frmCOP.Valoriθf.GetLength(0) > 0 AndAlso frmCOP.Valoriθc.GetLength(0) > 0 Then
                        For i1 As Integer = 0 To frmCOP.Valoriθf.GetUpperBound(0)
                            For i2 As Integer = 0 To frmCOP.Valoriθc.GetUpperBound(0)
                                Dim mcrElemArch As New Hashtable
                                mcrElemArch(0) = DirectCast(DirectCast(TabArchivi(checkArcType(eArcType.US, eArcDB.PompeCalore)), clsGenericArchive).TrovaTabella(eArcTable.Dettagli), clsTabCondRifPompeCalore).NuovaChiave
                                mcrElemArch(1) = Codice
                                mcrElemArch(4) = frmCOP.Valoriθf(i1)
                                mcrElemArch(5) = frmCOP.Valoriθc(i2)
                                mcrElemArch(3) = frmCOP.Valori(i1, i2)
                                mcrElemArch(2) = frmCOP.ValoriPu(i1, i2)

                                InsertDato(eArcDB.PompeCalore, eArcTable.Dettagli, mcrElemArch)
                            Next
                        Next
                    End If
                End If

                ' Field 58 stores eAnalitico or eSemplificato, and the setup above compares it
                ' with 1.
                If frmCOP.MetodoAnalitico Then
                    mobjDatiValori(58) = ePompeCaloreMetodoCalcolo.eAnalitico
                Else
                    mobjDatiValori(58) = ePompeCaloreMetodoCalcolo.eSemplificato
                End If
                ' In analytic mode the COP or GUE cell and the Pu cell get 0.0 and display range
                ' text built from the stored table. In simplified mode they hold the dialog
                ' values, and DisplayValue is set to Nothing.
                If meTipoPompa = eTipoPompaCalore11300.ePompaCaloreElettrica Then
                    If frmCOP.MetodoAnalitico Then
                        grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = 0.0
                        DirectCast(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(CInt(txtCodice.TextL), meArcType)
                    Else
                        grdDati.Rows(GetIndiceRiga(7)).Cells("colVal").Value = frmCOP.COP_GUE
                        DirectCast(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = Nothing
                    End If
                Else
                    If frmCOP.MetodoAnalitico Then
                        grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = 0.0
                        DirectCast(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(CInt(txtCodice.TextL), meArcType)
                    Else
                        grdDati.Rows(GetIndiceRiga(8)).Cells("colVal").Value = frmCOP.COP_GUE
                        DirectCast(grdDati.Rows(GetIndiceRiga(8)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = Nothing
                    End If
                End If
                If frmCOP.MetodoAnalitico Then
                    grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = 0.0
                    DirectCast(grdDati.Rows(GetIndiceRiga(9)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = GetPompaCalorePuRange(CInt(txtCodice.TextL), meArcType)
                Else
                    grdDati.Rows(GetIndiceRiga(9)).Cells("colVal").Value = frmCOP.Pu
                    DirectCast(grdDati.Rows(GetIndiceRiga(9)).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = Nothing
                End If
                ' The chosen cold and hot source temperatures go to fields 59 and 60 in both
                ' modes.
                mobjDatiValori(59) = frmCOP.TempSorgFredda
                mobjDatiValori(60) = frmCOP.TempSorgCalda
            End If
            frmCOP.Dispose()
        ElseIf (meArchivio = eArcDB.Vari AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4) OrElse (meArchivio = eArcDB.Valvole AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5) OrElse (meArchivio = eArcDB.VentilConv AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 8) OrElse (meArchivio = eArcDB.Collettori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3) OrElse (meArchivio = eArcDB.ValvoleSicurezza AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5) Then
            'ventilconvettori, UTA, generatori, pompe: coefficienti k
            'ks: kp1*Δp1 = kp*Δp
            'kt: kt1 = kt*(Δp/Δp1)^(1/2)
            Dim Kp1 As Double = checkDouble(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
            ' In the k branch the clicked cell holds k. The Select covers exactly the five
            ' archives that the ElseIf admits, so the exponent row and the pressure-drop and flow
            ' field numbers are always assigned.
            Dim iRiga1 As Integer
            Dim CampoDP1 As Integer
            Dim CampoPortata1 As Integer
            Dim DP1 As Double
            Dim Portata1 As Double
            Select Case meArchivio
                Case eArcDB.Vari
                    iRiga1 = GetIndiceRiga(5)   'Exponent
                    CampoDP1 = 22   'PressureDrop
                    CampoPortata1 = 23  'NominalFlowRate
                Case eArcDB.Valvole
                    iRiga1 = GetIndiceRiga(6)   'Exponent2
                    CampoDP1 = 37   'PressureDrop2
                    CampoPortata1 = 38  'NominalFlowRate2
                Case eArcDB.VentilConv
                    iRiga1 = GetIndiceRiga(9)   'Exponent2
                    CampoDP1 = 37   'PressureDrop2
                    CampoPortata1 = 38  'NominalFlowRate2
                Case eArcDB.Collettori
                    iRiga1 = GetIndiceRiga(4)   'Exponent
                    CampoDP1 = 22   'PressureDrop
                    CampoPortata1 = 23  'NominalFlowRate
                Case eArcDB.ValvoleSicurezza
                    iRiga1 = GetIndiceRiga(26)   'Exponent
                    CampoDP1 = 27   'PressureDrop
                    CampoPortata1 = 28  'NominalFlowRate
            End Select
            ' The exponent comes from the grid, and the pressure drop and flow from the
            ' dictionary. frmK opens in k mode (second argument False), with pressure drop in daPa
            ' and flow in kg/h.
            Dim espo1 As Double = checkDouble(grdDati.Rows(iRiga1).Cells("colVal").Value)
            DP1 = checkDouble(mobjDatiValori(CampoDP1))
            Portata1 = checkDouble(mobjDatiValori(CampoPortata1))
            Dim fraKP As New frmK(mobjTabella.DataBase.ArcReadOnly, False, DP1, Portata1, espo1, Kp1, eDpUM.daPa, ePortataUM.kg_h)
            ' On OK the k text, the exponent, the pressure drop and the flow are all written back.
            ' Either dictionary field is added if the record did not hold it yet.
            If fraKP.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = fraKP.txtK.TextD
                grdDati.Rows(iRiga1).Cells("colVal").Value = fraKP.Esponente
                If mobjDatiValori.ContainsKey(CampoDP1) Then
                    mobjDatiValori(CampoDP1) = fraKP.DP
                Else
                    mobjDatiValori.Add(CampoDP1, fraKP.DP)
                End If
                If mobjDatiValori.ContainsKey(CampoPortata1) Then
                    mobjDatiValori(CampoPortata1) = fraKP.Portata
                Else
                    mobjDatiValori.Add(CampoPortata1, fraKP.Portata)
                End If
            End If
            fraKP.Dispose()


        ElseIf (meArchivio = eArcDB.Generatori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 12) OrElse _
            (meArchivio = eArcDB.Refrigeratori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7) OrElse _
            (meArchivio = eArcDB.Scambiatori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5) OrElse _
            (meArchivio = eArcDB.PompeCalore AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 66) OrElse _
            (meArchivio = eArcDB.UTA AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2) OrElse _
            (meArchivio = eArcDB.UTA AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3) OrElse _
            (meArchivio = eArcDB.UTA AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4) OrElse _
            (meArchivio = eArcDB.PannSoffitto AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 14) OrElse _
            (meArchivio = eArcDB.Valvole AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 44) Then
            'coefficienti k e kt: k
            Dim ktori As Double = checkDouble(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
            ' In the kt branch the exponent is fixed at 2.0 and frmK is opened with True for kt
            ' mode. Unlike the k branch, the exponent is never written back.
            Dim Exponent As Double = 2.0  ' formula kt
            Dim CampoDP1 As Integer
            Dim CampoPortata1 As Integer
            ' Each archive has its own pressure-drop and flow field pair. For UTA the clicked code
            ' picks the pair: 2 gives fields 24 and 25, 3 gives 26 and 27, 4 gives 28 and 29.
            Select Case meArchivio
                Case eArcDB.Generatori
                    CampoDP1 = 45
                    CampoPortata1 = 46
                Case eArcDB.Refrigeratori
                    CampoDP1 = 24
                    CampoPortata1 = 25
                Case eArcDB.Scambiatori
                    CampoDP1 = 27
                    CampoPortata1 = 28
                Case eArcDB.PompeCalore
                    CampoDP1 = 67
                    CampoPortata1 = 68
                Case eArcDB.UTA
                    If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2 Then  'valvole a miscela
                        CampoDP1 = 24   'PressureDrop
                        CampoPortata1 = 25  'NominalFlowRate
                    ElseIf checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 3 Then  'valvole a tre vie
                        CampoDP1 = 26   'PressureDrop3vie
                        CampoPortata1 = 27  'NominalFlowRate3vie
                    ElseIf checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 Then  'valvole a quattro vie
                        CampoDP1 = 28   'PressureDrop4vie
                        CampoPortata1 = 29  'NominalFlowRate4vie
                    End If
                Case eArcDB.PannSoffitto
                    CampoDP1 = 15
                    CampoPortata1 = 16
                Case eArcDB.Valvole
                    CampoDP1 = 46
                    CampoPortata1 = 47
            End Select
            Dim DP1 As Double = checkDouble(mobjDatiValori(CampoDP1))
            Dim Portata1 As Double = checkDouble(mobjDatiValori(CampoPortata1))
            Dim fraKt As New frmK(mobjTabella.DataBase.ArcReadOnly, True, DP1, Portata1, Exponent, ktori, eDpUM.daPa, ePortataUM.kg_h)
            ' The write-back matches the k branch: the k text goes to the clicked cell, and the
            ' two dictionary fields are updated or added.
            If fraKt.ShowDialog = DialogResult.OK AndAlso Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = fraKt.txtK.TextD
                If mobjDatiValori.ContainsKey(CampoDP1) Then
                    mobjDatiValori(CampoDP1) = fraKt.DP
                Else
                    mobjDatiValori.Add(CampoDP1, fraKt.DP)
                End If
                If mobjDatiValori.ContainsKey(CampoPortata1) Then
                    mobjDatiValori(CampoPortata1) = fraKt.Portata
                Else
                    mobjDatiValori.Add(CampoPortata1, fraKt.Portata)
                End If
            End If
            fraKt.Dispose()
        ElseIf ((meArchivio = eArcDB.Generatori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 30) OrElse _
            (meArchivio = eArcDB.Refrigeratori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 17) OrElse _
            (meArchivio = eArcDB.PompeCalore AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 65) OrElse _
            (meArchivio = eArcDB.Pannelli AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2) OrElse _
            (meArchivio = eArcDB.Tubi AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 8)) AndAlso _
            Not mobjTabella.DataBase.ArcReadOnly Then
            'kv: tasto Calcolo Kv
            mobjCellaTemp = grdDati.Rows(e.RowIndex).Cells("colVal")
            ' The Kv command works like the generator menu above: the clicked cell is kept in
            ' mobjCellaTemp and objContMenuScelta opens at the right edge of its editing control,
            ' in form coordinates.
            Dim posizione As Point = DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.Location
            posizione.X += DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.Width
            posizione = DirectCast(mobjCellaTemp, UecTextDataGridViewCell).InternalControl.PointToScreen(posizione)
            posizione = Me.PointToClient(posizione)
            objContMenuScelta.Show(Me, posizione)

        ElseIf ((meArchivio = eArcDB.Generatori AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 32) OrElse _
        (meArchivio = eArcDB.Pannelli AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5) OrElse _
            (meArchivio = eArcDB.Vasi AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7)) AndAlso _
            Not mobjTabella.DataBase.ArcReadOnly Then
            ' The yes/no flag is inverted on each click, so False becomes True and shows strSi,
            ' and True becomes False and shows strNo.
            Dim sceltaS As Boolean = Not checkBool(grdDati.Rows(e.RowIndex).Cells("colVal").Value)
            If sceltaS Then
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
            Else
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
            End If
            grdDati.Rows(e.RowIndex).Cells("colVal").Value = sceltaS
            ' For radiant panels, rows 6 and 7 are editable only while the flag is True.
            If meArchivio = eArcDB.Pannelli Then
                DirectCast(grdDati.Rows(GetIndiceRiga(6)).Cells("colVal"), UecTextDataGridViewCell).UecReadOnly = Not sceltaS
                DirectCast(grdDati.Rows(GetIndiceRiga(7)).Cells("colVal"), UecTextDataGridViewCell).UecReadOnly = Not sceltaS
            End If
        ElseIf meArchivio = eArcDB.Anagrafiche AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = maeCampiFissi(8) Then
            ' The registry notes field (code equal to maeCampiFissi(8)) opens with the current
            ' text. On OK in a writable archive, the text of the rich text box replaces the cell
            ' value.
            Dim frmNote As New frmNote(checkString(grdDati.Rows(e.RowIndex).Cells("colVal").Value), mobjTabella.DataBase.ArcReadOnly)
            If frmNote.ShowDialog = DialogResult.OK And Not mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmNote.rtbNote.Text
            End If
            frmNote.Dispose()
        ElseIf meArchivio = eArcDB.Anagrafiche AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 25 Then
            ' Registry field 25 holds a date, and the cell value must convert through CDate. On OK
            ' the cell stores the chosen date and shows it in short date form for the current
            ' culture.
            Dim frmD As New frmData(CDate(grdDati.Rows(e.RowIndex).Cells("colVal").Value))
            If frmD.ShowDialog = DialogResult.OK And Not mobjTabella.DataBase.ArcReadOnly Then
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = frmD.Valore.ToShortDateString
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = frmD.Valore
            End If
            frmD.Dispose()
        ElseIf IsCampoTipoImpiego(meArchivio, GetCodiceTabella(), checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value)) Then
            'dialog finestra scelta impieghi
            Dim ImpiegoCantiere As Integer = 0
            ' ImpiegoCantiere seeds the usage dialog. For the fixed field maeCampiFissi(9) it is
            ' read from the Impiego column of this archive's group table for the group page. For
            ' registry field 18 it is column 16 of the group record filtered on column 0. It stays
            ' 0 when neither case applies or no record is found.
            If checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = maeCampiFissi(9) Then
                ImpiegoCantiere = checkInt(SqlFieldEx(mobjTabella.DataBase.DBConnection, "SELECT Impiego FROM " & mobjTabella.DataBase.TabGruppi.Name & " WHERE Pagina = " & SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer)))
            ElseIf meArchivio = eArcDB.Anagrafiche AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 18 Then
                If FiltraDati(eArcDB.Anagrafiche, eArcTable.Gruppi, meArcType, String.Format("@{0}@={1}", 0.ToString.Trim, SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer)), "") Then
                    If currentRecord IsNot Nothing Then
                        ImpiegoCantiere = checkInt(currentRecord(16))
                    End If 'se ImpiegoCantiere è definito allora il dialog iniziato su ragione sociale cantiere 
                End If
            End If
            ' The dialog receives the archive, table code, field code, current usage value,
            ' read-only flag and ImpiegoCantiere, and takes its title from the row description.
            Dim opt As New frmImpieghi(meArchivio, GetCodiceTabella(), checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value), checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value), mobjTabella.DataBase.ArcReadOnly, ImpiegoCantiere)

            opt.Text = checkString(grdDati.Rows(e.RowIndex).Cells("colDesc").Value)

            If opt.ShowDialog = DialogResult.OK Then
                ' The display text is rebuilt from the new Impieghi through creaStrImpieghi, while
                ' the cell value stores Impieghi itself. For registry field 18, the enabled state
                ' of the dependent cells is then recomputed.
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(meArchivio, GetCodiceTabella(), checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value), opt.Impieghi)
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = opt.Impieghi

                If meArchivio = eArcDB.Anagrafiche AndAlso checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 18 Then
                    AbilitaCelleElementoAnagrafiche(DirectCast(mobjTabella, clsTabElementiAnagraf), grdDati)
                End If
            End If
            opt.Dispose()
        End If
    End Sub

End Class
End Namespace

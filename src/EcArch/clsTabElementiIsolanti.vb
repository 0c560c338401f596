' Exposes the Isolanti archive's Elementi table as a grid-backed list with a field map and detail
' and insert dialogs. createHelper fills mobjCaratterizzazione with one TabHelper per column,
' keyed by its eArcIsolTi value, and every other method finds columns and types through that map.
' The Spessori field always shows either its text or strSpessLibero when empty; loadData, the
' thickness dialog path in ViewExecuteCommand and UpdateFieldDisplayValue all apply that same
' rule. ShowInsertForm writes a provisional record before opening the dialog, then either updates
' it on OK or removes it otherwise.
Imports EcArch
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports System.Data.Common
Namespace EcArch
''' <summary>
''' Elements table for the Isolanti archive; it adds thickness (Spessori) handling on top of the
''' shared element-table behaviour.
''' </summary>
Friend Class clsTabElementiIsolanti
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Binds this instance to the Isolanti database and its Elementi table; the other arguments
    ''' pass unchanged to the base.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Isolanti, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

    ''' <summary>
    ''' The map is cleared before filling because Add rejects a key already present, so this method
    ''' can run again without failing.
    ''' </summary>
    Public Overloads Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        mobjCaratterizzazione.Clear()
        ' AltroAmbiente is read by name in loadData for the Ambienti text and queried again by the
        ' Ambienti command.
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.AltroAmbiente),
                                New TabHelper("AltroAmbiente", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Ambienti),
                         New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.CampoTemp),
                         New TabHelper("CampoTemp", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Certificazione),
                        New TabHelper("Certificazione", vbString, False, False, False))
        ' Codice is the primary key used to find, update and remove records in the detail, insert
        ' and command paths.
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Codice),
                                New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Conduttivita),
                                New TabHelper("Conduttivita", VariantType.Double, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIsolTi.FuoriProduzione),
                         New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))

        ' PathFileIMG, Note and Scheda are shown in the grid as yes/no markers only.
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.PathFileIMG),
                        New TabHelper("PathFileIMG", vbString, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Materiale),
                         New TabHelper("Materiale", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Norme),
                         New TabHelper("Norme", vbString, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Note),
                         New TabHelper("Note", vbString, False, False, False))
        ' Pagina receives the group id on insert.
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Pagina),
                         New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Prezzo),
                        New TabHelper("Prezzo", vbString, False, False, False))
        ' Spessori holds the thickness text written back by frmSpessoreIsolanti; an empty value is
        ' displayed as strSpessLibero.
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Spessori),
                        New TabHelper("Spessori", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Scheda),
                           New TabHelper("Scheda", vbString, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Costo),
                           New TabHelper("Costo", vbString, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Modello),
                          New TabHelper("Modello", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIsolTi.Serie),
                           New TabHelper("Serie", vbString, False, False, False))

        ' Runs last, once every field is in the map.
        createCols(eArcDB.Isolanti, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Replaces the grid content with the reader's records. The header list gets the strCod caption
    ''' followed by one Codice per record, and Tuple gets one cloned row per record.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objDGrow As DataGridViewRow
        Dim blnFuoriProduzione As Boolean = False

        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)


        'carica le righe estraendo i dati dal dbdatareader e inserendoli nel datagridview
        While robjDBReader.Read
            ' A fresh copy of the template row for each record, so rows never share cells.
            objDGrow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

            ' Computed once per record and applied to every mapped cell of that row through
            ' SetCellColors.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            'setta i valori delle caratterizzazioni
            'estraendoli dalla reader dataset
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                Dim objCampo As TabHelper
                objCampo = CType(objCurrent.Value, TabHelper)

                ' verifica che  la posizione sia valida
                If CInt(objCampo.Position) >= 0 Then
                    Select Case CType(objCurrent.Key, eArcIsolTi)
                        Case eArcIsolTi.Ambienti
                            ' The display text combines the Ambienti integer with AltroAmbiente,
                            ' while Value keeps the converted integer.
                            CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = _
                            creaStrAmbienti(checkInt(robjDBReader(objCampo.NomeCampo)), _
                                            checkString(robjDBReader("AltroAmbiente")))
                            CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = _
                                                    checkNull(robjDBReader(objCampo.NomeCampo), objCampo.TipoCampo)
                        Case eArcIsolTi.PathFileIMG, eArcIsolTi.Note, eArcIsolTi.Scheda
                            ' DBNull and empty text both count as absent and show strNo with an
                            ' empty Value; anything else shows strSi and keeps the raw content as
                            ' Value.
                            If Not robjDBReader(objCampo.NomeCampo) Is System.DBNull.Value AndAlso
                            Not robjDBReader(objCampo.NomeCampo).ToString.Equals(String.Empty) Then

                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = robjDBReader(objCampo.NomeCampo)
                            Else
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = String.Empty
                            End If
                        Case eArcIsolTi.Spessori
                            ' Value always holds the checkString text. The display repeats it when
                            ' non-empty; for an empty value it shows strSpessLibero while Value
                            ' stays "".
                            objDGrow.Cells(CInt(objCampo.Position)).Value = checkString(robjDBReader(objCampo.NomeCampo))
                            If checkString(robjDBReader(objCampo.NomeCampo)).Length > 0 Then
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = _
                                 checkString(robjDBReader(objCampo.NomeCampo))
                            Else
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = My.Resources.strSpessLibero

                            End If
                        Case Else
                            ' Remaining fields store the reader value converted by checkNull to
                            ' the field's declared type.
                            objDGrow.Cells(CInt(objCampo.Position)).Value = checkNull(robjDBReader(objCampo.NomeCampo), objCampo.TipoCampo)
                    End Select
                    ' imposta il colore di sfondo della cella
                    SetCellColors(objDGrow.Cells(CInt(objCampo.Position)), blnFuoriProduzione)
                End If


            Next


            'aggiuni alla relazione il valore della chiave primaria
            Tuple.Add(objDGrow)
        End While
    End Sub

    ''' <summary>
    ''' Loads the record whose key is in the row's Codice cell, taking the first SelectDato result.
    ''' It opens the form in Valvano or user mode according to DataBase.Valvano. The And makes the
    ''' dialog run even on a read-only archive; the result is True only for OK on a writable one.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim objDettagli As frmDettagliElemento
        Dim hshValori As Hashtable
        Dim intChiaveprimaria As Integer
        Dim blnRowInserita As Boolean = False

        'recupera la chiave primaria nn è necessario effettuare controlli
        intChiaveprimaria = checkInt(vobjRow.Cells(CInt(infoTabella(eArcIsolTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        'recupera i dati della caratteristica indicata nella griglia dalla struttura DATI
        hshValori = SelectDato(intChiaveprimaria)(0)
        'crea il form di dettagli
        objDettagli = New frmDettagliElemento(eArcDB.Isolanti, mobjCaratterizzazione, hshValori, _
                                                CInt(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente)), _
                                                vintIDDitta, vobjGridElementi)
        'mette in visualizazzione il form
        If (objDettagli.ShowDialog = Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            blnRowInserita = True
        End If
        ' Forms shown with ShowDialog stay undisposed after closing, so disposal is explicit.
        objDettagli.Dispose()

        Return blnRowInserita
    End Function

    ''' <summary>
    ''' Inserts a record with the new key and group id before the dialog opens, so the record
    ''' already exists while the user edits it. OK overwrites it with the dialog values; any other
    ''' result deletes it by key. A key of zero or less from NuovaChiave skips all of this and
    ''' returns False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGridElementi As DataGridView) As Boolean
        Dim hshValori As Hashtable = New Hashtable
        Dim objDettagli As frmDettagliElemento
        Dim intNuovaChiave As Integer
        Dim blnRowInserita As Boolean = False

        intNuovaChiave = NuovaChiave
        If intNuovaChiave > 0 Then
            'crea l'hash table con il valore di default
            hshValori(CInt(eArcIsolTi.Codice)) = intNuovaChiave
            ' Only Codice and Pagina are set at this point; the remaining fields are left out of
            ' the first insert.
            hshValori(CInt(eArcIsolTi.Pagina)) = vintIDGruppo
            'inserisce il record se nn ci sono campi obbligatori vuoti
            InsertDato(hshValori)
            'crea il form di dettagli passand0 dai valori di default
            objDettagli = New frmDettagliElemento(eArcDB.Isolanti, mobjCaratterizzazione, hshValori, _
                                                eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            'mette in visualizazzione il form
            If objDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then
                'Hashtable temporanea per l'inserimento nella dt del valore modificato
                'altrimenti la richiamata nn funziona perchè passo l'hasH per riferimento
                'aggiorna il record inserito in precendeza
                hshValori = New Hashtable(objDettagli.Valori)
                ' The filter is "@", the numeric value of the Codice enum member, "@=" and the
                ' key; with key 57 it ends in "@=57". The key is read from the copied dialog
                ' values, not from the seed table.
                UpdateDato(hshValori, "@" & CStr(eArcIsolTi.Codice) & "@=" & checkString(hshValori(CInt(eArcIsolTi.Codice))))
                'aggiorna la vista

                UpdateView(vobjRow, hshValori)
                ' Set only after both the update and the view refresh have run.
                blnRowInserita = True
            Else
                ' elimina il record eventualmente creato per le prove
                RemoveDato(checkInt(hshValori(CInt(eArcIsolTi.Codice))))
            End If
            ' Runs on both the OK and the cancel path, after the record has been updated or
            ' removed.
            objDettagli.Dispose()
        End If
        ' False when no key was obtained or the dialog was not confirmed.
        Return blnRowInserita
    End Function
    ''' <summary>
    ''' Procedura richiamata per gestire l'apertura di relazioni
    ''' Impostando i dati per gli Id e quindi eseguendo un OpenRelation
    ''' </summary>
    ''' <param name="vintCampo"></param>
    ''' <param name="vobjROw"></param>
    ''' <param name="GruppiTbl"></param>
    ''' <param name="ElementsGrid"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                           ByVal vobjGRuppiRow As DataGridViewRow, _
                                           Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        ' Filled only by the Ambienti branch.
        Dim strValore As String
        ' Field codes without a case here trigger nothing.
        Select Case CType(vintCampo, eArcIsolTi)
            Case eArcIsolTi.Ambienti
                ' Queries AltroAmbiente for the record whose codice is the integer in the row's
                ' Codice cell.
                strValore = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & _
                                                 CStr(checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcIsolTi.Codice)), TabHelper).Position).Value)), _
                                                 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcIsolTi.AltroAmbiente, vobjROw, strValore)
            ' The image command receives the name of the table returned by TrovaTabella(0).
            Case eArcIsolTi.PathFileIMG
                'recupera il nome della tabella primaria
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcIsolTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcIsolTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcIsolTi.AltroAmbiente, vobjROw, "")
            ' The thickness dialog gets the record key, the table at index 2 cast to
            ' clsTabSpessoriIsolanti, and editing enabled only when the archive is not read-only.
            ' It also receives the connection and -1.
            Case eArcIsolTi.Spessori
                Dim frmSpessore As frmSpessoreIsolanti
                'recupera la chiave primaria nn è necessario effettuare controlli
                frmSpessore = New frmSpessoreIsolanti(checkInt(vobjROw.Cells(CInt(infoTabella(eArcIsolTi.Codice, eDatoTabella.PosizioneRiga))).Value), _
                                                      CType(DataBase.TrovaTabella(2), clsTabSpessoriIsolanti), _
                                                      Not DataBase.ArcReadOnly, DataBase.DBConnection, -1)
                ' mette in visualizazzione il form
                If (frmSpessore.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    'aggiorna la view
                    vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcIsolTi.Spessori)), TabHelper).Position).Value = frmSpessore.StringaSpessori
                    ' Repeats the loadData display rule, so an edited cell looks the same as one
                    ' just loaded; on a result other than OK the cell is left untouched.
                    If frmSpessore.StringaSpessori.Length > 0 Then
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcIsolTi.Spessori)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = frmSpessore.StringaSpessori
                    Else
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcIsolTi.Spessori)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSpessLibero

                    End If
                End If
                ' Disposed whether or not the user confirmed.
                frmSpessore.Dispose()
            ' Unlike the other commands, Scheda passes -1 instead of AltroAmbiente as the third
            ' argument.
            Case eArcIsolTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, String.Empty)
        End Select

    End Sub
    ''' <summary>
    ''' Procedura di gestione dell'aggiornamento grafico per il campo Spessori
    ''' </summary>
    ''' <param name="vobjRow">Riga del datagridview da aggiornare</param>
    ''' <param name="objCurrent">Entry della coppia campo-valore da aggiornare</param>
    ''' <remarks></remarks>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                 ByVal objCurrent As System.Collections.DictionaryEntry)
        ' Only the Spessori key changes the display, using the same rule as loadData: non-empty
        ' text is shown as is, empty text as strSpessLibero. Any other key falls into the empty
        ' Case Else and leaves the cell unchanged.
        Select Case CType(objCurrent.Key, eArcIsolTi)
            Case eArcIsolTi.Spessori 'spessori
                Dim strValore As String
                strValore = checkString(objCurrent.Value)
                If strValore.Length > 0 Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = strValore
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSpessLibero

                End If
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Accepts every value for every field.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

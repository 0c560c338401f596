' Shows the generator element table in a grid and opens the detail, insert and per-field dialogs
' for its rows. createHelper fills mobjCaratterizzazione, which maps each eArcGenTi value to a
' TabHelper holding a column name and a type. Every other method looks cells up through that map.
' loadData turns reader rows into grid rows, and for some fields it shows a Yes/No or composed
' text while the cell keeps the raw value. ViewExecuteCommand sends each field to its own viewer
' or picker and writes picked values back into the row. SetColumnsVisibility reads the selected
' group row and uses IsElemColumnVisible to hide columns that do not apply to that group's type.
Imports System.Data.Common
Imports System.Windows.Forms
Imports EcArch.clsGenericElementsTable
Imports Valvano.ECGrid
Imports System.Collections
Imports Valvano.EcDitte

Namespace EcArch
    ''' <summary>
    ''' Element table for the generator archive. It builds on clsGenericElementsTable and adds the
    ''' field map, how rows are shown, and the commands for each field.
    ''' </summary>
    Friend Class clsTabElementiGeneratori
        Inherits clsGenericElementsTable

        Private mobjHahTab As New Hashtable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            ' Fixes the archive to Generatori and the table to Elementi. The caller supplies only
            ' the window type and the read-only flag.
            MyBase.New(eArcDB.Generatori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub

        ''' <summary>
        ''' Clears the map and rebuilds it, so calling it again does not add duplicate keys. Each
        ''' TabHelper ties an enum key to its column name and VariantType, and checkNull later uses
        ''' that type to convert reader values.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            'Carico la collection elements caratterizzazione oltre alla chiave (codice, IDGruppo)
            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_AccessoriIdraulici), New TabHelper("Accessori", VariantType.String, False, False, False))
            ' The "AltroAmbiente" column sits under eGene_Ambiente. loadData reads it by name to
            ' build the Ambienti display text, and it is also the related field passed with
            ' several view commands.
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Ambiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_AreaNettaIntTir), New TabHelper("AreaNettaIntTir", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_CO2aPnom), New TabHelper("CO2aPNom", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_CO2aPrid), New TabHelper("CO2aPRid", VariantType.Single, False, False, False))
            ' Codice is the row key. ShowDetailsForm and the Ambienti query read it back from the
            ' grid, and ShowInsertForm seeds it with the new key.
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_CodPompa), New TabHelper("CodPompa", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_CondTrit_30), New TabHelper("CondTrit30", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_CondTrit_50), New TabHelper("CondTrit50", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_ContH2O), New TabHelper("ContH2O", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_diamscaricoFumi), New TabHelper("DiamScaricoFumi", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_DiamNomAttacchiAcqua), New TabHelper("DNAttacchiAcqua", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Dp_circuito_comb_Pnom), New TabHelper("DPCircCombPNom", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Dp_circuito_comb_Prid), New TabHelper("DPCircCombPRid", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_GruppoTermico), New TabHelper("GruppoTermico", VariantType.String, False, False, False))
            ' ImgFile1 reads the "PathFileIMG" column. A non-empty value shows as Yes in loadData
            ' and opens the image viewer in ViewExecuteCommand.
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_ImgFile1), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_kv), New TabHelper("Kv", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_kvIntTir), New TabHelper("KvIntTir", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_modello), New TabHelper("Modello", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Norme), New TabHelper("Norme", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_note), New TabHelper("Note", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PcambioBruciatore_sp), New TabHelper("PCamBrucSp", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Pd), New TabHelper("Pd", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PelBruc), New TabHelper("PElBruc", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Pf), New TabHelper("Pf", VariantType.Single, False, False, False))
            ' Stored as Boolean and shown as Yes/No text. Both loadData and
            ' UpdateFieldDisplayValue turn the value into strSi/strNo.
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PFumiPositiva), New TabHelper("PFumiPositiva", VariantType.Boolean, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PmaxEsercizio), New TabHelper("PMaxEsercizio", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PortFumiPnom), New TabHelper("PortFumiPNom", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PortFumiPrid), New TabHelper("PortFumiPRid", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PotNomFocRis), New TabHelper("PotFocNom", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PotRidFocRis), New TabHelper("PotFocRid", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PotUtNom), New TabHelper("PotUtNom", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PotUtRid), New TabHelper("PotUtRid", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_RendUt100), New TabHelper("RendUt100", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_RendUt30), New TabHelper("rendUt30", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_TFumiPnom), New TabHelper("TFumiPNom", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_TFumiPrid), New TabHelper("TFumiPrid", VariantType.Single, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_serie), New TabHelper("Serie", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_ImgFile2), New TabHelper("Costo", VariantType.String, False, False, False))
            ' DpKv and PortKv are Double fields kept next to Kv. The Kv dialog in
            ' ViewExecuteCommand reads all three from the row and writes them back together.
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_DpKv), New TabHelper("DpKv", VariantType.Double, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_PortKv), New TabHelper("PortKv", VariantType.Double, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
            Me.mobjCaratterizzazione.Add(CInt(eArcGenTi.eGene_Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

            ' Runs only after the map is complete, so the columns are built from every entry added
            ' above.
            Me.createCols(eArcDB.Generatori, eArcTable.Elementi)
            ' On a read-only archive these three fields are locked. ViewExecuteCommand edits them
            ' through a picker or a dedicated command rather than by typing.
            If DataBase.ArcReadOnly Then
                Me.CampoReadOnly(eArcGenTi.eGene_PFumiPositiva, eDatoTabella.PosizioneRiga)
                Me.CampoReadOnly(eArcGenTi.eGene_GruppoTermico, eDatoTabella.PosizioneRiga)
                Me.CampoReadOnly(eArcGenTi.eGene_CodPompa, eDatoTabella.PosizioneRiga)
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds Tuple and RowHeaderColumn from the reader. The header list starts with the code
        ''' label and then gets one Codice per row, so header entry i+1 belongs to tuple row i. An
        ''' empty reader leaves only the label.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim blnFP As Boolean = False

            Me.Tuple.Clear()
            Me.RowHeaderColumn.Clear()
            'Aggiungo il nome della colonna
            Me.RowHeaderColumn.Add(My.Resources.strCod)
            ' Each record gets a fresh clone of the row template, so no cell values carry over
            ' from the previous record.
            While robjDBReader.Read
                objRow = CType(Me.mobjRowTemplate.Clone, DataGridViewRow)
                'codice
                Me.RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
                'fuori produzione
                blnFP = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
                ' Hashtable enumeration order is not the order of insertion. That does not matter
                ' here, because each entry writes to its own Position.
                For Each TmpCaratterizzazione As DictionaryEntry In Me.mobjCaratterizzazione
                    ' Entries with a negative Position have no grid column and are skipped,
                    ' colouring included.
                    If CType(TmpCaratterizzazione.Value, TabHelper).Position >= 0 Then
                        Select Case CType(TmpCaratterizzazione.Key, Integer)
                            ' Ambienti shows the text from creaStrAmbienti, built from the integer
                            ' field plus the "AltroAmbiente" column. The cell Value still holds
                            ' the converted integer.
                            Case eArcGenTi.eGene_Ambienti
                                CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo), CType(TmpCaratterizzazione.Value, TabHelper).TipoCampo)

                            ' For these text fields only presence is shown. A non-null, non-empty
                            ' value displays Yes and keeps the text in Value. Null or "" displays
                            ' No and stores String.Empty, so a Note of "" shows No with an empty
                            ' Value.
                            Case eArcGenTi.eGene_note, eArcGenTi.eGene_ImgFile1, eArcGenTi.eGene_scheda, eArcGenTi.eGene_Schema01
                                If robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso Not robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' checkBool decides the Yes/No text, while Value gets the checkNull
                            ' conversion with the Boolean type. Display and stored value come from
                            ' the same field through separate conversions.
                            Case eArcGenTi.eGene_PFumiPositiva
                                If checkBool(robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo)) Then
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                Else
                                    CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                End If
                                CType(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo), CType(TmpCaratterizzazione.Value, TabHelper).TipoCampo)
                            ' All other fields only set Value, converted by checkNull using the
                            ' TabHelper type. The cell's own formatting handles the display.
                            Case Else
                                objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(TmpCaratterizzazione.Value, TabHelper).NomeCampo), CType(TmpCaratterizzazione.Value, TabHelper).TipoCampo)
                        End Select
                        ' Colouring runs after the value is set, for every shown field, with the
                        ' same out-of-production flag for the whole row.
                        SetCellColors(objRow.Cells(CType(TmpCaratterizzazione.Value, TabHelper).Position), blnFP)
                    End If
                Next
                'Aggiungo la nuova riga con gli eventuali controlli
                Me.Tuple.Add(objRow)
                objRow.Dispose()
            End While
        End Sub

        ''' <summary>
        ''' Reads the row's Codice, loads the stored field table with SelectDato and opens the
        ''' detail form with it. It writes nothing itself. It returns True only when the form ends
        ''' with OK and the archive is writable, so the caller can refresh the row.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' carico i dettagli dell'elemento filtrando per codice
            Dim lngCodice As Integer
            Dim blnRet As Boolean = False

            ' infoTabella gives the grid position of Codice. Its cell value is converted with
            ' checkInt before the lookup.
            lngCodice = checkInt(vobjRow.Cells(CInt(infoTabella(eArcGenTi.eGene_Codice, eDatoTabella.PosizioneRiga))).Value)
            ' carico la caratterizzazione dell'oggetto dai dati sul db
            Dim hashCurrentState As Hashtable = Me.SelectDato(lngCodice)(0)
            Dim TypeDettagli As eTipoDettaglio
            Dim frmDettagli As frmDettagliElemento

            ' The details mode depends on whether the open database is the Valvano archive or a
            ' user archive.
            TypeDettagli = IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente)

            frmDettagli = New frmDettagliElemento(eArcDB.Generatori, Me.mobjCaratterizzazione, hashCurrentState, TypeDettagli, vintIDDitta, vobjGridElementi)
            ' recupero i dati 
            If frmDettagli.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnRet = True
            End If
            frmDettagli.Dispose()
            Return blnRet

        End Function

        ''' <summary>
        ''' Insert flow: get a provisional key, open the form in insert mode, then save with
        ''' InsertDato and update vobjRow with UpdateView. When NuovaChiave is not positive, no form
        ''' opens and False is returned.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, _
                              ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            Dim frmDettagli As frmDettagliElemento
            Dim hshInfoDato As New Hashtable
            Dim blnRet As Boolean = False

            'recupero una chiave provvisoria
            Dim intChiave As Integer = NuovaChiave
            'per prima cosa devo recuperare la chiave (quando andrò in salvataggio questa mi permette di fare l'update della giusta riga in tabella)
            If intChiave > 0 Then
                ' Seeding Codice with the provisional key lets the later save update the right
                ' table row. Pagina gets the group ID so the new element belongs to the current
                ' group.
                hshInfoDato(CInt(eArcGenTi.eGene_Codice)) = intChiave
                hshInfoDato(CInt(eArcGenTi.eGene_Pagina)) = vintIDGruppo
                ' apro la finestra passandogli la chiave inserita
                frmDettagli = New frmDettagliElemento(eArcDB.Generatori, mobjCaratterizzazione, hshInfoDato, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                ' apro la finestra
                If frmDettagli.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' predispongo il codice per l'inserimento su DB
                    ' costruisco una hashtable con i parametri value della finestra
                    hshInfoDato = New Hashtable(frmDettagli.Valori)

                    ' salvataggio
                    InsertDato(hshInfoDato)
                    ' aggiorno la tabella
                    UpdateView(vobjRow, hshInfoDato)
                    ' True only after both the insert and the row update have run.
                    blnRet = True

                End If
                frmDettagli.Dispose()
            End If
            Return blnRet
        End Function

        ''' <summary>
        ''' Esegue le opzioni di vista (finestro a parte)
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

            ' One-element list of archives for Selezione. The pump and burner cases fill it before
            ' opening the picker.
            Dim bytDB(0) As eArcDB
            Select Case CType(vintCampo, eArcGenTi)
                Case eArcGenTi.eGene_ImgFile1
                    ' The image viewer gets the name of the Gruppi table together with the row.
                    Dim strTabella As String = DataBase.TrovaTabella(eArcTable.Gruppi).Name
                    StandardViewCommands(eViewCommand.IMG, vintCampo, eArcGenTi.eGene_Ambiente, vobjRow, strTabella, "")
                Case eArcGenTi.eGene_note
                    StandardViewCommands(eViewCommand.Note, vintCampo, eArcGenTi.eGene_Ambiente, vobjRow, "", "")
                ' Opens the Kv dialog with the row's DpKv, PortKv and Kv plus fixed units (daPa,
                ' kg/h). On OK, and only when the archive is writable, all three values go back
                ' into the row.
                Case eArcGenTi.eGene_kv
                    Dim curfrm As frmK
                    Dim DpKv As Double = 0
                    Try
                        ' A missing map entry, a bad cell index or a failed conversion falls back
                        ' to 0, so the dialog still opens with a default.
                        DpKv = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_DpKv)), TabHelper).Position).Value)
                    Catch ex As Exception
                        DpKv = 0
                    End Try
                    Dim PortKv As Double = 0
                    Try
                        PortKv = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_PortKv)), TabHelper).Position).Value)
                    Catch ex As Exception
                        PortKv = 0
                    End Try
                    ' PortUM is always passed as 2 from here; it does not come from the row.
                    Dim PortUM As Double = 2
                    Dim Kv As Double = 0
                    Try
                        Kv = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_kv)), TabHelper).Position).Value)
                    Catch ex As Exception
                        Kv = 0
                    End Try
                    curfrm = New frmK(DataBase.ArcReadOnly, True, DpKv, PortKv, PortUM, Kv, eDpUM.daPa, ePortataUM.kg_h)
                    If curfrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        If Not DataBase.ArcReadOnly Then
                            ' Kv is taken from the dialog's text box as text, while DP and Portata
                            ' come from the dialog's properties.
                            vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_kv)), TabHelper).Position).Value = curfrm.txtK.Text
                            vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_DpKv)), TabHelper).Position).Value = curfrm.DP
                            vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_PortKv)), TabHelper).Position).Value = curfrm.Portata
                        End If
                    End If
                    curfrm.Dispose()
                ' The pump picker opens only on a writable archive. A numeric current value
                ' becomes a preselection key with a "u" prefix, so "15" becomes "u15". Non-numeric
                ' text leaves the key empty.
                Case eArcGenTi.eGene_CodPompa
                    If Not DataBase.ArcReadOnly Then
                        bytDB(0) = eArcDB.Pompe
                        Dim nCodicePompa As String = ""
                        Dim strDatoPompaFromElem As String = checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)
                        If IsNumeric(strDatoPompaFromElem) Then
                            nCodicePompa = "u" & strDatoPompaFromElem
                        End If
                        ' The row is updated only when Selezione returns 0 and CurrentRecord is
                        ' set. The first field of the picked record becomes the pump code.
                        If Selezione(gfrmOwner, bytDB, -1, False, eArcType.US, nCodicePompa, Nothing, Nothing, Nothing, Nothing) = 0 Then
                            If Not CurrentRecord Is Nothing Then
                                vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_CodPompa)), TabHelper).Position).Value = CurrentRecord(0)
                            End If
                        End If
                    End If
                ' The burner field holds text joined by "-". Only the part before the first dash
                ' is used as the preselection key, so "12-A-B" gives "u12". Unlike the pump case,
                ' there is no read-only check in this method.
                Case eArcGenTi.eGene_GruppoTermico
                    bytDB(0) = eArcDB.Bruciatori
                    Dim tmpkey As String = ""
                    Dim tmpNS As String() = checkString(vobjRow.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value).Split("-".ToCharArray)
                    Dim tmpSt As String = ""
                    If Not tmpNS Is Nothing AndAlso tmpNS.Length > 0 Then tmpSt = tmpNS(0)
                    If IsNumeric(tmpSt) Then
                        tmpkey = "u" & tmpSt
                    End If

                    If Selezione(gfrmOwner, bytDB, -1, False, eArcType.US, tmpkey, Nothing, Nothing, Nothing, Nothing) = 0 Then
                        If Not CurrentRecord Is Nothing Then
                            ' Stores the pick as record field 0, group field 1 and record field 1
                            ' joined by "-". That is the same layout the split above reads back.
                            vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_GruppoTermico)), TabHelper).Position).Value = String.Concat(checkString(CurrentRecord(0)), "-", checkString(CurrentGroup(1)), "-", checkString(CurrentRecord(1)))
                        End If
                    End If
                Case eArcGenTi.eGene_PFumiPositiva
                    ' Sends the field to the NotValue command, using itself as the related field.
                    StandardViewCommands(eViewCommand.NotValue, vintCampo, eArcGenTi.eGene_PFumiPositiva, vobjRow, "", "")
                Case eArcGenTi.eGene_Ambienti
                    ' AltroAmbiente is read straight from the table by the row's integer code, not
                    ' from a grid cell. The query text uses the table Name and the checkInt value.
                    Dim strAltroAmbiente As String = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcGenTi.eGene_Codice)), TabHelper).Position).Value).ToString(), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcGenTi.eGene_Ambiente, vobjRow, strAltroAmbiente, "")
                Case eArcGenTi.eGene_scheda
                    ' Scheda and Schema01 pass -1 as the related field, since they need no
                    ' companion column.
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "")
                Case eArcGenTi.eGene_Schema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow, "", "")
            End Select

        End Sub

        ''' <summary>
        ''' Refreshes only the PFumiPositiva display after its value changes, using the same Yes/No
        ''' rule as loadData. Nothing happens when the value is Nothing or not a Boolean.
        ''' </summary>
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            If checkInt(objCurrent.Key) = eArcGenTi.eGene_PFumiPositiva Then
                If Not objCurrent.Value Is Nothing AndAlso TypeOf objCurrent.Value Is Boolean Then
                    If CBool(objCurrent.Value) Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reads three type values from the selected group row, using the Gruppi table's cell
        ''' positions, then shows or hides fourteen element columns. The group cells are read even
        ''' when the grid is Nothing.
        ''' </summary>
        Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As DataGridViewRow, ByVal vgrdElementi As DataGridView)
            Dim dbGruppi As clsGenericTable = CType(DataBase.TrovaTabella(eArcTable.Gruppi), clsGenericTable)
            Dim dbElem As clsGenericElementsTable = CType(DataBase.TrovaTabella(eArcTable.Elementi), clsGenericElementsTable)

            ' The application type is converted from the group's combo value by
            ' GetGenTipoAppFromComboVal before it is compared with 1 and 3 in IsElemColumnVisible.
            Dim nTipoApp As Integer = GetGenTipoAppFromComboVal(checkInt(vobjRowGruppo.Cells(checkInt(dbGruppi.infoTabella(eArcGenTg.GruppoIscrizioneTipoC2, eDatoTabella.PosizioneRiga))).Value))
            Dim nTipoPot As Integer = checkInt(vobjRowGruppo.Cells(checkInt(dbGruppi.infoTabella(eArcGenTg.GruppoIscrizioneTipoC6, eDatoTabella.PosizioneRiga))).Value)
            Dim nTipo As Integer = checkInt(vobjRowGruppo.Cells(checkInt(dbGruppi.infoTabella(eArcGenTg.GruppoIscrizioneTipoC1, eDatoTabella.PosizioneRiga))).Value)

            If vgrdElementi IsNot Nothing Then
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_CondTrit_30, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_CondTrit_30, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_CondTrit_50, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_CondTrit_50, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_RendUt30, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_RendUt30, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_kv, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_kv, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_PmaxEsercizio, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_PmaxEsercizio, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_ContH2O, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_ContH2O, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_PotRidFocRis, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_PotRidFocRis, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_PotUtRid, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_PotUtRid, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_CO2aPrid, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_CO2aPrid, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_TFumiPrid, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_TFumiPrid, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_PortFumiPrid, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_PortFumiPrid, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_Dp_circuito_comb_Prid, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_Dp_circuito_comb_Prid, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_AreaNettaIntTir, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_AreaNettaIntTir, nTipoApp, nTipoPot, nTipo)
                vgrdElementi.Columns(CInt(dbElem.infoTabella(eArcGenTi.eGene_kvIntTir, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcGenTi.eGene_kvIntTir, nTipoApp, nTipoPot, nTipo)
            End If
        End Sub

        ''' <summary>
        ''' Shared rule for each column, so it can be called without an instance. Example: tipoApp
        ''' 3, tipoPotenza 0, tipo 1 hides CondTrit (not 1), RendUt30 (equal to 3), PotUtRid (0) and
        ''' AreaNettaIntTir (not 0). Fields not listed stay visible.
        ''' </summary>
        Friend Shared Function IsElemColumnVisible(ByVal elemCol As eArcGenTi, ByVal tipoApp As Integer, ByVal tipoPotenza As Integer, ByVal tipo As Integer) As Boolean
            Select Case elemCol

                Case eArcGenTi.eGene_CondTrit_30, eArcGenTi.eGene_CondTrit_50
                    ' sola tipo di applicazione condensazione
                    Return tipoApp = 1

                Case eArcGenTi.eGene_RendUt30, eArcGenTi.eGene_kv, eArcGenTi.eGene_PmaxEsercizio, eArcGenTi.eGene_ContH2O
                    ' non montaggio a parete
                    Return tipoApp <> 3

                Case eArcGenTi.eGene_PotRidFocRis, eArcGenTi.eGene_PotUtRid, eArcGenTi.eGene_CO2aPrid, eArcGenTi.eGene_TFumiPrid, eArcGenTi.eGene_Dp_circuito_comb_Prid, eArcGenTi.eGene_PortFumiPrid
                    ' Reduced-power fields are visible only when tipoPotenza is not 0.
                    Return tipoPotenza <> 0

                Case eArcGenTi.eGene_AreaNettaIntTir, eArcGenTi.eGene_kvIntTir
                    ' These two fields are visible only when tipo is exactly 0.
                    Return tipo = 0

                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Accepts every value for every field. No validation happens here.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

    End Class


End Namespace

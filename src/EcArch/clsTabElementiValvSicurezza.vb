' Sets up and drives the grid table of safety-valve elements. createHelper fills
' mobjCaratterizzazione, keyed by each eArcValvSicTi value, with a column name and value type,
' then builds the grid columns from it. loadData reads database rows into clones of a template
' row, showing some fields as summaries while keeping the stored value underneath. ShowDetailsForm
' and ShowInsertForm open frmDettagliElemento to view or add a record, and ViewExecuteCommand runs
' the action for a clicked field, including editing the K group through frmK. loadData and
' ViewExecuteCommand both look fields up in the map, so createHelper has to fill it first.
Imports Valvano

Namespace EcArch

    ''' <summary>
    ''' Element table of the ValvoleSicurezza archive; its field map keys are eArcValvSicTi values
    ''' cast to Integer.
    ''' </summary>
    Friend Class clsTabElementiValvSicurezza
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, vobjTipoFinestra As modConstants.eCodFinestra, vblnAllReadOnly As Boolean)
            ' Passes the archive, the window type and the read-only flag to the base table, with
            ' an empty string as the last argument.
            MyBase.New(EcDitte.eArcDB.ValvoleSicurezza, EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")

        End Sub

        Public Overrides Sub createHelper(vobjTipoFinestra As modConstants.eCodFinestra)

            ' Emptying the map first means a repeated call rebuilds it instead of adding the same
            ' keys a second time.
            mobjCaratterizzazione.Clear()
            ' The free-text "other environment" lives in its own AltroAmbiente column; loadData
            ' and ViewExecuteCommand also read that column directly by name to go with the
            ' ambienti integer.
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.esplicitazioneAltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.ambienti), New TabHelper("Ambienti", VariantType.Integer))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.certificazione), New TabHelper("Certificazione", VariantType.String))
            ' Codice is the record key: ShowInsertForm presets it from NuovaChiave, and
            ' ViewExecuteCommand reads it from this column to build its SQL filter.
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.codice), New TabHelper("Codice", VariantType.Integer))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.diametro), New TabHelper("Diametro", VariantType.Integer))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.DiamScar), New TabHelper("DiametroSC", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.fuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.imgElemento), New TabHelper("PathFileIMG", VariantType.String))
            ' K is mapped as Single while its companions EspK, DpK and PortK below are Double;
            ' ViewExecuteCommand edits all four together through frmK.
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.k), New TabHelper("K", VariantType.Single))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.misura), New TabHelper("Misura", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.modello), New TabHelper("Modello", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.norme), New TabHelper("Norme", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.note), New TabHelper("Note", VariantType.String))
            ' On insert, Pagina receives the ID of the group the new element is added to.
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.pagina), New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.PotenzaSC), New TabHelper("PotenzaSC", VariantType.Single))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.p_tarat), New TabHelper("PressTar", VariantType.Single))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.prezzo), New TabHelper("Prezzo", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.pre_sovrap), New TabHelper("Sovrapress", VariantType.Single))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.pre_sovrap_chius), New TabHelper("SovrapressChiusura", VariantType.Single))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.scheda), New TabHelper("Scheda", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.costo), New TabHelper("Costo", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.descrizione), New TabHelper("Descrizione", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.serie), New TabHelper("Serie", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.espK), New TabHelper("EspK", VariantType.Double))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.Dp), New TabHelper("DpK", VariantType.Double))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.p), New TabHelper("PortK", VariantType.Double))
            ' All three schema columns are mapped, but only schema000 gets the yes/no display in
            ' loadData and the Schemi command.
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.schema000), New TabHelper("Schema01", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.schema001), New TabHelper("Schema02", VariantType.String))
            mobjCaratterizzazione.Add(CInt(EcDitte.eArcValvSicTi.schema002), New TabHelper("Schema03", VariantType.String))

            ' Columns are built only after the map is complete, so every field above gets a
            ' column.
            createCols(EcDitte.eArcDB.ValvoleSicurezza, EcDitte.eArcTable.Elementi)
        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim fuoriProduzione As Boolean = False

            ' Both lists are reset so a reload replaces the rows. The header list starts with the
            ' strCod label and then gets one code per row, so it is always one item longer than
            ' Tuple.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.strCod)

            Do While robjDBReader.Read()
                ' Cloning the template keeps each cell's type. The DisplayValue assignments below
                ' cast cells to UecTextDataGridViewCell, so the template must hold that cell type
                ' at those positions.
                objRow = mobjRowTemplate.Clone
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
                ' Computed once per record and then applied to the colour of every visible cell in
                ' that row.
                fuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

                For Each que As DictionaryEntry In mobjCaratterizzazione
                    ' A negative Position marks a field with no grid column; it gets neither a
                    ' value nor a colour.
                    If CType(que.Value, TabHelper).Position >= 0 Then
                        Select Case CType(que.Key, EcDitte.eArcValvSicTi)
                            ' The cell shows the text built from the ambienti integer plus
                            ' AltroAmbiente, while Value keeps only the integer converted by
                            ' checkNull.
                            Case EcDitte.eArcValvSicTi.ambienti
                                'su griglia devo visualizzare gli ambienti in formato stringa:
                                CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(que.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                'su DB ambienti e altroAmbiente sono separati
                                CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(que.Value, TabHelper).NomeCampo), CType(que.Value, TabHelper).TipoCampo)

                            ' These long-text or file fields show only whether something is
                            ' stored. For example, a note "abc" displays strSi with Value "abc",
                            ' while DBNull or an empty string displays strNo with Value set to
                            ' String.Empty.
                            Case EcDitte.eArcValvSicTi.note, EcDitte.eArcValvSicTi.imgElemento, EcDitte.eArcValvSicTi.scheda, EcDitte.eArcValvSicTi.schema000
                                If robjDBReader(CType(que.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(que.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(que.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(que.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' Every other field is stored as the database value converted by
                                ' checkNull to the field's declared type.
                                objRow.Cells(CType(que.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(que.Value, TabHelper).NomeCampo), CType(que.Value, TabHelper).TipoCampo)
                        End Select

                        ' Runs for every visible cell, whichever branch above set its value.
                        SetCellColors(objRow.Cells(CType(que.Value, TabHelper).Position), fuoriProduzione)
                    End If
                Next
                'aggiungo row a tuple
                Tuple.Add(objRow)
            Loop

        End Sub

        Public Overrides Function ShowDetailsForm(vobjRow As System.Windows.Forms.DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, vobjGridElementi As DataGridView) As Boolean
            Dim newRowData As Hashtable
            Dim intChiave As Integer
            Dim blnCommitted As Boolean = False
            ' The key is read from the cell whose index infoTabella gives for PosizioneRiga, and
            ' it is turned to Integer by checkInt.
            intChiave = checkInt(vobjRow.Cells(CInt(infoTabella(0, modConstants.eDatoTabella.PosizioneRiga))).Value)
            ' SelectDato returns a collection, and only its first entry is used as the field map
            ' passed to the form.
            newRowData = SelectDato(intChiave).Item(0)
            ' The detail mode depends on DataBase.Valvano: DettagliValvano when it is set,
            ' otherwise DettagliUtente.
            Dim objDetailsForm As New frmDettagliElemento(EcDitte.eArcDB.ValvoleSicurezza, mobjCaratterizzazione, newRowData, IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
            ' Reports a change only when the user confirms and the archive is writable; this
            ' method itself writes nothing to the database or the grid.
            If objDetailsForm.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnCommitted = True
            End If
            objDetailsForm.Dispose()
            Return blnCommitted
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' Starts from an empty clsMappaCampi, so the form gets only the key and the group
            ' preset below.
            Dim newRowData As Hashtable = New clsMappaCampi
            Dim blnCommitted As Boolean = False
            Dim intNewKey As Integer = NuovaChiave
            ' When NuovaChiave gives no positive key, no form opens and the method returns False.
            If intNewKey > 0 Then
                newRowData(EcDitte.eArcValvSicTi.codice) = intNewKey
                newRowData(EcDitte.eArcValvSicTi.pagina) = vintIDGruppo
                Dim objDetailsForm As New frmDettagliElemento(EcDitte.eArcDB.ValvoleSicurezza, mobjCaratterizzazione, newRowData, modConstants.eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If objDetailsForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The form's values replace the prefilled map; they are saved by InsertDato
                    ' and then copied into vobjRow by UpdateView, in that order.
                    newRowData = objDetailsForm.Valori
                    'salva su db
                    InsertDato(newRowData)
                    'aggiorna nell'elenco
                    UpdateView(vobjRow, newRowData)
                    blnCommitted = True
                End If
                objDetailsForm.Dispose()
            End If
            Return blnCommitted
        End Function

        Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, vobjRow As System.Windows.Forms.DataGridViewRow, vobjGRuppiRow As DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As ECGrid.UecDataGridView = Nothing)
            Dim strAmbienti As String
            Dim objfrmK As frmK

            ' vintCampo is an eArcValvSicTi value; a field with no Case here does nothing.
            Select Case CType(vintCampo, EcDitte.eArcValvSicTi)
                Case EcDitte.eArcValvSicTi.ambienti
                    'passo l'altroAmbiente
                    strAmbienti = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & CStr(checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.codice)), TabHelper).Position).Value)), 0, VariantType.String))
                    'eseguo:
                    StandardViewCommands(modConstants.eViewCommand.Ambienti, CInt(vintCampo), EcDitte.eArcValvSicTi.esplicitazioneAltroAmbiente, vobjRow, strAmbienti, "")
                Case EcDitte.eArcValvSicTi.imgElemento
                    ' The image command receives the name of the Gruppi table as its extra
                    ' argument.
                    StandardViewCommands(modConstants.eViewCommand.IMG, CInt(vintCampo), EcDitte.eArcValvSicTi.esplicitazioneAltroAmbiente, vobjRow, DataBase.TrovaTabella(EcDitte.eArcTable.Gruppi).Name, "")
                Case EcDitte.eArcValvSicTi.note
                    ' esplicitazioneAltroAmbiente is passed as the second field for each of these
                    ' commands, not only for ambienti.
                    StandardViewCommands(modConstants.eViewCommand.Note, CInt(vintCampo), EcDitte.eArcValvSicTi.esplicitazioneAltroAmbiente, vobjRow, "", "")
                Case EcDitte.eArcValvSicTi.scheda
                    StandardViewCommands(modConstants.eViewCommand.Scheda, CInt(vintCampo), EcDitte.eArcValvSicTi.esplicitazioneAltroAmbiente, vobjRow, "", "")
                Case EcDitte.eArcValvSicTi.k
                    ' Each value is read in its own Try, so a cell that fails to convert becomes 0
                    ' without blocking the others.
                    Dim espK, DP, p As Double
                    Try
                        DP = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.Dp)), TabHelper).Position).Value)
                    Catch ex As Exception
                        DP = 0
                    End Try
                    Try
                        p = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.p)), TabHelper).Position).Value)
                    Catch ex As Exception
                        p = 0
                    End Try
                    Try
                        espK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.espK)), TabHelper).Position).Value)
                    Catch ex As Exception
                        espK = 0
                    End Try
                    Dim K As Double
                    Try
                        K = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.k)), TabHelper).Position).Value)
                    Catch ex As Exception
                        K = 0
                    End Try
                    ' The form is opened with pressure drop in daPa and flow in kg/h, together
                    ' with the archive's read-only flag.
                    objfrmK = New frmK(DataBase.ArcReadOnly, False, DP, p, espK, K, modConstants.eDpUM.daPa, modConstants.ePortataUM.kg_h)
                    ' AndAlso means nothing is written back after Cancel or in a read-only
                    ' archive; only the grid cells change here.
                    If objfrmK.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                        'riporto su grid...
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.k)), TabHelper).Position).Value = objfrmK.txtK.Text

                        ' Pressure drop, flow and exponent are copied back from the form's
                        ' properties, while K above comes from its text box as a string.
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.Dp)), TabHelper).Position).Value = objfrmK.DP
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.p)), TabHelper).Position).Value = objfrmK.Portata
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcValvSicTi.espK)), TabHelper).Position).Value = objfrmK.Esponente
                    End If
                    objfrmK.Dispose()

                Case EcDitte.eArcValvSicTi.schema000
                    ' Unlike the other commands, Schemi passes -1 as the second field.
                    StandardViewCommands(modConstants.eViewCommand.Schemi, vintCampo, -1, vobjRow, "", "")
            End Select

        End Sub

        ''' <summary>
        ''' Every value is accepted: no field of this table is checked here.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

    End Class

End Namespace

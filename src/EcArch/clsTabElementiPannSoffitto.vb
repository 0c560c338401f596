' Shows and edits the Elementi table of the PannSoffitto archive in a grid. createHelper fills
' mobjCaratterizzazione, keyed by eArcPannSoffittoTi members, and the other methods read each
' field's column name, type and grid position from that map. LoadData turns each reader record
' into a copy of the row template. Tubazioni is not read from the record: it is built by a second
' query on the Dettagli table, and popolaHashTable repeats that step when it builds hashtables.
' ShowInsertForm writes a default record before its dialog opens, then updates it on OK or removes
' it on cancel. ViewExecuteCommand opens a dialog for the field that was clicked.
Imports EcArch.modConstants
Imports Valvano.EcDitte.eArcPannSoffittoTi
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' The generic table base class supplies the common handling, and this class adds the
    ''' PannSoffitto column map, the loading rules and the per-field commands.
    ''' </summary>
    Friend Class clsTabElementiPannSoffitto
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' COStruttore 
        ''' </summary>
        ''' <param name="robjArchivio">riferimento all' archivio chiamante</param>
        ''' <remarks></remarks>
        Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, vblnAllReadOnly As Boolean)
            ' The trailing empty string is passed to the base constructor as it stands. The
            ' database and the table are both the PannSoffitto entries.
            MyBase.New(Valvano.EcDitte.eArcDB.PannSoffitto, Valvano.EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub
        ''' <summary>
        ''' Crea l' helper per identificare che cosa visualizzare ed in che ordine
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
            With mobjCaratterizzazione
                ' Clearing first lets createHelper run again without the Adds below finding keys
                ' that are already in the map.
                .Clear()

                ' vobjTipoFinestra is never read, so every window type gets the same entries.
                .Add(Codice, New TabHelper("Codice", VariantType.Long, False, False, False))
                .Add(Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
                .Add(Modello, New TabHelper("Modello", VariantType.String, False, False, False))
                .Add(NumCircuiti, New TabHelper("NumCircuiti", VariantType.Integer, False, False, False))
                'interasse tra tubazioni? non c'è il campo nella tabella elementi!
                .Add(DescIsol, New TabHelper("DescIsol", VariantType.String, False, False, False))
                .Add(DescMat, New TabHelper("DescMat", VariantType.String, False, False, False))
                ' Tubazioni is the only entry whose first flag is True. Its value never comes from
                ' a column of the element record; LoadData and popolaHashTable build it from the
                ' Dettagli table.
                .Add(Tubazioni, New TabHelper("Tubazioni", VariantType.String, True, False, False))
                .Add(Passo, New TabHelper("Passo", VariantType.Integer, False, False, False))
                .Add(LungModulo, New TabHelper("LungModulo", VariantType.Integer, False, False, False))
                .Add(LargModulo, New TabHelper("LargModulo", VariantType.Integer, False, False, False))
                .Add(Area, New TabHelper("Area", VariantType.Double, False, False, False))
                .Add(LungCircuito, New TabHelper("LungCircuito", VariantType.Double, False, False, False))
                .Add(Peso, New TabHelper("Peso", VariantType.Double, False, False, False))
                .Add(Kv, New TabHelper("Kv", VariantType.Double, False, False, False))
                .Add(DpKv, New TabHelper("DpKv", VariantType.Double, False, False, False))
                .Add(PortKv, New TabHelper("PortKv", VariantType.Double, False, False, False))

                ' This flag and the six Double values after it make up the heating group. The next
                ' block is the matching cooling group. All 14 values are handed to
                ' frmResaPannSoffitto in the Modello command.
                .Add(EditDeltaTRisc, New TabHelper("EditDeltaTRisc", VariantType.Boolean, False, False, False))
                .Add(DeltaTminRisc, New TabHelper("DeltaTminRisc", VariantType.Double, False, False, False))
                .Add(DeltaTmaxRisc, New TabHelper("DeltaTmaxRisc", VariantType.Double, False, False, False))
                .Add(DeltaT1Risc, New TabHelper("DeltaT1Risc", VariantType.Double, False, False, False))
                .Add(Resa1Risc, New TabHelper("Resa1Risc", VariantType.Double, False, False, False))
                .Add(DeltaT2Risc, New TabHelper("DeltaT2Risc", VariantType.Double, False, False, False))
                .Add(Resa2Risc, New TabHelper("Resa2Risc", VariantType.Double, False, False, False))

                .Add(EditDeltaTRaff, New TabHelper("EditDeltaTRaff", VariantType.Boolean, False, False, False))
                .Add(DeltaTminRaff, New TabHelper("DeltaTminRaff", VariantType.Double, False, False, False))
                .Add(DeltaTmaxRaff, New TabHelper("DeltaTmaxRaff", VariantType.Double, False, False, False))
                .Add(DeltaT1Raff, New TabHelper("DeltaT1Raff", VariantType.Double, False, False, False))
                .Add(Resa1Raff, New TabHelper("Resa1Raff", VariantType.Double, False, False, False))
                .Add(DeltaT2Raff, New TabHelper("DeltaT2Raff", VariantType.Double, False, False, False))
                .Add(Resa2Raff, New TabHelper("Resa2Raff", VariantType.Double, False, False, False))

                .Add(Note, New TabHelper("Note", VariantType.String, False, False, False))
                .Add(Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
                .Add(PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
                .Add(Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))
                ' LoadData passes this value to CheckFuoriProduzione, and the result picks the
                ' colours for every loaded cell of the row.
                .Add(FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
                .Add(Norme, New TabHelper("Norme", VariantType.String, False, False, False))
                ' Ambienti is kept as an Integer. LoadData combines it with AltroAmbiente to build
                ' the text that is shown.
                .Add(Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))
                .Add(AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
                .Add(Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
                .Add(Costo, New TabHelper("Costo", VariantType.String, False, False, False))
                .Add(ContAcquaModulo, New TabHelper("ContAcquaModulo", VariantType.Double, False, False, False))
                ' Runs only after every entry has been added, with the same database and table the
                ' constructor gives the base class.
                createCols(Valvano.EcDitte.eArcDB.PannSoffitto, Valvano.EcDitte.eArcTable.Elementi)
            End With
        End Sub

        ''' <summary>
        ''' Carica dati dal DB
        ''' </summary>
        ''' <param name="robjDBReader">Reader da cui caricare i dati</param>
        ''' <remarks></remarks>
        Public Overrides Sub LoadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As System.Windows.Forms.DataGridViewRow
            Dim objReader As System.Data.Common.DbDataReader = Nothing
            Dim strValore As String = String.Empty
            Dim blnFuoriProduzione As Boolean = False
            Dim strQuery As String

            ' Both lists are rebuilt on each load. RowHeaderColumn starts with the strCod resource
            ' and then gets one Codice per record, so 3 records give 3 rows in Tuple and 4 header
            ' entries.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.strCod)

            While robjDBReader.Read()
                ' Each record gets its own clone, so no two rows share cells. The casts to
                ' UecTextDataGridViewCell below depend on the template's cell types.
                objRow = CType(mobjRowTemplate.Clone, System.Windows.Forms.DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
                ' Computed once per record and then applied to every cell in the loop below.
                blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

                For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                    ' Entries with a negative Position have no grid column, so they are neither
                    ' loaded nor coloured.
                    If DirectCast(objCurrent.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objCurrent.Key, eArcPannSoffittoTi)
                            Case Ambienti
                                ' The cell shows the text built by creaStrAmbienti from the code
                                ' and AltroAmbiente, while Value keeps the raw code converted by
                                ' checkNull.
                                DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                            Case Note, Scheda, PathFileIMG
                                ' For these long-text fields the cell shows only Yes or No. A
                                ' DBNull or empty field gives No and an empty Value; any other
                                ' text gives Yes and is kept whole in Value.
                                If Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)
                                Else
                                    DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    DirectCast(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If
                            Case Tubazioni
                                strValore = String.Empty 'in c'è una lista di codElementiTubi separati da virgola
                                Dim blnOpenedConn As Boolean = False
                                ' Collects the Dettagli rows whose pagina equals this element's
                                ' Codice. The Codice column is found through its map entry, and
                                ' checkInt makes the value an integer before it is concatenated
                                ' into the query.
                                strQuery = "select IDArchTubi from " & DataBase.TrovaTabella(Valvano.EcDitte.eArcTable.Dettagli).Name & " where pagina=" & checkInt(robjDBReader(DirectCast(mobjCaratterizzazione(Codice), TabHelper).NomeCampo))
                                ' The same blnOpenedConn flag is handed from eseguiQuery to
                                ' chiudiDataReader with nothing changing it in between.
                                objReader = eseguiQuery(strQuery, DataBase.DBConnection, blnOpenedConn)
                                While objReader.Read()
                                    strValore &= checkString(objReader("IDArchTubi")) & ","
                                End While
                                chiudiDataReader(objReader, DataBase.DBConnection, blnOpenedConn)
                                ' Each id is followed by a comma, and the last comma is trimmed.
                                ' Ids 4 and 7 give "4,7", and no Dettagli rows give an empty
                                ' string.
                                objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = strValore.TrimEnd(",".ToCharArray)
                                ' Called when the loop reaches the Tubazioni entry, so it runs
                                ' once per row, and only if Tubazioni has a grid position.
                                AbilitaCelleElementoPannSoffitto(Me, objRow)
                            Case Else
                                ' Every other field is converted by checkNull according to the
                                ' type declared in its map entry.
                                objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                        End Select
                        ' Colours are applied to every loaded cell, including the special cases
                        ' above.
                        SetCellColors(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)
                    End If 'tabhelper for
                Next
                ' The row is added only after all mapped fields have been set.
                Tuple.Add(objRow)
            End While
        End Sub

        ''' <summary>
        ''' visualizza la form dei dettagli dell' elemento
        ''' </summary>
        ''' <param name="vobjRow">riga correntemente selezionata</param>
        ''' <remarks></remarks>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
            Dim objFrmAggContabili As frmDettagliElemento
            Dim intElementID As Integer
            Dim blnAggiornato As Boolean = False
            Dim objHashT As Hashtable

            ' The element id is read from the cell whose index infoTabella gives for
            ' PosizioneRiga.
            intElementID = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
            ' Expects the element to exist, and uses only the first record SelectDato returns.
            objHashT = SelectDato(intElementID)(0)

            ' Which detail mode is used depends only on DataBase.Valvano.
            objFrmAggContabili = New frmDettagliElemento(Valvano.EcDitte.eArcDB.PannSoffitto, mobjCaratterizzazione, _
                                                        objHashT, CType(IIf(DataBase.Valvano = True, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)

            ' Uses And rather than AndAlso, so both sides are evaluated. The result is True only
            ' when the dialog returns OK and the archive is not read-only.
            If objFrmAggContabili.ShowDialog = Windows.Forms.DialogResult.OK And DataBase.ArcReadOnly = False Then
                blnAggiornato = True
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' in both outcomes.
            objFrmAggContabili.Dispose()

            Return blnAggiornato
        End Function
        ''' <summary>
        ''' visualizza la form di inserimento
        ''' </summary>
        ''' <param name="vobjRow">riga in cui inserire i dati</param>
        ''' <param name="vintIDDitta">ditta dalla quale mi trovo</param>
        ''' <param name="vobjGridElementi">griglia da aggiornare, se necessario</param>
        ''' <remarks></remarks>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
            Dim objFrmElemento As frmDettagliElemento
            ' A clsMappaCampi is used as the Hashtable holding the new record's values until the
            ' dialog returns.
            Dim hashBreakers As Hashtable = New clsMappaCampi

            Dim intNewKey As Integer
            Dim blnAggiornato As Boolean = False

            ' If NuovaChiave gives 0 or less, nothing is inserted and the function returns False.
            intNewKey = NuovaChiave
            If intNewKey > 0 Then

                ' The new record gets its key and the calling group's id as Pagina, and starts
                ' with one circuit.
                hashBreakers(Codice) = intNewKey
                hashBreakers(Pagina) = vintIDGruppo

                hashBreakers(NumCircuiti) = 1

                'creo i default per il db
                InsertDato(hashBreakers, -1, -1)

                objFrmElemento = New frmDettagliElemento(Valvano.EcDitte.eArcDB.PannSoffitto, mobjCaratterizzazione, hashBreakers, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If objFrmElemento.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The dialog's values replace the defaults entirely and are copied into a new
                    ' Hashtable.
                    hashBreakers = New Hashtable(objFrmElemento.Valori)
                    ' The record to update is selected by a condition string built from the Codice
                    ' field id and the key just read, and the same values then refresh the grid
                    ' row.
                    UpdateDato(hashBreakers, "@" & Codice & "@=" & checkString(hashBreakers(CInt(Codice))))
                    UpdateView(vobjRow, hashBreakers)
                    blnAggiornato = True
                Else
                    ' On cancel, the default record inserted above is removed by its key, which is
                    ' still the one taken from NuovaChiave.
                    RemoveDato(checkInt(hashBreakers(Codice)))
                End If
                objFrmElemento.Dispose()
            End If
            Return blnAggiornato


        End Function

        ''' <summary>
        ''' performa il comando di visualizzazione
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Dim strDatiSalva() As Valvano.EcDitte.eArcDB = New Valvano.EcDitte.eArcDB(0) {}
            Dim objFrmDettLM As frmTubazioniPannelli
            Dim strTmp As String
            Dim strNomeTabella As String
            Dim dblKv As Double
            Dim dblDp As Double
            Dim dblPort As Double
            Dim dblCoeff As Double

            ' Only the fields listed below start a command; a click on any other field does
            ' nothing.
            Select Case CType(vintCampo, eArcPannSoffittoTi)
                Case Ambienti
                    ' AltroAmbiente is read straight from the table Name for the row's Codice, not
                    ' from the grid row, and is passed on as text.
                    strTmp = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Codice), TabHelper).Position).Value), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, AltroAmbiente, vobjROw, strTmp, "")
                Case PathFileIMG
                    strNomeTabella = DataBase.TrovaTabella(Valvano.EcDitte.eArcTable.Gruppi).Name
                    ' The image command is given the name of the Gruppi table.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, AltroAmbiente, vobjROw, strNomeTabella, "")
                Case Note
                    StandardViewCommands(eViewCommand.Note, vintCampo, AltroAmbiente, vobjROw, "", "")
                Case Tubazioni
                    ' The dialog gets the value of cell 0, not the cell at Codice's mapped
                    ' position.
                    objFrmDettLM = New frmTubazioniPannelli(checkInt(vobjROw.Cells(0).Value), DataBase)

                    If objFrmDettLM.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' On OK only the grid cell gets the new list from creaStringa(1); nothing
                        ' is written to the database here.
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione(Tubazioni), TabHelper).Position).Value = objFrmDettLM.creaStringa(1)
                    End If
                    objFrmDettLM.Dispose()

                Case Modello
                    Dim frmDlgPannSoffitto As New frmResaPannSoffitto(DataBase.ArcReadOnly)
                    frmDlgPannSoffitto.Dati = New clsMappaCampi
                    ' The dialog's field map gets Codice plus the 14 heating and cooling values,
                    ' all read from the current grid row.
                    frmDlgPannSoffitto.Dati(Codice) = checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Codice), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(EditDeltaTRisc) = checkBool(vobjROw.Cells(DirectCast(mobjCaratterizzazione(EditDeltaTRisc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaTminRisc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaTminRisc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaTmaxRisc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaTmaxRisc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaT1Risc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaT1Risc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(Resa1Risc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Resa1Risc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaT2Risc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaT2Risc), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(Resa2Risc) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Resa2Risc), TabHelper).Position).Value)

                    frmDlgPannSoffitto.Dati(EditDeltaTRaff) = checkBool(vobjROw.Cells(DirectCast(mobjCaratterizzazione(EditDeltaTRaff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaTminRaff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaTminRaff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaTmaxRaff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaTmaxRaff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaT1Raff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaT1Raff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(Resa1Raff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Resa1Raff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(DeltaT2Raff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DeltaT2Raff), TabHelper).Position).Value)
                    frmDlgPannSoffitto.Dati(Resa2Raff) = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Resa2Raff), TabHelper).Position).Value)

                    If frmDlgPannSoffitto.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' In a Valvano archive the dialog result is never saved or shown.
                        ' Otherwise both the database and the grid row are updated.
                        If Not DataBase.Valvano Then
                            UpdateDato(frmDlgPannSoffitto.Dati, "@" & Codice & "@=" & checkString(frmDlgPannSoffitto.Dati(Codice)))
                            UpdateView(vobjROw, frmDlgPannSoffitto.Dati)
                        End If
                    End If
                    frmDlgPannSoffitto.Dispose()
                Case Kv
                    ' Pressure drop and flow come from the row. The coefficient is always 2, and
                    ' the units are always daPa and kg/h.
                    dblDp = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(DpKv), TabHelper).Position).Value)
                    dblPort = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(PortKv), TabHelper).Position).Value)
                    dblCoeff = 2
                    Try
                        ' If checkDouble throws, Kv falls back to 0, so the dialog still opens.
                        dblKv = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(Kv), TabHelper).Position).Value)
                    Catch ex As Exception
                        dblKv = 0
                    End Try
                    Dim frmTmp As New frmK(DataBase.ArcReadOnly, True, dblDp, dblPort, dblCoeff, dblKv, eDpUM.daPa, ePortataUM.kg_h)

                    If frmTmp.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If DataBase.ArcReadOnly = False Then
                            ' On OK with a writable archive, the three grid cells get the dialog's
                            ' K text, DP and Portata. Nothing is written to the database in this
                            ' branch.
                            vobjROw.Cells(DirectCast(mobjCaratterizzazione(Kv), TabHelper).Position).Value = frmTmp.txtK.Text
                            vobjROw.Cells(DirectCast(mobjCaratterizzazione(DpKv), TabHelper).Position).Value = frmTmp.DP
                            vobjROw.Cells(DirectCast(mobjCaratterizzazione(PortKv), TabHelper).Position).Value = frmTmp.Portata
                        End If
                    End If
                    frmTmp.Dispose()

                Case Scheda
                    ' This is the only command that passes -1 in the slot where the other commands
                    ' pass AltroAmbiente.
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "", "")
            End Select
        End Sub

        ''' <summary>
        ''' Builds one Hashtable per record, keyed like mobjCaratterizzazione. Unlike LoadData, it
        ''' includes entries with a negative Position, keeps raw values without Yes/No or Ambienti
        ''' text, and builds Tubazioni by the same Dettagli query.
        ''' </summary>
        Public Overrides Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As System.Collections.Generic.List(Of System.Collections.Hashtable)

            Dim arrHash As List(Of Hashtable) = New List(Of Hashtable)
            Dim objhash As Hashtable = New Hashtable
            Dim objReader As System.Data.Common.DbDataReader = Nothing
            Dim strValue As String = String.Empty
            Dim blnOpenedConn As Boolean = False

            While vobjDataReader.Read
                objhash = New Hashtable
                For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                    ' The key is compared as an integer with Tubazioni, so only that one entry
                    ' takes the query path.
                    If checkInt(objCurrent.Key) = Tubazioni Then
                        strValue = String.Empty
                        Dim strQuery As String
                        strQuery = "select IDArchTubi from " & DataBase.TrovaTabella(Valvano.EcDitte.eArcTable.Dettagli).Name & " where pagina=" & checkInt(vobjDataReader(DirectCast(mobjCaratterizzazione(Codice), TabHelper).NomeCampo))
                        objReader = eseguiQuery(strQuery, DataBase.DBConnection, blnOpenedConn)
                        While objReader.Read()
                            strValue &= checkString(objReader("IDArchTubi")) & ","
                        End While
                        chiudiDataReader(objReader, DataBase.DBConnection, blnOpenedConn)

                        ' The comma-separated id list, trimmed as in LoadData, is stored under the
                        ' Tubazioni key.
                        objhash.Add(objCurrent.Key, strValue.TrimEnd(",".ToCharArray))
                    Else
                        objhash.Add(objCurrent.Key, checkNull(vobjDataReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo))
                    End If
                Next
                ' objhash is replaced with a new instance at the start of each record, so every
                ' list item is separate.
                arrHash.Add(objhash)
            End While
            Return arrHash
        End Function

        ''' <summary>
        ''' modifica il valore visualizzato in base a quello dataReader corrente
        ''' </summary>
        ''' <param name="vobjRow">riga corrente</param>
        ''' <param name="objCurrent">dictionaryEntry corrente</param>
        ''' <remarks></remarks>
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry)
            ' Has no cases besides an empty Case Else, so no display value is ever changed.
            Select Case CType(objCurrent.Key, eArcPannSoffittoTi)
                Case Else
            End Select
        End Sub

        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            ' Accepts every value for every field.
            Return True
        End Function


    End Class
End Namespace

' Manages the grid-backed table of valve elements: it defines the field layout, fills grid rows
' from a database reader, opens dialogs for details, insertion and per-field editing, and shows or
' hides columns according to the selected group row. Every method depends on the field map built
' in createHelper, which is keyed by the field enum and gives each field's column name, type and
' grid Position, so createHelper must run before loadData or any cell lookup. Insertion reserves a
' key, stores a placeholder record and opens the editor, then either updates the record or removes
' it. Edits made through the K, Kv and regulation editors go straight into the grid row's cells.
Namespace EcArch
''' <summary>
''' Specializes the generic elements table for the Elementi table of the Valvole database; the base
''' class supplies the field map, row template, data access helpers and infoTabella lookups used
''' below.
''' </summary>
Friend Class clsTabElementiValvole
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Forwards the valve database and element table identifiers to the base constructor, together
    ''' with the archive, the window type and the read-only flag.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(Valvano.EcDitte.eArcDB.Valvole, Valvano.EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

        ' Clearing first lets this method run again without re-adding keys that are already in the
        ' map.
        mobjCaratterizzazione.Clear()
        ' Each entry maps a field enum value, stored as Integer, to a TabHelper holding the column
        ' name and its variant type; loadData and the editors later read Position, NomeCampo and
        ' TipoCampo from these entries.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Diametro), New TabHelper("Diametro", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.D_max), New TabHelper("D_max", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.D_min), New TabHelper("D_min", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Esp_n), New TabHelper("Esp_n", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.K), New TabHelper("K", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Portata_eq), New TabHelper("Portata_eq", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        ' NumRegolazioni is the only entry whose first flag is True, and its value is not a stored
        ' column: it comes from the count produced by the join set at the end of this method.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.NumRegolazioni), New TabHelper("NumRegolazioni", VariantType.Long, True, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Tipo), New TabHelper("Tipo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.CV), New TabHelper("CV", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))

        ' DpK and PortK hold the DP and Portata figures that go with K, and DpKv and PortKv hold
        ' those for Kv; ViewExecuteCommand passes them to frmK and writes the results back into
        ' them.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.DpK), New TabHelper("DpK", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.PortK), New TabHelper("PortK", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Tipologia), New TabHelper("Tipologia", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Posizione), New TabHelper("Posizione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.Kv), New TabHelper("Kv", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.GasDiProva), New TabHelper("GasDiProva", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.DpKv), New TabHelper("DpKv", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcValvGenTi.PortKv), New TabHelper("PortKv", VariantType.Double, False, False, False))

        ' The subquery counts GIRI detail rows per Pagina and left-joins that count on the
        ' element's Codice, so an element with Codice 12 and three detail rows whose Pagina is 12
        ' gets NumRegolazioni 3, while an element with no detail rows gets NULL, which loadData
        ' shows as No.
        mstrJoinedTables = "SELECT * FROM " + Name + " LEFT JOIN (SELECT Pagina As pag, COUNT(*) as NumRegolazioni FROM " + modUtility.creaNome(Valvano.EcDitte.eArcDB.Valvole, Valvano.EcDitte.eArcTable.Dettagli, "GIRI") + " GROUP BY Pagina) As g ON " + Name + ".Codice=g.pag"
        mblnCondixioniPrecedenti = False
        ' Runs last, once the field map and the join query have both been set.
        createCols(Valvano.EcDitte.eArcDB.Valvole, Valvano.EcDitte.eArcTable.Elementi)
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        ' The production flag is worked out once per record and then applied to the colour of
        ' every visible cell in that row.
        Dim blnFuoriProduzione As Boolean = False
        Dim mobjNewRow As System.Windows.Forms.DataGridViewRow
        ' Both collections are rebuilt from scratch, and the header list starts with the strCod
        ' caption, so it always holds one more entry than Tuple.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)
        Do While robjDBReader.Read
            ' Each row is cloned from the template, and the casts to UecTextDataGridViewCell below
            ' expect the template to have that cell type at those positions.
            mobjNewRow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(modUtility.checkString(robjDBReader("Codice")))
            ' FuoriProduzione is read from the reader whether or not its own column is shown,
            ' because the colouring below depends on it.
            blnFuoriProduzione = modUtility.CheckFuoriProduzione(modUtility.checkInt(robjDBReader("FuoriProduzione")))
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                Dim curTabHelper As DictionaryEntry = CType(objCurrent, DictionaryEntry)
                ' A negative Position marks a field that has no grid column, so that field gets no
                ' value and no colouring.
                If CType(curTabHelper.Value, TabHelper).Position >= 0 Then
                    Select Case CType(curTabHelper.Key, Valvano.EcDitte.eArcValvGenTi)
                        ' The display text combines the integer environment code with the
                        ' AltroAmbiente free text, while Value keeps the raw code so that saving
                        ' writes back the original number.
                        Case Valvano.EcDitte.eArcValvGenTi.Ambienti
                            CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrAmbienti(modUtility.checkInt(robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo)), modUtility.checkString(robjDBReader("AltroAmbiente")))
                            CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), System.Windows.Forms.DataGridViewCell).Value = modUtility.checkNull(robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo), CType(curTabHelper.Value, TabHelper).TipoCampo)
                        ' These fields show Si or No for presence only; NULL and empty text both
                        ' count as absent, and an absent value becomes an empty string in Value.
                        Case Valvano.EcDitte.eArcValvGenTi.Scheda, Valvano.EcDitte.eArcValvGenTi.PathFileIMG, Valvano.EcDitte.eArcValvGenTi.Schema01, Valvano.EcDitte.eArcValvGenTi.Note
                            If robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso Not robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), System.Windows.Forms.DataGridViewCell).Value = robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo)
                            Else
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), System.Windows.Forms.DataGridViewCell).Value = String.Empty
                            End If
                        ' Only DisplayValue is set here: a joined count of 0 or NULL shows No and
                        ' any positive count shows Si, and Value stays as it was in the template.
                        Case Valvano.EcDitte.eArcValvGenTi.NumRegolazioni
                            If modUtility.checkInt(robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo)) > 0 Then
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If
                        ' The Tipologia value is stored first, and the row is then passed to
                        ' AbilitaCelleElementoValvGen, which sees the row as filled up to this
                        ' point of the iteration.
                        Case Valvano.EcDitte.eArcValvGenTi.Tipologia
                            mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo), CType(curTabHelper.Value, TabHelper).TipoCampo)
                            modUtility.AbilitaCelleElementoValvGen(Me, mobjNewRow)
                        Case Else
                            mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader(CType(curTabHelper.Value, TabHelper).NomeCampo), CType(curTabHelper.Value, TabHelper).TipoCampo)
                    End Select
                    ' Colouring is applied to every visible cell, after its value, using the row's
                    ' production flag.
                    SetCellColors(mobjNewRow.Cells(CType(curTabHelper.Value, TabHelper).Position), blnFuoriProduzione)
                End If
            Next
            ' A row is added only after all of its mapped fields have been handled.
            Tuple.Add(mobjNewRow)
        Loop

    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim dict As Hashtable
        Dim intPosizioneChiave As Integer
        Dim blnIsUpdated As Boolean = False
        ' The element key is read from the grid cell at Codice's position, and the first record
        ' that SelectDato returns for it becomes the dictionary shown in the dialog.
        intPosizioneChiave = modUtility.checkInt(vobjRow.Cells(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.Codice, modConstants.eDatoTabella.PosizioneRiga))).Value)
        dict = SelectDato(intPosizioneChiave)(0)
        ' The detail mode depends on whether the open database is the Valvano archive or a user
        ' archive.
        Dim dlg As New frmDettagliElemento(Valvano.EcDitte.eArcDB.Valvole, mobjCaratterizzazione, dict, IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' The method reports an update only when the dialog ends with OK and the archive can be
        ' written.
        If dlg.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnIsUpdated = True
        End If
        dlg.Dispose()

        Return blnIsUpdated
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim dict As New Hashtable
        Dim blnIsUpdated As Boolean = False
        Dim NewID As Integer
        ' A key of zero or below means no new key was obtained, so nothing is inserted and False
        ' is returned.
        NewID = NuovaChiave
        If NewID > 0 Then
            ' A placeholder record holding only the new Codice and the parent group's id in Pagina
            ' is stored before the dialog opens, so the record already exists while it is being
            ' edited.
            dict.Item(CInt(Valvano.EcDitte.eArcValvGenTi.Codice)) = NewID
            dict.Item(CInt(Valvano.EcDitte.eArcValvGenTi.Pagina)) = vintIDGruppo
            InsertDato(dict)
            Dim dlg As New frmDettagliElemento(Valvano.EcDitte.eArcDB.Valvole, mobjCaratterizzazione, dict, modConstants.eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If dlg.ShowDialog = DialogResult.OK Then
                ' The dialog's values are copied into a new table, and the update condition is
                ' built from the Codice field number and the key, so a field number of 1 and a key
                ' of 57 give @1@=57.
                dict = New Hashtable(dlg.Valori)
                UpdateDato(dict, "@" & Valvano.EcDitte.eArcValvGenTi.Codice & "@=" & modUtility.checkString(dict(CInt(Valvano.EcDitte.eArcValvGenTi.Codice))))
                ' vobjRow is passed ByRef, so the caller receives the refreshed grid row.
                UpdateView(vobjRow, dict)
                blnIsUpdated = True
            Else
                ' On cancel the placeholder is deleted by its key, so no empty record is left
                ' behind.
                RemoveDato(modUtility.checkInt(dict(CInt(Valvano.EcDitte.eArcValvGenTi.Codice))))
            End If
            dlg.Dispose()
        End If
        Return blnIsUpdated
    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As EcArch.IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        Dim frm As EcArch.frmK
        Select Case CType(vintCampo, Valvano.EcDitte.eArcValvGenTi)
            Case Valvano.EcDitte.eArcValvGenTi.Ambienti
                Dim strAmbiente As String
                ' The AltroAmbiente text is read from the database by the row's Codice, since the
                ' grid holds only the display form of the environments.
                strAmbiente = modUtility.checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " + Name + " where codice=" + modUtility.checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Codice)), TabHelper).Position).Value).ToString, 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, Valvano.EcDitte.eArcValvGenTi.AltroAmbiente, vobjRow, strAmbiente)
            Case Valvano.EcDitte.eArcValvGenTi.PathFileIMG
                ' For images, the name of the first table that DataBase.TrovaTabella returns is
                ' passed as the extra argument.
                StandardViewCommands(eViewCommand.IMG, vintCampo, Valvano.EcDitte.eArcValvGenTi.AltroAmbiente, vobjRow, DataBase.TrovaTabella(0).Name)
            Case Valvano.EcDitte.eArcValvGenTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, Valvano.EcDitte.eArcValvGenTi.AltroAmbiente, vobjRow)
            Case Valvano.EcDitte.eArcValvGenTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, Valvano.EcDitte.eArcValvGenTi.AltroAmbiente, vobjRow)
            ' Each input has its own Try, so a missing or unconvertible cell resets only that
            ' value to 0 and the calculator still opens with the others.
            Case Valvano.EcDitte.eArcValvGenTi.K
                Dim DP As Double = 0
                Try
                    DP = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.DpK)), TabHelper).Position).Value)
                Catch ex As Exception
                    DP = 0
                End Try
                Dim Portata As Double = 0
                Try
                    Portata = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.PortK)), TabHelper).Position).Value)
                Catch ex As Exception
                    Portata = 0
                End Try
                Dim ESPONENTE As Double = 0
                Try
                    ESPONENTE = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Esp_n)), TabHelper).Position).Value)
                Catch ex As Exception
                    ESPONENTE = 0
                End Try

                Dim K As Double = 0
                Try
                    K = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.K)), TabHelper).Position).Value)
                Catch ex As Exception
                    K = 0
                End Try

                ' The second argument is False for K and True for Kv; both calls pass daPa for DP
                ' and kg_h for Portata.
                frm = New EcArch.frmK(DataBase.ArcReadOnly, False, DP, Portata, ESPONENTE, K, modConstants.eDpUM.daPa, modConstants.ePortataUM.kg_h)
                If frm.ShowDialog() = DialogResult.OK Then
                    ' Results are written into the row only when the dialog ends with OK and the
                    ' archive is writable; K is taken from the text box as entered, and the other
                    ' values come from numeric properties.
                    If Not DataBase.ArcReadOnly Then
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.K)), TabHelper).Position).Value = frm.txtK.Text
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.DpK)), TabHelper).Position).Value = frm.DP
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.PortK)), TabHelper).Position).Value = frm.Portata
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Esp_n)), TabHelper).Position).Value = frm.Esponente
                    End If
                End If
                frm.Dispose()
            Case Valvano.EcDitte.eArcValvGenTi.Kv
                Dim DP As Double = 0
                Try
                    DP = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.DpKv)), TabHelper).Position).Value)
                Catch ex As Exception
                    DP = 0
                End Try
                Dim Portata As Double = 0
                Try
                    Portata = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.PortKv)), TabHelper).Position).Value)
                Catch ex As Exception
                    Portata = 0
                End Try
                ' For Kv the exponent is fixed at 2 and is never written back, so Esp_n is left
                ' untouched.
                Dim ESPONENTE As Double = 2

                Dim K As Double = 0
                Try
                    K = modUtility.checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Kv)), TabHelper).Position).Value)
                Catch ex As Exception
                    K = 0
                End Try

                frm = New EcArch.frmK(DataBase.ArcReadOnly, True, DP, Portata, ESPONENTE, K, modConstants.eDpUM.daPa, modConstants.ePortataUM.kg_h)
                If frm.ShowDialog() = DialogResult.OK Then
                    If Not DataBase.ArcReadOnly Then
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Kv)), TabHelper).Position).Value = frm.txtK.Text
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.DpKv)), TabHelper).Position).Value = frm.DP
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.PortKv)), TabHelper).Position).Value = frm.Portata
                    End If
                End If
                frm.Dispose()
            Case Valvano.EcDitte.eArcValvGenTi.NumRegolazioni
                ' The regulations form receives the element's Codice and an EC or US archive type,
                ' chosen by DataBase.Valvano.
                Dim frm1 As New EcArch.frmRegolazioni(modUtility.checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(Valvano.EcDitte.eArcValvGenTi.Codice)), TabHelper).Position).Value), CType(IIf(DataBase.Valvano, Valvano.EcDitte.eArcType.EC, Valvano.EcDitte.eArcType.US), Valvano.EcDitte.eArcType), DataBase.ArcReadOnly)

                frm1.ShowDialog()
                ' The count and its Si or No text are refreshed after the form closes, whatever
                ' result the dialog returns, so changes saved inside the form show up in the row.
                vobjRow.Cells(CType(infoTabella(Valvano.EcDitte.eArcValvGenTi.NumRegolazioni, modConstants.eDatoTabella.PosizioneRiga), Integer)).Value = frm1.NumRegolazioni
                CType(vobjRow.Cells(CType(infoTabella(Valvano.EcDitte.eArcValvGenTi.NumRegolazioni, modConstants.eDatoTabella.PosizioneRiga), Integer)), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.checkString(IIf(frm1.NumRegolazioni > 0, My.Resources.strSi, My.Resources.strNo))
                frm1.Dispose()
            Case Valvano.EcDitte.eArcValvGenTi.Schema01
                ' Schemes pass -1 as the related field because no second field is involved.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
            ' Prezzo and any field without a case here do nothing.
            Case Valvano.EcDitte.eArcValvGenTi.Prezzo
                Exit Sub
        End Select
    End Sub


    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Tipologia and GasDiProva are rejected only when the value is Nothing; every other field
        ' is always accepted.
        Select Case vintcodiceCampo
            Case Valvano.EcDitte.eArcValvGenTi.Tipologia, Valvano.EcDitte.eArcValvGenTi.GasDiProva
                If vobjValore IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return True
        End Select

    End Function

    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
        ' Only NumRegolazioni with a non-Nothing value is handled, applying the same rule as
        ' loadData: a value of 0 shows No and 3 shows Si.
        If modUtility.checkInt(objCurrent.Key) = Valvano.EcDitte.eArcValvGenTi.NumRegolazioni AndAlso Not objCurrent.Value Is Nothing Then
            If modUtility.checkInt(objCurrent.Value) > 0 Then
                CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
            Else
                CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
            End If
        End If
    End Sub


    Friend Overloads Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As System.Windows.Forms.DataGridViewRow, ByVal vgrdElementi As System.Windows.Forms.DataGridView)
        ' The regulation column is visible only when the group's Regolabile flag is set.
        Dim blnIsVisible As Boolean = modUtility.checkBool(vobjRowGruppo.Cells(modUtility.checkInt(DataBase.TabGruppi.infoTabella(Valvano.EcDitte.eArcValvGenTg.Regolabile, modConstants.eDatoTabella.PosizioneRiga))).Value)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.NumRegolazioni, modConstants.eDatoTabella.PosizioneRiga))).Visible = blnIsVisible

        ' Impiego is read from the group row as a bit mask: 1 shows K, Esp_n and Portata_eq, 2
        ' shows Kv and GasDiProva, 3 shows all five, and 0 hides all five.
        Dim impiego As Integer = modUtility.checkInt(vobjRowGruppo.Cells(modUtility.checkInt(DataBase.TabGruppi.infoTabella(Valvano.EcDitte.eArcValvGenTg.Impiego, modConstants.eDatoTabella.PosizioneRiga))).Value)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.K, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(Valvano.EcDitte.eArcValvGenTi.K, impiego)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.Esp_n, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(Valvano.EcDitte.eArcValvGenTi.Esp_n, impiego)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.Portata_eq, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(Valvano.EcDitte.eArcValvGenTi.Portata_eq, impiego)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.Kv, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(Valvano.EcDitte.eArcValvGenTi.Kv, impiego)
        vgrdElementi.Columns(CInt(infoTabella(Valvano.EcDitte.eArcValvGenTi.GasDiProva, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(Valvano.EcDitte.eArcValvGenTi.GasDiProva, impiego)
    End Sub

    ''' <summary>
    ''' Bit 1 of impiego controls the K group and bit 2 controls the Kv group; every other column is
    ''' reported as visible.
    ''' </summary>
    Friend Shared Function IsElemColumnVisible(ByVal elemCol As Valvano.EcDitte.eArcValvGenTi, ByVal impiego As Integer) As Boolean
        Select Case elemCol
            Case Valvano.EcDitte.eArcValvGenTi.K, Valvano.EcDitte.eArcValvGenTi.Esp_n, Valvano.EcDitte.eArcValvGenTi.Portata_eq
                Return (impiego And 1) > 0
            Case Valvano.EcDitte.eArcValvGenTi.Kv, Valvano.EcDitte.eArcValvGenTi.GasDiProva
                Return (impiego And 2) > 0
            Case Else
                Return True 'always visible (unless specified above)
        End Select
    End Function
End Class
End Namespace

' Shows the chiller elements table of an archive in a grid and edits it through dialogs.
' createHelper fills mobjCaratterizzazione, the map from each eArcRefrigTi code to a TabHelper
' holding field name, type and grid column Position. loadData, ShowDetailsForm and
' ViewExecuteCommand all find their cells through that map. loadData turns each reader record into
' a cloned template row. ShowDetailsForm and ShowInsertForm open frmDettagliElemento, and
' ViewExecuteCommand opens a viewer, picker or Kv calculator for the clicked column and writes any
' result back into the row's cells.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Connects the generic elements table to the Elementi table of the Refrigeratori archive;
''' everything specific to this archive lives in the overrides below.
''' </summary>
Friend Class clsTabElementiRefrigeratori
    Inherits clsGenericElementsTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Refrigeratori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' The map is cleared first, so calling createHelper again rebuilds it instead of adding
        ' keys that are already present.
        mobjCaratterizzazione.Clear()

        ' Each entry links an eArcRefrigTi code to its database field name and to the VariantType
        ' that checkNull uses when reading; the three False flags are passed to every entry
        ' unchanged.
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Attacchi), New TabHelper("Attacchi", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.CodPompa), New TabHelper("CodPompa", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.ContH2O), New TabHelper("ContH2O", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.COP), New TabHelper("COP", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Kv), New TabHelper("Kv", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PotAusiliari), New TabHelper("PotAusiliari", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PotElettrica), New TabHelper("PotElettrica", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PotNominale), New TabHelper("PotNominale", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PressMax), New TabHelper("PressMax", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.TRiferimento), New TabHelper("TRiferimento", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.DpKv), New TabHelper("DpKv", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcRefrigTi.PortKv), New TabHelper("PortKv", VariantType.Double, False, False, False))

        ' The columns are built only after every entry is in the map; loadData later skips any
        ' entry whose Position is negative.
        createCols(eArcDB.Refrigeratori, eArcTable.Elementi)

        ' In a read-only archive, only the CodPompa column is marked read-only here; the position
        ' kind used is eDatoTabella.PosizioneRiga.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcRefrigTi.CodPompa, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    Public Overloads Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        Dim Riga As DataGridViewRow
        Dim blnFP As Boolean = False

        'svuoto la griglia
        Tuple.Clear()
        ' The header column is seeded with the code caption, so the first record's code sits at
        ' index 1 while its row sits at index 0 of Tuple.
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read()
            ' Cloning the template gives each record fresh cells with the same column layout.
            Riga = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

            'colonna di elenco esterna
            RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))
            ' The out-of-production flag is computed once per record and then passed to
            ' SetCellColors for every visible cell of that row.
            blnFP = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))
            For Each item As DictionaryEntry In mobjCaratterizzazione
                ' Entries without a column are skipped; AltroAmbiente is still read straight from
                ' the reader by the Ambienti case.
                If DirectCast(item.Value, TabHelper).Position >= 0 Then
                    Select Case CType(item.Key, eArcRefrigTi)
                        Case eArcRefrigTi.Ambienti
                            ' The cell shows text built from the integer code plus the
                            ' AltroAmbiente field, while Value keeps the raw integer.
                            DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                            DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo), DirectCast(item.Value, TabHelper).TipoCampo)
                        Case eArcRefrigTi.Note, eArcRefrigTi.PathFileIMG, eArcRefrigTi.Scheda
                            ' Note, image path and Scheda cells show only yes or no. DBNull or an
                            ' empty string gives strNo with an empty Value. Any other text, e.g.
                            ' "abc", gives strSi and keeps "abc" as Value.
                            If robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo)
                            Else
                                DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                DirectCast(Riga.Cells(DirectCast(item.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If
                        Case Else
                            ' All other fields get only a Value converted by checkNull to the
                            ' entry's TipoCampo, with no separate display text.
                            Riga.Cells(DirectCast(item.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(item.Value, TabHelper).NomeCampo), DirectCast(item.Value, TabHelper).TipoCampo)
                    End Select
                    'Gestione colori caratterizzazioni
                    SetCellColors(Riga.Cells(DirectCast(item.Value, TabHelper).Position), blnFP)
                End If
            Next

            ' The row is added only after all its cells are filled.
            Tuple.Add(Riga)
        End While

    End Sub

    ''' <summary>
    ''' Finds the record from the Codice cell of the clicked row and opens the details form, in
    ''' Valvano or user mode according to DataBase.Valvano. Returns True only when the dialog ends
    ''' with OK and the archive is not read-only; the caller uses that to reload the grid.
    ''' </summary>
    Public Overloads Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                        ByVal vintIDDitta As Integer, _
                                                        ByVal vobjGRuppiRow As DataGridViewRow, _
                                                        ByVal vobjGridElementi As DataGridView) As Boolean
        Dim CurrentKey As Integer
        Dim CurrentRecord As Hashtable
        Dim blnUpdate As Boolean = False

        CurrentKey = checkInt(vobjRow.Cells(CInt(infoTabella(eArcRefrigTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        ' Only the first record returned for the key is passed to the form.
        CurrentRecord = SelectDato(CurrentKey)(0)
        Dim oDetails As New frmDettagliElemento(eArcDB.Refrigeratori, mobjCaratterizzazione, CurrentRecord, _
                                                IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), _
                                                vintIDDitta, vobjGridElementi)
        'Se è stata modificata la griglia, ricarico tutto
        If oDetails.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnUpdate = True
        End If
        ' The form is disposed explicitly because closing a dialog shown with ShowDialog does not
        ' dispose it.
        oDetails.Dispose()

        Return blnUpdate

    End Function

    ''' <summary>
    ''' Visualizza il form per l'inserimento
    ''' </summary>
    ''' <param name="vobjRow">Riga su cui inserire</param>
    ''' <param name="vintIDGruppo">ID del gruppo padre</param>
    ''' <param name="vintIDDitta">ID della ditta a cui appartiene il gruppo</param>
    ''' <param name="vobjGRuppiRow">Riga del padre nella griglia dei gruppi</param>
    ''' <param name="vobjGridElementi">Griglia degli elementi</param>
    ''' <returns>True se è stato inserito un nuovo elemento</returns>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                             ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, _
                                             ByVal vobjGRuppiRow As DataGridViewRow, _
                                             ByVal vobjGridElementi As DataGridView) As Boolean
        Dim oDetails As frmDettagliElemento
        Dim CurrentRecord As New Hashtable
        Dim blnInsert As Boolean = False
        Dim lngNewKey As Integer

        ' A key of zero or less means no code could be assigned, so no form is shown and the
        ' function returns False.
        lngNewKey = NuovaChiave
        If lngNewKey > 0 Then 'ho trovato l'ultimo codice assegnabile
            'Memorizzo gli elementi non gestiti in modo automatico
            CurrentRecord.Item(CInt(eArcRefrigTi.Codice)) = lngNewKey
            ' Pagina holds the parent group ID; inserting under group 7 stores Pagina = 7.
            CurrentRecord.Item(CInt(eArcRefrigTi.Pagina)) = vintIDGruppo
            oDetails = New frmDettagliElemento(eArcDB.Refrigeratori, mobjCaratterizzazione, CurrentRecord, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If oDetails.ShowDialog() = DialogResult.OK Then
                ' A copy of the form's Valori is taken before the form is disposed; this copy is
                ' what InsertDato stores and UpdateView shows in the row.
                CurrentRecord = New Hashtable(oDetails.Valori)
                InsertDato(CurrentRecord)
                'Aggiorno il datagrid
                UpdateView(vobjRow, CurrentRecord)
                blnInsert = True
            End If
            oDetails.Dispose()
        End If
        Return blnInsert
    End Function


    ''' <summary>
    ''' Handles a command on one cell, with vintCampo giving the eArcRefrigTi code of the column.
    ''' Columns with no Case here do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                            ByVal vobjROw As DataGridViewRow, _
                                            ByVal vobjGRuppiRow As DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                            Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        ' A one-element array, because Selezione takes a list of archives to choose from.
        Dim alstrDbMain(0) As eArcDB
        Dim strFiltroModello As String

        Select Case CType(vintCampo, eArcRefrigTi)
            Case eArcRefrigTi.Ambienti
                ' AltroAmbiente is not read from the grid. It is queried from this table by the
                ' row's Codice, which is converted to an integer before being put into the SQL
                ' text.
                Dim strAltroAmbiente As String = checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(CInt(eArcRefrigTi.Codice)), TabHelper).Position).Value).ToString(), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcRefrigTi.AltroAmbiente, vobjROw, strAltroAmbiente)
            Case eArcRefrigTi.Note
                ' Note and the image command also pass AltroAmbiente as the related field; Scheda
                ' passes -1 instead.
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcRefrigTi.AltroAmbiente, vobjROw, "")
            Case eArcRefrigTi.PathFileIMG
                ' The image viewer receives the name of the first table returned by
                ' DataBase.TrovaTabella.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcRefrigTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcRefrigTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "")
            Case eArcRefrigTi.CodPompa
                alstrDbMain(0) = eArcDB.Pompe
                strFiltroModello = ""
                ' A numeric pump code in the cell becomes the model filter, so code 123 gives
                ' "u123"; any other content leaves the filter empty.
                Dim strCodice As String = checkString(vobjROw.Cells(DirectCast(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)
                If IsNumeric(strCodice) Then
                    strFiltroModello = "u" & strCodice
                End If
                ' Only a selection result of 0 with a current record overwrites the cell, using
                ' that record's first field; otherwise the cell keeps its value.
                If modArchivi.Selezione(modArchivi.gfrmOwner, alstrDbMain, -1, False, eArcType.US, strFiltroModello, Nothing, Nothing, Nothing, Nothing) = 0 AndAlso modArchivi.CurrentRecord IsNot Nothing Then
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.CodPompa)), TabHelper).Position).Value = modArchivi.CurrentRecord(0)
                End If
            Case eArcRefrigTi.Kv
                Dim DP As Double = 0
                Dim Port As Double = 0
                ' Pressure drop and flow start in daPa and kg/h, with 2 decimals.
                Dim DpUM As eDpUM = eDpUM.daPa
                Dim PortUM As ePortataUM = ePortataUM.kg_h
                Dim Decimali As Double = 2
                Dim Kv As Double = 0

                ' Each of the three cells is read in its own Try, so a bad value in one becomes 0
                ' without losing the other two.
                Try
                    DP = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.DpKv)), TabHelper).Position).Value)
                Catch ex As Exception
                    DP = 0
                End Try

                Try
                    Port = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.PortKv)), TabHelper).Position).Value)
                Catch ex As Exception
                    Port = 0
                End Try

                Try
                    Kv = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.Kv)), TabHelper).Position).Value)
                Catch ex As Exception
                    Kv = 0
                End Try

                ' The Kv form gets the read-only flag together with the current pressure drop,
                ' flow and Kv values.
                Dim oParent As New frmK(DataBase.ArcReadOnly, True, DP, Port, Decimali, Kv, DpUM, PortUM)

                'Se modificati i dati tramite il form apposito, assegno a tutti gli oggetti associati.
                If oParent.ShowDialog = DialogResult.OK Then
                    ' In a read-only archive an OK writes nothing back. The form is disposed here
                    ' because Exit Sub skips the Dispose below.
                    If DataBase.ArcReadOnly Then
                        oParent.Dispose()
                        Exit Sub
                    End If
                    ' Kv is copied as the text box's string, while the pressure drop and flow come
                    ' from the form's DP and Portata properties.
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.Kv)), TabHelper).Position).Value = oParent.txtK.Text
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.DpKv)), TabHelper).Position).Value = oParent.DP
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcRefrigTi.PortKv)), TabHelper).Position).Value = oParent.Portata
                End If
                oParent.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Accepts every value for every field; this table does no per-field check.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

End Class
End Namespace

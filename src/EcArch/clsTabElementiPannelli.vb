' Adapts the generic elements table to the panel archive. It maps each panel field to a typed
' column, fills grid rows or hashtables from a database reader, and opens the detail, insert and
' lookup dialogs for single cells. Every other method reads the column map that createHelper fills
' (mobjCaratterizzazione), so createHelper must run first. The same thickness rule comes back in
' loading, detail editing and insulation lookup: the thickness cell is locked when a standard
' thickness is set or no insulation is chosen. The tubing list of a panel is never read from the
' panel record; a separate query on the details table builds it for each row.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Every lookup of a column position or field name goes through the inherited map, keyed by
''' eArcPannTi values.
''' </summary>
Friend Class clsTabElementiPannelli
    Inherits clsGenericElementsTable

#Region " Costructors "

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, _
                   ByVal vblnAllReadOnly As Boolean)

        ' Fixes the base to the panel database and its elements table; the window type and
        ' read-only flag are passed through unchanged.
        MyBase.New(eArcDB.Pannelli, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")

    End Sub

#End Region

#Region " Create helper "

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' The map is enumerated as an IDictionary, whose Add rejects duplicate keys, so clearing
        ' first lets createHelper be called again without failing on keys already present.
        mobjCaratterizzazione.Clear()

        'NB: Se si aggiunge una colonna di tipo booleano nella tabella di caratterizzazione
        '    sotto è necessario aggiungere questa colonna anche nella funzione 'CellPainting'

        mobjCaratterizzazione.Add(eArcPannTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String))
        ' Ambienti is typed as an integer, but loadData shows it as text built together with
        ' AltroAmbiente.
        mobjCaratterizzazione.Add(eArcPannTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.ConBugne, New TabHelper("ConBugne", VariantType.Boolean))
        mobjCaratterizzazione.Add(eArcPannTi.Certificazione, New TabHelper("Certificazione", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Codice, New TabHelper("Codice", VariantType.Long))
        mobjCaratterizzazione.Add(eArcPannTi.CodIsol, New TabHelper("CodIsol", VariantType.Long))
        mobjCaratterizzazione.Add(eArcPannTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.HBugna, New TabHelper("HBugna", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Modello, New TabHelper("Modello", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Norme, New TabHelper("Norme", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Note, New TabHelper("Note", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Pagina, New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(eArcPannTi.PassoMax, New TabHelper("PassoMax", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.PassoMin, New TabHelper("PassoMin", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.PassoStep, New TabHelper("PassoStep", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.Prezzo, New TabHelper("Prezzo", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.RBugna, New TabHelper("RBugna", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcPannTi.Spessore, New TabHelper("Spessore", VariantType.Single))
        mobjCaratterizzazione.Add(eArcPannTi.SpessoreStd, New TabHelper("SpessoreStd", VariantType.Single))
        ' Tubazioni is the only entry built with a third argument. Its value is never read from a
        ' panel column; loadData and popolaHashTable assemble it from the details table.
        mobjCaratterizzazione.Add(eArcPannTi.Tubazioni, New TabHelper("Tubazioni", VariantType.String, True))
        mobjCaratterizzazione.Add(eArcPannTi.Scheda, New TabHelper("Scheda", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Costo, New TabHelper("Costo", VariantType.String))
        mobjCaratterizzazione.Add(eArcPannTi.Serie, New TabHelper("Serie", VariantType.String))

        ' Columns are created only once the map is complete. loadData then skips every entry whose
        ' Position is negative, meaning the field is not in the displayed group.
        createCols(eArcDB.Pannelli, 1)

        ' In a read-only archive the insulation code and the boss flag are locked at column level,
        ' in addition to the per-cell locking done in loadData and CellPainting.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcPannTi.CodIsol, eDatoTabella.PosizioneRiga)
            CampoReadOnly(eArcPannTi.ConBugne, eDatoTabella.PosizioneRiga)
        End If
    End Sub

#End Region

#Region " Load Data "

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        Dim objNewRow As DataGridViewRow

        ' A second reader for the tubing query, kept apart from robjDBReader, which stays open on
        ' the current panel record.
        Dim objDBReader As System.Data.Common.DbDataReader = Nothing
        Dim strTubIDs As String = String.Empty
        Dim blnFuoriProduzione As Boolean = False

        ' Rows from a previous load are dropped. loadData only collects rows in Tuple; it adds
        ' none to a grid itself.
        Call Tuple.Clear()

        ' The first header entry is the code caption, followed by one entry per record, so for
        ' three records the list holds four entries and entry i+1 belongs to row i.
        Call RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read()

            ' Clona un nuovo riga nella DataGrid
            objNewRow = mobjRowTemplate.Clone
            ' Clones the template row so each record gets its own cells with the column types and
            ' styles from createCols.
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

            ' Computed once per record, before the cell loop, because the colors of every visible
            ' cell in the row depend on it.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            'Riempe le caselle delle colonne presenti nel gruppo visualizzato nella griglia.
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione

                If CType(objCurrent.Value, TabHelper).Position >= 0 Then

                    Select Case CType(objCurrent.Key, eArcPannTi)
                        Case eArcPannTi.Ambienti
                            ' The cell shows text built from the integer field and the
                            ' AltroAmbiente text, while Value keeps the raw integer. AltroAmbiente
                            ' is read by name whether or not it is visible.
                            CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                            CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)

                        ' These three fields only show yes or no in the grid. Value keeps the full
                        ' text, or an empty string when the field is null or empty, so the command
                        ' handlers can still reach the content.
                        Case eArcPannTi.Note, eArcPannTi.PathFileIMG, eArcPannTi.Scheda
                            'Gestione IsNull
                            If Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        Case eArcPannTi.Tubazioni
                            strTubIDs = String.Empty
                            Dim blnConnessioneAperta As Boolean = False
                            ' Runs one query per panel on the details table, filtered on pagina
                            ' equal to this panel's Codice. blnConnessioneAperta records whether
                            ' eseguiQuery opened the connection, so chiudiDataReader can restore
                            ' that state.
                            objDBReader = eseguiQuery("select IDArchTubi from " & DataBase.TrovaTabella(eArcTable.Dettagli).Name & " where pagina=" & checkInt(robjDBReader(CType(mobjCaratterizzazione.Item(eArcPannTi.Codice), TabHelper).NomeCampo)), DataBase.DBConnection, blnConnessioneAperta)

                            While objDBReader.Read
                                strTubIDs &= checkString(objDBReader("IDArchTubi")) & ","
                            End While

                            Call chiudiDataReader(objDBReader, DataBase.DBConnection, blnConnessioneAperta)

                            ' IDs 4 and 9 build "4,9," and trimming gives "4,9". A panel with no
                            ' details rows gets an empty string.
                            objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = strTubIDs.TrimEnd(",".ToCharArray)

                        Case eArcPannTi.ConBugne
                            If checkBool(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)) Then
                                ' The grid shows yes or no, while Value keeps the typed boolean
                                ' that CellPainting and UpdateFieldDisplayValue read back.
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If
                            CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)

                        Case eArcPannTi.Spessore
                            ' Standard thickness and insulation code are read from the reader by
                            ' field name, even when their own columns are hidden.
                            Dim sngSpessore As Single = checkSingle(robjDBReader(CType(mobjCaratterizzazione.Item(eArcPannTi.Spessore), TabHelper).NomeCampo))
                            Dim _SpessoreStd As Single = checkSingle(robjDBReader(CType(mobjCaratterizzazione.Item(eArcPannTi.SpessoreStd), TabHelper).NomeCampo))
                            Dim _Isolante As Integer = checkInt(robjDBReader(CType(mobjCaratterizzazione.Item(eArcPannTi.CodIsol), TabHelper).NomeCampo))

                            ' A positive standard thickness wins over the stored one. For example,
                            ' Spessore 30 with SpessoreStd 0 shows 30, while SpessoreStd 25 shows
                            ' 25 and locks the cell.
                            If _SpessoreStd > 0 Then
                                objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = _SpessoreStd
                            Else
                                objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = sngSpessore
                            End If

                            'Gestione dell'isolante non definito
                            'Se non è selezionato un isolante lo spessore è in modalità di sola lettura
                            If _SpessoreStd > 0 Or DataBase.ArcReadOnly Or _Isolante = 0 Then
                                ' Locked when a standard thickness applies, when the archive is
                                ' read-only, or when the insulation code is 0. Plain Or evaluates
                                ' all three conditions every time.
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).UecReadOnly = True
                            Else
                                CType(objNewRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).UecReadOnly = False
                            End If

                        Case Else
                            ' Every other field is stored as its raw value, converted by checkNull
                            ' to the type declared in createHelper.
                            objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                    End Select

                    'Set cell colors
                    Call SetCellColors(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)

                End If

            Next

            Tuple.Add(objNewRow)

        End While

    End Sub

#End Region

#Region " Show Details Form "

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        ' The panel key comes from the cell at the Codice position that infoTabella reports, not
        ' from a fixed column index.
        Dim intChiave As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcPannTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim objRowDettagli As Hashtable
        Dim frmDettagli As frmDettagliElemento
        Dim blnCampiModificati As Boolean = False

        ' Takes the first record returned for the key as the data shown in the form.
        objRowDettagli = SelectDato(intChiave)(0)

        ' The detail mode depends only on whether this is the Valvano archive.
        frmDettagli = New frmDettagliElemento(eArcDB.Pannelli, mobjCaratterizzazione, objRowDettagli, _
                                              CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)

        ' Plain And evaluates both sides. Changes are applied only when the user confirms and the
        ' archive is editable.
        If frmDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then

            Dim sngSpessore As Single = checkSingle(frmDettagli.Valori(eArcPannTi.SpessoreStd))
            Dim _Isolante As Integer = checkInt(frmDettagli.Valori(eArcPannTi.CodIsol))

            ' Same locking rule as in loadData, using the values the form returns. A standard
            ' thickness of 0 with insulation 12 unlocks the cell; insulation 0 always locks it.
            If sngSpessore > 0 Or _Isolante = 0 Then
                CType(vobjRow.Cells.Item(CInt(infoTabella(eArcPannTi.Spessore, eDatoTabella.PosizioneRiga))), UecTextDataGridViewCell).UecReadOnly = True
            Else
                CType(vobjRow.Cells.Item(CInt(infoTabella(eArcPannTi.Spessore, eDatoTabella.PosizioneRiga))), UecTextDataGridViewCell).UecReadOnly = False
            End If
            ' True tells the caller to refresh the row. Cancel, or a read-only archive, returns
            ' False.
            blnCampiModificati = True
        End If

        ' The form is disposed on every path, because the values needed from it were read above.
        frmDettagli.Dispose()

        Return blnCampiModificati

    End Function

#End Region

#Region " Show Insert Form "

    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        Dim frmDett As frmDettagliElemento
        Dim objRigaDati As Hashtable = New clsMappaCampi()
        Dim blnInserito As Boolean = False

        Try

            ' A key of 0 or less skips the whole insert and returns False without showing a form.
            Dim intNuovaChiave As Integer = NuovaChiave
            If intNuovaChiave > 0 Then

                ' The seeded map, holding only the new key and the group as Pagina, is inserted as
                ' a placeholder record before the form opens.
                objRigaDati.Add(eArcPannTi.Codice, intNuovaChiave)
                objRigaDati.Add(eArcPannTi.Pagina, vintIDGruppo)

                'Inserisce il nuovo dato in datatable
                Call InsertDato(objRigaDati)

                frmDett = New frmDettagliElemento(eArcDB.Pannelli, mobjCaratterizzazione, objRigaDati, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If frmDett.ShowDialog = DialogResult.OK Then
                    ' Copies the form values into a plain Hashtable before the form is disposed in
                    ' Finally.
                    objRigaDati = New Hashtable(frmDett.Valori)
                    ' The filter has the form "@" plus the numeric enum value plus "@=" plus the
                    ' key, so key 57 becomes "@<Codice value>@=57".
                    Call UpdateDato(objRigaDati, "@" & eArcPannTi.Codice & "@=" & checkString(objRigaDati(CInt(eArcPannTi.Codice))))
                    Call UpdateView(vobjRow, objRigaDati)

                    blnInserito = True
                Else
                    ' On cancel the placeholder record is removed, so no empty panel remains.
                    Call RemoveDato(checkInt(objRigaDati(eArcPannTi.Codice)))
                End If

            End If

        Finally
            ' frmDett is still Nothing when no positive key was obtained, hence the check.
            If Not frmDett Is Nothing Then frmDett.Dispose()
            objRigaDati = Nothing
        End Try

        Return blnInserito
    End Function

#End Region

#Region " ViewExecuteCommand "

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Dim objDitte(0) As eArcDB
        Dim strFiltro As String

        Select Case CType(vintCampo, eArcPannTi)
            ' AltroAmbiente has no command of its own; it is edited through Ambienti.
            Case eArcPannTi.AltroAmbiente
            Case eArcPannTi.Ambienti
                ' Reads AltroAmbiente straight from this table for the row's Codice and passes it
                ' as the filter of the Ambienti command.
                strFiltro = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Codice), TabHelper).Position).Value), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcPannTi.AltroAmbiente, vobjROw, strFiltro, "")
            Case eArcPannTi.PathFileIMG
                ' The image command receives the name of the groups table.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcPannTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(eArcTable.Gruppi).Name, "")

            Case eArcPannTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcPannTi.AltroAmbiente, vobjROw, "", "")

            Case eArcPannTi.Scheda
                ' Scheda passes -1 as the linked field, where Note and the image command pass
                ' AltroAmbiente.
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "", "")

            Case eArcPannTi.Tubazioni
                ' The tubing form is built from the value of the row's first cell, not from the
                ' cell at the Codice position.
                Dim frmTubPann As frmTubazioniPannelli = New frmTubazioniPannelli(checkInt(vobjROw.Cells(0).Value), DataBase)

                If frmTubPann.ShowDialog = DialogResult.OK Then
                    ' The cell is rewritten only on OK. Cancelling keeps the previous ID list.
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Tubazioni), TabHelper).Position).Value = frmTubPann.creaStringa(1)
                End If
                frmTubPann.Dispose()

            Case eArcPannTi.CodIsol
                ' The lookup opens the materials archive to pick an insulation.
                objDitte(0) = eArcDB.Materiali
                Dim CodIsolanteInserito As String = ""
                ' The cell's current insulation code is used to preselect an entry: "12" becomes
                ' "u12", while an empty or non-numeric value leaves no preselection.
                Dim strFiltro1 As String = checkString(vobjROw.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)

                Dim objHashtable As Hashtable = New Hashtable
                ' An extra condition on the insulation FuoriProduzione field, written in the same
                ' "@field@=value" form used by UpdateDato.
                objHashtable.Add(eArcIsolTi.FuoriProduzione, "@" & (-2).ToString.Trim & "@=1")

                If IsNumeric(strFiltro1) Then
                    CodIsolanteInserito = "u" & strFiltro1
                End If

                ' Acts only when Selezione returns 0 and a record was actually chosen.
                If Selezione(gfrmOwner, objDitte, -1, False, eArcType.US, CodIsolanteInserito, objHashtable, Nothing, Nothing, Nothing) = 0 AndAlso Not CurrentRecord Is Nothing Then
                    Dim sngOldSpessoreStd As Single = checkSingle(vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Spessore), TabHelper).Position).Value)
                    Dim sngNewSpessoreStd As Single = checkSingle(CurrentRecord.Item(eArcIsolTi.Spessori))

                    Dim blnCheck As Boolean = True

                    ' Asks for confirmation only when the row already has a positive thickness
                    ' that differs from the new one. Old 30 with new 40 prompts; old 0, or old 40
                    ' with new 40, does not.
                    If sngOldSpessoreStd > 0 And Not sngOldSpessoreStd = sngNewSpessoreStd Then
                        If MessageBox.Show(EcBase.ECStringFormat(My.Resources.strPannelliWarning01), My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
                            blnCheck = False
                        End If
                    End If

                    ' Declining leaves the code and both thickness cells unchanged.
                    If Not blnCheck Then Exit Sub

                    ' Thickness and standard thickness both take the insulation's Spessori, so the
                    ' standard thickness now follows the chosen insulation.
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.CodIsol), TabHelper).Position).Value = CurrentRecord.Item(eArcIsolTi.Codice)
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Spessore), TabHelper).Position).Value = CurrentRecord.Item(eArcIsolTi.Spessori)
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.SpessoreStd), TabHelper).Position).Value = CurrentRecord.Item(eArcIsolTi.Spessori)

                    ' A positive insulation thickness locks the thickness cell. A zero thickness
                    ' leaves it editable.
                    If CDbl(CurrentRecord.Item(eArcIsolTi.Spessori)) > 0 Then
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Spessore), TabHelper).Position), UecTextDataGridViewCell).UecReadOnly = True
                    Else
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione(eArcPannTi.Spessore), TabHelper).Position), UecTextDataGridViewCell).UecReadOnly = False
                    End If

                End If


            Case eArcPannTi.ConBugne
                ' The boss flag is handled by the standard NotValue command on its own field.
                StandardViewCommands(eViewCommand.NotValue, vintCampo, eArcPannTi.ConBugne, vobjROw, "", "")

        End Select

    End Sub

#End Region

#Region " PopolaHashTable "

    Public Overrides Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As System.Collections.Generic.List(Of System.Collections.Hashtable)

        Dim objTotali As New List(Of Hashtable)
        ' This first Hashtable is always replaced inside the loop before use.
        Dim objNewHashTable As Hashtable = New Hashtable

        Dim objDBReader As System.Data.Common.DbDataReader = Nothing

        Dim strTubIDs As String = String.Empty
        Dim blnConnessioneAperta As Boolean = False

        While vobjDataReader.Read

            ' One map per record. Unlike loadData, every entry of the column map is included,
            ' visible or not, and no display text is produced.
            objNewHashTable = New clsMappaCampi

            'Riempe le caselle delle colonne presenti nel gruppo visualizzato nella griglia.
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione

                ' Tubing IDs are gathered exactly as in loadData, with one details query per
                ' record. The connection flag declared outside the loop is passed to each
                ' eseguiQuery call.
                If checkInt(objCurrent.Key) = eArcPannTi.Tubazioni Then
                    strTubIDs = String.Empty
                    objDBReader = eseguiQuery("select IDArchTubi from " & DataBase.TrovaTabella(eArcTable.Dettagli).Name & " where pagina=" & checkInt(vobjDataReader(CType(mobjCaratterizzazione.Item(eArcPannTi.Codice), TabHelper).NomeCampo)), DataBase.DBConnection, blnConnessioneAperta)

                    While objDBReader.Read
                        strTubIDs &= checkString(objDBReader("IDArchTubi")) & ","
                    End While

                    Call chiudiDataReader(objDBReader, DataBase.DBConnection, blnConnessioneAperta)

                    objNewHashTable.Add(objCurrent.Key, strTubIDs.TrimEnd(",".ToCharArray))

                Else
                    ' Stores the raw field value converted to its declared type, keyed by the
                    ' eArcPannTi value.
                    objNewHashTable.Add(objCurrent.Key, checkNull(vobjDataReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo))
                End If
            Next

            objTotali.Add(objNewHashTable)

        End While

        Return objTotali
    End Function

#End Region

    ''' <summary>
    ''' Only the boss flag has a display text to refresh; values for any other key are ignored.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)

        Select Case CType(objCurrent.Key, eArcPannTi)
            Case eArcPannTi.ConBugne
                If checkBool(objCurrent.Value) Then
                    ' The column is found through the map by the entry's key, and the text matches
                    ' what loadData shows.
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If

        End Select

    End Sub

    Public Overrides Sub CellPainting(ByVal Grid As ECGrid.UecDataGridView, ByVal e As DataGridViewCellPaintingEventArgs)

        ' Skipped for the Valvano archive. Negative indices are header cells, which have no row
        ' or column to look up.
        If Not DataBase.Valvano AndAlso e.ColumnIndex > -1 AndAlso e.RowIndex > -1 Then
            ' Runs on every paint of any data cell, but only the boss height and radius columns
            ' act.
            Dim intColHBugna As Integer = CInt(infoTabella(eArcPannTi.HBugna, eDatoTabella.PosizioneRiga))
            Dim intColRBugna As Integer = CInt(infoTabella(eArcPannTi.RBugna, eDatoTabella.PosizioneRiga))

            If intColHBugna = e.ColumnIndex OrElse intColRBugna = e.ColumnIndex Then
                Dim intColConBugne As Integer = CInt(infoTabella(eArcPannTi.ConBugne, eDatoTabella.PosizioneRiga))
                ' The flag is read from the current cell value, so a change to ConBugne shows up
                ' on the next repaint without reloading.
                Dim blnConBugne As Boolean = checkBool(Grid.Rows(e.RowIndex).Cells(intColConBugne).Value)

                ' Both boss cells are locked and shaded together when the flag is off. Nothing
                ' converts to an empty Color, which sets no override and keeps the default
                ' background.
                Grid.Rows(e.RowIndex).Cells(intColHBugna).ReadOnly = Not blnConBugne
                Grid.Rows(e.RowIndex).Cells(intColHBugna).Style.BackColor = CType(IIf(Not blnConBugne, Color.LemonChiffon, Nothing), Color)
                Grid.Rows(e.RowIndex).Cells(intColRBugna).ReadOnly = Not blnConBugne
                Grid.Rows(e.RowIndex).Cells(intColRBugna).Style.BackColor = CType(IIf(Not blnConBugne, Color.LemonChiffon, Nothing), Color)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts every value for every field; this table adds no validation of its own.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

End Class
End Namespace

' Describes the pump elements table shown in a grid. createHelper maps each field code to a
' TabHelper holding its database field name and value type, then builds the columns. loadData
' turns reader records into cloned grid rows using the Position each TabHelper carries. The insert
' flow writes a placeholder record before showing the dialog, then either updates it or removes
' it. Some column visibility and the Modello command depend on the selected group row.
Imports System.Data.Common
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
    Friend Class clsTabElementiPompe
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            ' The base constructor receives the pump database and elements table codes, the
            ' archive and the window type. Every other method here reads or writes through that
            ' archive's tables.
            MyBase.New(eArcDB.Pompe, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub

        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

            ' The map is cleared first so that calling createHelper again does not hit keys that
            ' are already present.
            mobjCaratterizzazione.Clear()
            ' Keys are field codes cast to Integer, and the first TabHelper argument is the
            ' database field name used as NomeCampo in loadData. Note that Chiave reads the field
            ' named "Codice".
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.altroambiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Attacchi), New TabHelper("Attacchi", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Chiave), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.IMGFileName), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.PotenzaEl), New TabHelper("PotenzaEl", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.PotenzaMax), New TabHelper("PotenzaMax", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.PotenzaMin), New TabHelper("PotenzaMin", VariantType.Single, False, False, False))
            ' Prezzo and Costo are typed as strings, so checkNull hands them to the grid as text,
            ' not numbers.
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Motore), New TabHelper("Motore", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.NPSHR), New TabHelper("NPSHR", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPompeTi.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))
            ' Columns are built only after every field is in the map.
            createCols(eArcDB.Pompe, eArcTable.Elementi)
        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objNewRow As DataGridViewRow
            Dim blnFuoriProduzione As Boolean = False

            ' Both lists are rebuilt on each load. The header list starts with the code caption,
            ' so the code for the nth record sits at index n.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.strCod)

            While robjDBReader.Read
                ' Each record starts from a clone of the row template, so its cells already have
                ' the text cell type that the casts below require.
                objNewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
                ' The out-of-production flag is read once per record and then applied to every
                ' shown cell by SetCellColors.
                blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
                For Each obj As DictionaryEntry In mobjCaratterizzazione
                    ' A negative Position means the field has no grid column. Such fields get no
                    ' value and no colouring.
                    If CType(obj.Value, TabHelper).Position >= 0 Then
                        Select Case CType(obj.Key, Integer)
                            Case eArcPompeTi.Ambienti
                                ' Ambienti shows text built from the integer field plus
                                ' AltroAmbiente. The cell Value keeps the raw converted integer.
                                CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = _
                                        creaStrAmbienti(checkInt(robjDBReader(CType(obj.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).Value = _
                                                        checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                            Case eArcPompeTi.Note, eArcPompeTi.IMGFileName, eArcPompeTi.Scheda, eArcPompeTi.Schema01
                                ' These fields show only yes or no. A null or empty text shows
                                ' strNo and stores an empty string. Any other text, for example a
                                ' note "abc", shows strSi and keeps "abc" as the Value. Schema02
                                ' and Schema03 fall to Case Else instead.
                                If robjDBReader(CType(obj.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(obj.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(obj.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objNewRow.Cells(CType(obj.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If
                            Case Else

                                ' Every other field stores the reader value converted by checkNull
                                ' according to its TipoCampo.
                                objNewRow.Cells(CType(obj.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                        End Select
                        Me.SetCellColors(objNewRow.Cells(CType(obj.Value, TabHelper).Position), blnFuoriProduzione)
                    End If
                Next obj
                ' Finished rows are collected in Tuple rather than added to a grid here.
                Tuple.Add(objNewRow)
            End While
        End Sub

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow,
                                                  ByVal vintIDDitta As Integer,
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
            Dim htbCurrValue As Hashtable
            ' The key is read from the cell at the row position that infoTabella reports for
            ' Chiave. The first record SelectDato returns for that key feeds the form.
            Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcPompeTi.Chiave, eDatoTabella.PosizioneRiga))).Value)
            Dim blnModificato As Boolean = False

            htbCurrValue = SelectDato(intCodice).Item(0)
            ' The detail mode is chosen by the DataBase.Valvano flag.
            Dim frmDEttagli As New frmDettagliElemento(eArcDB.Pompe, mobjCaratterizzazione, htbCurrValue, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)
            ' The dialog opens even on a read-only archive, but the method then reports no change.
            ' It returns True only for OK on a writable archive.
            If frmDEttagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnModificato = True
            End If
            frmDEttagli.Dispose()
            Return blnModificato
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
            Dim Valori As Hashtable = New Hashtable()
            Dim intCodice As Integer
            Dim blnNuovoRecord As Boolean = False

            ' A key of zero or less means nothing is inserted, no form opens and False is
            ' returned.
            intCodice = NuovaChiave()
            If intCodice > 0 Then
                ' Values are keyed by field code. Pagina gets the group ID so the new record
                ' belongs to the selected group.
                Valori.Item(CInt(eArcPompeTi.Chiave)) = intCodice
                Valori.Item(CInt(eArcPompeTi.Pagina)) = vintIDGruppo
                ' The record is inserted before the dialog opens. Cancelling removes it again, so
                ' no empty record is left behind.
                InsertDato(Valori)
                Dim frmDEttagli As New frmDettagliElemento(eArcDB.Pompe, mobjCaratterizzazione, Valori, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If frmDEttagli.ShowDialog() = DialogResult.OK Then
                    ' The form's values are copied into a new Hashtable before they are saved.
                    Valori = New Hashtable(frmDEttagli.Valori)
                    ' The condition is "@", the Chiave field code, "@=" and then the key. For key
                    ' 57 it ends in "@=57", so only the new record is updated.
                    UpdateDato(Valori, "@" & CInt(eArcPompeTi.Chiave) & "@=" & checkString(Valori.Item(CInt(eArcPompeTi.Chiave))))
                    ' vobjRow is passed ByRef, so UpdateView writes the saved values back into the
                    ' caller's row.
                    UpdateView(vobjRow, Valori)
                    blnNuovoRecord = True
                Else
                    RemoveDato(checkInt(Valori.Item(CInt(eArcPompeTi.Chiave))))
                End If
                frmDEttagli.Dispose()
            End If
            Return blnNuovoRecord
        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

            Dim strAmb As String
            Dim strTableName As String
            Select Case CType(vintCampo, eArcPompeTi)
                Case eArcPompeTi.Ambienti
                    ' AltroAmbiente is fetched from the table named by Name, for the key in the
                    ' row's Chiave cell. It is passed as the extra text for the environments
                    ' command.
                    strAmb = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeTi.Chiave)), TabHelper).Position).Value).ToString(), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, CInt(eArcPompeTi.altroambiente), vobjROw, strAmb)
                Case eArcPompeTi.IMGFileName
                    ' The image command receives the name of table 0 of this archive.
                    strTableName = DataBase.TrovaTabella(0).Name
                    ' Ambienti, IMGFileName and Note pass the altroambiente code, while Scheda and
                    ' Schema01 pass -1.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, CInt(eArcPompeTi.altroambiente), vobjROw, strTableName)
                Case eArcPompeTi.Note
                    StandardViewCommands(eViewCommand.Note, vintCampo, CInt(eArcPompeTi.altroambiente), vobjROw, "")
                Case eArcPompeTi.Modello

                    Dim intLetturaElemento As eArcType
                    ' The archive type follows the same flag as the detail mode. The archive
                    ' lookup key is that type times 100 plus the pump database code.
                    intLetturaElemento = CType(IIf(DataBase.Valvano, eArcType.EC, eArcType.US), eArcType)
                    Dim objForm As New frmModPompa(intLetturaElemento, ElementsGrid)
                    Dim objtable As clsGenericTable
                    objtable = CType(CType(TabArchivi.Item(CInt(intLetturaElemento * 100 + eArcDB.Pompe)), clsGenericArchive).TrovaTabella(0), clsGenericTable)

                    Dim strCod As String = checkString(vobjROw.Cells(CType(infoTabella(eArcPompeTi.Modello, eDatoTabella.PosizioneRiga), Integer)).Value)
                    ' The group code is read from the group row at the position of field 1 in the
                    ' chosen archive's table 0.
                    Dim strGruppo As String = checkString(vobjGRuppiRow.Cells(CInt(objtable.infoTabella(1, eDatoTabella.PosizioneRiga))).Value)
                    objForm.SetData(checkInt(vobjROw.Cells(CType(infoTabella(eArcPompeTi.Chiave, eDatoTabella.PosizioneRiga), Integer)).Value), strCod, strGruppo, vobjGRuppiRow)
                    objForm.ShowDialog()
                    objForm.Dispose()
                    ' After the dialog closes, the elements grid goes back into edit mode with the
                    ' cell contents selected.
                    ElementsGrid.BeginEdit(True)
                Case eArcPompeTi.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "")
                Case eArcPompeTi.Schema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw, "")
            End Select

        End Sub

        Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As System.Windows.Forms.DataGridViewRow, ByVal vgrdElementi As System.Windows.Forms.DataGridView)
            ' Table 0 is read as the groups table and the Elementi table as the elements table, so
            ' column positions come from each one's infoTabella.
            Dim objTblGruppi As clsGenericTable = CType(DataBase.TrovaTabella(0), clsGenericTable)
            Dim objTblElementi As clsGenericElementsTable = CType(DataBase.TrovaTabella(eArcTable.Elementi), clsGenericElementsTable)
            ' The usage value comes from field 9 of the selected group row and drives
            ' IsElemColumnVisible.
            Dim intImpiego As Integer = checkInt(vobjRowGruppo.Cells(checkInt(objTblGruppi.infoTabella(9, eDatoTabella.PosizioneRiga))).Value)
            vgrdElementi.Columns(CInt(objTblElementi.infoTabella(eArcPompeTi.Motore, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeTi.Motore, intImpiego)
            vgrdElementi.Columns(CInt(objTblElementi.infoTabella(eArcPompeTi.NPSHR, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeTi.NPSHR, intImpiego)

        End Sub
        ''' <summary>
        ''' Motore is visible only when bit 0 of the usage value is set: 5 And 1 = 1 shows it, while
        ''' 4 And 1 = 0 hides it. NPSHR is hidden for every value, and any other field is shown.
        ''' </summary>
        Friend Shared Function IsElemColumnVisible(ByVal elemCol As eArcPompeTi, ByVal intImpiego As Integer) As Boolean
            Select Case elemCol
                Case eArcPompeTi.Motore
                    Return (intImpiego And 1) <> 0
                Case eArcPompeTi.NPSHR
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Only Motore is validated, and it fails only for Nothing. A DBNull value is not Nothing,
        ''' so it passes, and every other field code is accepted.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Select Case vintcodiceCampo
                Case eArcPompeTi.Motore
                    If vobjValore IsNot Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return True
            End Select
        End Function
    End Class
End Namespace

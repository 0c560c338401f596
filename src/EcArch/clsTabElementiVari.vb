' Runs the elements table of the Vari archive: it maps each eArcVariTi field code to a database
' column and value type, fills grid rows from a data reader, and opens the detail, insert and
' K-calculation dialogs. createHelper has to run before loadData, because loadData walks
' mobjCaratterizzazione and places each value at its helper's Position. Each record becomes a
' clone of the row template, stored in Tuple, and its code goes into RowHeaderColumn. Whether the
' K and exponent columns are shown depends on the CalcPerdite flag of the selected group row.
Imports Valvano.EcDitte
Namespace EcArch
    Friend Class clsTabElementiVari
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, vobjTipoFinestra As modConstants.eCodFinestra, vblnAllReadOnly As Boolean)
            ' The base class gets the Vari database and Elementi table codes, so shared code
            ' resolves this table's metadata through them.
            MyBase.New(eArcDB.Vari, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub

        Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)
            ' Clearing first lets the map be rebuilt on a later call without adding a key that is
            ' already present.
            mobjCaratterizzazione.Clear()
            ' Keys are the enum values as Integer, and the first argument is the column name read
            ' from the reader as NomeCampo. Some names differ from their enum member: Esponente
            ' reads "Esp_n" and Schede reads "Scheda".
            mobjCaratterizzazione.Add(CType(eArcVariTi.AltroAmbiente, Integer), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Ambienti, Integer), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Certificazione, Integer), New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Codice, Integer), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Esponente, Integer), New TabHelper("Esp_n", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.FuoriProduzione, Integer), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.PathFileIMG, Integer), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.K, Integer), New TabHelper("K", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Modello, Integer), New TabHelper("Modello", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Norme, Integer), New TabHelper("Norme", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Note, Integer), New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Pagina, Integer), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Phi, Integer), New TabHelper("Phi", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Prezzo, Integer), New TabHelper("Prezzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Tipo, Integer), New TabHelper("Tipo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Schede, Integer), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Costo, Integer), New TabHelper("Costo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Serie, Integer), New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.dpK, Integer), New TabHelper("DpK", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Portk, Integer), New TabHelper("PortK", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CType(eArcVariTi.Misura, Integer), New TabHelper("Misura", VariantType.String, False, False, False))

            ' Called once every field is registered, so column creation sees the complete map.
            createCols(eArcDB.Vari, eArcTable.Elementi)
        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim blnFP As Boolean = False

            ' Both lists are reset so a reload replaces the rows instead of appending. The first
            ' header entry is the code label, so header entry i+1 belongs to Tuple entry i; two
            ' records give three header entries and two tuples.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.strCod)

            Do While robjDBReader.Read()
                ' Cloning the template gives each record the same cell types. The Ambienti and
                ' yes/no cells are cast to UecTextDataGridViewCell, so the template has to supply
                ' that type at those positions.
                objRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
                ' The out-of-production flag is read once per record and then colours every placed
                ' cell of that row.
                blnFP = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
                For Each obj As DictionaryEntry In mobjCaratterizzazione
                    ' Fields with a negative Position have no grid column and are skipped.
                    If CType(obj.Value, TabHelper).Position >= 0 Then
                        Select Case CType(obj.Key, Integer)
                            Case CType(eArcVariTi.Ambienti, Integer)
                                ' The shown text combines the integer Ambienti value with the
                                ' AltroAmbiente text, while Value keeps only the raw Ambienti
                                ' field converted to its declared type.
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(obj.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                            Case CType(eArcVariTi.PathFileIMG, Integer), CType(eArcVariTi.Note, Integer), CType(eArcVariTi.Schede, Integer)
                                ' Image path, notes and sheet show only whether content exists. A
                                ' null or empty field shows strNo with an empty Value. Anything
                                ' else shows strSi and keeps the raw content, so a note "abc"
                                ' displays strSi with Value "abc".
                                If robjDBReader(CType(obj.Value, TabHelper).NomeCampo) Is DBNull.Value OrElse robjDBReader(CType(obj.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = String.Empty
                                Else
                                    CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = robjDBReader(CType(obj.Value, TabHelper).NomeCampo)
                                End If
                            Case Else
                                ' Every other field stores the reader value as converted by
                                ' checkNull to the helper's TipoCampo.
                                objRow.Cells(CType(obj.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                        End Select
                        ' Colours are applied after the value, to each placed cell, using the
                        ' record's out-of-production state.
                        SetCellColors(objRow.Cells(CType(obj.Value, TabHelper).Position), blnFP)
                    End If
                Next
                Tuple.Add(objRow)
            Loop
        End Sub

        Public Overrides Function ShowDetailsForm(vobjRow As System.Windows.Forms.DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' The record code is read from the grid cell at the Codice row position, and the first
            ' record SelectDato returns for it feeds the dialog.
            Dim intPos As Integer = checkInt(vobjRow.Cells(CType(Me.infoTabella(CType(eArcVariTi.Codice, Integer), eDatoTabella.PosizioneRiga), Integer)).Value)
            Dim blnReturn As Boolean = False
            Dim objDato As Hashtable = SelectDato(intPos)(0)
            ' The dialog mode follows DataBase.Valvano: Valvano details or user details.
            Dim objDett As New frmDettagliElemento(eArcDB.Vari, mobjCaratterizzazione, objDato, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)

            ' True is returned only when the dialog is confirmed and the archive is writable,
            ' which tells the caller that values may have changed.
            If objDett.ShowDialog = System.Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnReturn = True
            End If
            objDett.Dispose()
            Return blnReturn
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Dim objListaValori As Hashtable = Nothing
            Dim objDett As frmDettagliElemento = Nothing
            Dim blnRetVal As Boolean = False
            Dim longKey As Integer

            objListaValori = New Hashtable()
            ' Only a positive new key opens the form; otherwise nothing is shown and False is
            ' returned. With key 57 and group 3, the form opens with Codice 57 and Pagina 3.
            longKey = NuovaChiave
            If longKey > 0 Then
                objListaValori(CType(eArcVariTi.Codice, Integer)) = longKey
                objListaValori(CType(eArcVariTi.Pagina, Integer)) = vintIDGruppo
                objDett = New frmDettagliElemento(eArcDB.Vari, mobjCaratterizzazione, objListaValori,
                                                  eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

                If objDett.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The confirmed values are copied into a new Hashtable before they are
                    ' inserted and written to the grid row.
                    objListaValori = New Hashtable(objDett.Valori)
                    InsertDato(objListaValori)
                    UpdateView(vobjRow, objListaValori)
                    blnRetVal = True
                End If
                ' The form is disposed whether the user confirmed or cancelled.
                objDett.Dispose()
            End If

            Return blnRetVal
        End Function

        Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, vobjRow As System.Windows.Forms.DataGridViewRow, vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Dim strAmbienti As String
            Dim objCampo As eArcVariTi = CType(vintCampo, eArcVariTi)
            Dim Kfrm As frmK
            Dim dblDP, dblK, dblPowK, dblEsp As Double

            Select Case objCampo
                Case eArcVariTi.Ambienti
                    ' The AltroAmbiente text is fetched for the row's code from the table named
                    ' Name. The code goes through checkInt, so the SQL receives a plain integer.
                    strAmbienti = checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(CType(eArcVariTi.Codice, Integer)), TabHelper).Position).Value).ToString(), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, CType(eArcVariTi.AltroAmbiente, Integer), vobjRow, strAmbienti)
                Case eArcVariTi.PathFileIMG
                    ' The image command receives the name of the database's first table.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, CType(eArcVariTi.AltroAmbiente, Integer), vobjRow, DataBase.TrovaTabella(0).Name)
                Case eArcVariTi.Note
                    StandardViewCommands(eViewCommand.Note, vintCampo, CType(eArcVariTi.AltroAmbiente, Integer), vobjRow, String.Empty)
                Case eArcVariTi.Schede
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, CType(eArcVariTi.AltroAmbiente, Integer), vobjRow, String.Empty)
                Case eArcVariTi.K
                    ' Each of the four values is read in its own Try, so a failure on one leaves
                    ' only that value at 0 and the K dialog still opens with the rest.
                    dblDP = 0
                    Try
                        dblDP = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.dpK)), TabHelper).Position).Value)
                    Catch ex As Exception
                        dblDP = 0
                    End Try
                    dblPowK = 0
                    Try
                        dblPowK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.Portk)), TabHelper).Position).Value)
                    Catch ex As Exception
                        dblPowK = 0
                    End Try
                    dblEsp = 0
                    Try
                        dblEsp = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.Esponente)), TabHelper).Position).Value)
                    Catch ex As Exception
                        dblEsp = 0
                    End Try
                    dblK = 0
                    Try
                        dblK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.K)), TabHelper).Position).Value)
                    Catch ex As Exception
                        dblK = 0
                    End Try
                    ' Pressure drop and flow are passed in daPa and kg/h, and the archive's
                    ' read-only state controls how the dialog behaves.
                    Kfrm = New frmK(DataBase.ArcReadOnly, False, dblDP, dblPowK, dblEsp, dblK, modConstants.eDpUM.daPa, modConstants.ePortataUM.kg_h)
                    ' Values go back into the row only on OK with a writable archive. K is taken
                    ' from the dialog's text box as text, the others from its properties.
                    If Kfrm.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.K)), TabHelper).Position).Value = Kfrm.txtK.Text
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.dpK)), TabHelper).Position).Value = Kfrm.DP
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.Portk)), TabHelper).Position).Value = Kfrm.Portata
                        vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcVariTi.Esponente)), TabHelper).Position).Value = Kfrm.Esponente
                    End If
                    Kfrm.Dispose()
            End Select
        End Sub

        Friend Overrides Sub SetColumnsVisibility(vobjRowGruppo As System.Windows.Forms.DataGridViewRow, vgrdElementi As System.Windows.Forms.DataGridView)
            ' Table 0 is read as the group table, which holds CalcPerdite, and table 1 as the
            ' elements table, which gives the grid positions of the element columns.
            Dim table As clsGenericTable = CType(DataBase.TrovaTabella(0), clsGenericTable)
            Dim elementsTbl As clsGenericElementsTable = CType(DataBase.TrovaTabella(1), clsGenericElementsTable)
            Dim blnCalcPErdite As Boolean = checkBool(vobjRowGruppo.Cells(checkInt(table.infoTabella(CType(eArcVariTg.CalcPerdite, Integer), eDatoTabella.PosizioneRiga))).Value)

            Dim setVisibilityAction = New Action(Of eArcVariTi)(
                Sub(elemCol)
                    ' The grid column index is the elements table's row position for the field,
                    ' and its visibility comes from the shared rule below.
                    vgrdElementi.Columns(CInt(elementsTbl.infoTabella(CInt(elemCol), eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(elemCol, blnCalcPErdite)
                End Sub)

            ' Only the K and exponent columns are changed here; other columns keep their current
            ' visibility.
            setVisibilityAction.Invoke(eArcVariTi.K)
            setVisibilityAction.Invoke(eArcVariTi.Esponente)
        End Sub

        ''' <summary>
        ''' K and Esponente are visible only when the group calculates losses; every other column is
        ''' always visible. With CalcPerdite False, K is hidden and Codice stays visible.
        ''' </summary>
        Friend Shared Function IsElemColumnVisible(elemCol As eArcVariTi, blnCalcPErdite As Boolean) As Boolean
            Select Case elemCol
                Case eArcVariTi.K, eArcVariTi.Esponente
                    Return blnCalcPErdite
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Every value is accepted for every field, so this table adds no per-field validation.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
End Namespace

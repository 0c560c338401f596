' Defines the grid behaviour for the group (page) table of the Tubi archive. createHelper maps
' field codes to TabHelper entries and builds mstrJoinedTables, a grouped query with placeholder
' tokens that joins pages to usage links and manufacturers. loadData fills Tuple from the reader.
' It shows Yes/No for Scheda, PathFile and Note, and for Impiego it shows the text from
' creaStrImpieghiTubi for the record's page. ShowInsertForm creates the record with a new key
' before the form opens, then updates it on OK or removes it on cancel. ViewExecuteCommand opens
' frmLinkUsiTubo to edit a page's usages and refreshes that cell.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
    Friend Class clsTabGruppiTubi
        Inherits clsGenericTable

        Sub New(ByRef robjArchivio As clsGenericArchive, vobjTipoFinestra As eCodFinestra, vblnAllReadOnly As Boolean)

            MyBase.New(eArcDB.Tubi, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)

            ' Clearing first lets the map be rebuilt on a later call, so each field code is added
            ' exactly once.
            mobjCaratterizzazione.Clear()


            ' loadData reads every column except Impiego by its NomeCampo, so these names must
            ' match the column names or aliases returned by mstrJoinedTables. Impiego and Ditta
            ' are the two entries whose first flag is True.
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Pag), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Conduttivita), New TabHelper("Conduttivita", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Denominazione), New TabHelper("Denominazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.FormulaDispersione), New TabHelper("Formula_Disp", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.FormulaDiProgettazione), New TabHelper("Formula_Dp", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.HWNuovo), New TabHelper("HW_Nuovo", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.HWUsato), New TabHelper("HW_Usato", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.MarcaId), New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.PathFile), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Impiego), New TabHelper("Impieghi", VariantType.Long, True, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.MassaVolumetrica), New TabHelper("Massa_vol", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Materiale), New TabHelper("Materiale", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Note), New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.PN), New TabHelper("PN", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Rivestimenti), New TabHelper("Rivestimenti", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Rugosita), New TabHelper("Rugosita", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTubiTg.Norme), New TabHelper("Norme", VariantType.String, False, False, False))

            ' The LEFT JOIN keeps pages with no LINK_IMPIEGHI rows. The INNER JOIN keeps only
            ' pages whose IDMarca matches a DITTE0.Codice. Grouping by every selected column folds
            ' the duplicate rows from several link rows into one row per page. PLACEHOLDER_WHERE
            ' and PLACEHOLDER_ORDERBY mark where a filter and an ordering go.
            mstrJoinedTables = "SELECT PAGINE1700.Pagina As Pagina, IDMarca, Denominazione, Materiale, Massa_vol, Formula_Dp, Formula_Disp, HW_Nuovo, HW_Usato, Rugosita, Conduttivita, PN, Rivestimenti, " &
                               "Norme, PAGINE1700.Note As [Note], PAGINE1700.PathFileIMG As PathFileIMG, UltimoAggiornamento, Scheda, PAGINE1700.Impiego As Impiego, DITTE0.Codice As Codice, DITTE0.Ditta As ditta " &
                               "FROM (PAGINE1700 LEFT JOIN LINK_IMPIEGHI ON PAGINE1700.Pagina=LINK_IMPIEGHI.Pagina) INNER JOIN DITTE0 ON PAGINE1700.IDMarca=DITTE0.Codice" &
                               "PLACEHOLDER_WHERE" &
                               " GROUP BY PAGINE1700.Pagina, IDMarca, Denominazione, Materiale, Massa_vol, Formula_Dp, Formula_Disp, HW_Nuovo, HW_Usato, Rugosita, Conduttivita, PN, Rivestimenti, " &
                               "Norme, PAGINE1700.Note, PAGINE1700.PathFileIMG, UltimoAggiornamento, Scheda, PAGINE1700.Impiego, DITTE0.Codice, DITTE0.Ditta" &
                               "PLACEHOLDER_ORDERBY"

            mblnCondixioniPrecedenti = False

            ' Runs after the map and the query are set, so the columns are built from all twenty
            ' fields added above.
            createCols(eArcDB.Tubi, eArcTable.Gruppi)

            ' Only on a read-only archive is UltimoAggiornamento passed to CampoReadOnly.
            If DataBase.ArcReadOnly Then
                CampoReadOnly(eArcTubiTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            End If

        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

            ' Emptying Tuple makes each load replace the previous rows.
            Tuple.Clear()

            While robjDBReader.Read
                Dim objRow As DataGridViewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)

                Dim objCampi As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
                While objCampi.MoveNext
                    Dim objCurrent As DictionaryEntry = objCampi.Current

                    ' A field with a negative Position has no grid column and is skipped.
                    If CType(objCurrent.Value, TabHelper).Position >= 0 Then

                        Select Case CType(objCurrent.Key, eArcTubiTg)
                            ' Impiego is not read through its own NomeCampo. Its text is built by
                            ' creaStrImpieghiTubi from the record's Pagina and DataBase.Valvano,
                            ' and its Value is always 0, so the cell holds display text only.
                            Case eArcTubiTg.Impiego
                                Dim intPagina As Integer = checkInt(robjDBReader.Item("Pagina"))
                                CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghiTubi(intPagina, DataBase.Valvano)
                                CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = 0
                            ' For Scheda, PathFile and Note, the cell shows strSi and keeps the
                            ' raw value when the column is neither DBNull nor empty. Otherwise it
                            ' shows strNo with an empty Value.
                            Case eArcTubiTg.Scheda, eArcTubiTg.PathFile, eArcTubiTg.Note

                                If robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = String.Empty
                                End If
                            ' The other fields store the checkNull result for their declared type.
                            Case Else
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                        End Select


                    End If

                End While

                Tuple.Add(objRow)

            End While

        End Sub

        Public Overrides Function ShowDetailsForm(vobjRow As DataGridViewRow) As Boolean

            Dim strRighe As List(Of Hashtable)
            ' The page number from the Pag cell rebuilds the row's field map through the "@<Pag
            ' code>@=<page>" filter. Only the first match is used, so one must exist.
            Dim intPagina As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcTubiTg.Pag, eDatoTabella.PosizioneRiga))).Value)
            Dim blnRet As Boolean = False

            strRighe = FiltraDati("@" & eArcTubiTg.Pag & "@=" & intPagina, String.Empty)

            Dim f As New frmDettagliGruppo(eArcDB.Tubi, mobjCaratterizzazione, strRighe.Item(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' True is returned only when the user confirms and the archive is writable.
            If f.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then blnRet = True
            f.Dispose()
            Return blnRet

        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean

            ' The record is inserted before the form opens. It gets MarcaId -1 and a Pag from
            ' NuovaChiave, so the form works on a page that already exists.
            Dim newHash As Hashtable = New clsMappaCampi
            Dim blnRet As Boolean = False

            newHash(eArcTubiTg.MarcaId) = -1
            newHash(eArcTubiTg.Pag) = NuovaChiave
            InsertDato(newHash)

            Dim f As New frmDettagliGruppo(eArcDB.Tubi, mobjCaratterizzazione, newHash, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

            If f.ShowDialog = DialogResult.OK Then
                newHash = New Hashtable(f.Valori)

                ' On OK, the form's values overwrite the reserved record, found by the Pag the
                ' form returns. For example, if NuovaChiave gave 42, the filter is "@<Pag
                ' code>@=42".
                UpdateDato(newHash, "@" & eArcTubiTg.Pag & "@=" & checkString(newHash(CInt(eArcTubiTg.Pag))))

                UpdateView(vobjRow, newHash)

                blnRet = True
            Else
                ' On cancel, the reserved page is deleted again, so no partly filled record
                ' remains.
                RemoveDato(checkInt(newHash(eArcTubiTg.Pag)))

            End If
            f.Dispose()

            Return blnRet

        End Function

        Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, vobjRow As DataGridViewRow, vobjGruppiRow As DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As UecDataGridView = Nothing)

            ' Each simple field code maps to one eViewCommand. Impiego is handled here instead,
            ' and any other code does nothing.
            Select Case CType(vintCampo, eArcTubiTg)
                Case eArcTubiTg.Ditta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcTubiTg.UltimoAggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcTubiTg.PathFile
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcTubiTg.Note
                    StandardViewCommands(eViewCommand.Note, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcTubiTg.Impiego
                    ' The page number comes from the Pag cell and identifies the pipe whose usages
                    ' frmLinkUsiTubo edits. The form receives the archive's read-only and Valvano
                    ' flags.
                    Dim indiceRiga As Integer = CInt(infoTabella(eArcTubiTg.Pag, eDatoTabella.PosizioneRiga))
                    Dim nuovoTubo As Integer = CInt(CType(vobjRow.Cells(indiceRiga), DataGridViewCell).Value)


                    Dim f As New frmLinkUsiTubo(eArcDB.Tubi, nuovoTubo, DataBase.ArcReadOnly, DataBase.Valvano)

                    ' Only on OK is the Impiego cell's display text rebuilt for the same page. Its
                    ' Value stays untouched.
                    If f.ShowDialog = DialogResult.OK Then
                        Dim indiceImpieghi As Integer = CInt(infoTabella(eArcTubiTg.Impiego, eDatoTabella.PosizioneRiga))
                        CType(vobjRow.Cells(indiceImpieghi), UecTextDataGridViewCell).DisplayValue = creaStrImpieghiTubi(nuovoTubo, DataBase.Valvano)
                    End If
                    f.Dispose()
                Case eArcTubiTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            End Select

        End Sub

        Public Overrides ReadOnly Property Nodes As TreeNode()
            Get
                ' The tree nodes use Denominazione as the label field, where Strutture uses
                ' Descrizione.
                Return createNode(eArcTubiTg.Ditta, eArcTubiTg.MarcaId, eArcTubiTg.Pag, eArcTubiTg.Denominazione, False)

            End Get
        End Property

        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean

            ' Every value is accepted for every field of this table.
            Return True

        End Function

    End Class
End Namespace

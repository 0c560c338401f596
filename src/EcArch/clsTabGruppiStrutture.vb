' Defines the grid behaviour for the group (page) table of the Strutture archive. createHelper
' fills mobjCaratterizzazione with one TabHelper per field code, and createCols then builds the
' columns from that map. loadData turns each database record into a clone of the row template:
' some fields become Yes/No text, some a selected value and Cat a usage string, and the rows are
' collected in Tuple. ShowDetailsForm and ShowInsertForm open frmDettagliGruppo on a field map.
' ViewExecuteCommand sends cell commands to StandardViewCommands, and CheckDato validates the Tipo
' and Cat fields.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
    Friend Class clsTabGruppiStrutture
        Inherits clsGenericTable

        Sub New(ByRef robjArchivio As clsGenericArchive, vobjTipoFinestra As eCodFinestra, vblnAllReadOnly As Boolean)

            MyBase.New(eArcDB.Strutture, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)

            ' Clearing first lets the map be rebuilt from scratch on a later call, so each field
            ' code is added exactly once.
            mobjCaratterizzazione.Clear()
            ' Each entry keys a TabHelper (database column name, variant type, three flags) by the
            ' field code as Integer. loadData, UpdateFieldDisplayValue and the infoTabella lookups
            ' all use this same integer key. Ditta is the only entry whose first flag is True.
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Cat), New TabHelper("Caratterizzazione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Pag), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Descrizione), New TabHelper("Descr", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.MarcaId), New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.PathFile), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.SottoCategoria), New TabHelper("Sottocategoria", VariantType.Byte, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Tipo), New TabHelper("Tipo", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcStrutTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))

            ' Runs after the map is complete, so the columns are built from all ten fields added
            ' above.
            createCols(eArcDB.Strutture, eArcTable.Gruppi)

            ' Only on a read-only archive is UltimoAggiornamento passed to CampoReadOnly, with the
            ' PosizioneRiga info.
            If DataBase.ArcReadOnly Then
                CampoReadOnly(eArcStrutTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            End If

        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

            ' Emptying Tuple makes each load replace the previous rows instead of appending to
            ' them.
            Tuple.Clear()

            While robjDBReader.Read
                ' Every record starts from a fresh clone of the template, so cell types and
                ' defaults come from the template and not from the previous record.
                Dim objRow As DataGridViewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)

                Dim objCampi As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
                While objCampi.MoveNext
                    Dim objCurrent As DictionaryEntry = objCampi.Current

                    ' A field with a negative Position has no grid column, and its database value
                    ' is not read at all.
                    If CType(objCurrent.Value, TabHelper).Position >= 0 Then

                        Select Case CType(objCurrent.Key, eArcStrutTg)
                            ' For Scheda and PathFile, the cell shows strSi when the column is
                            ' neither DBNull nor an empty string, and keeps the raw value.
                            ' Otherwise it shows strNo with an empty Value. For example,
                            ' PathFileIMG = "" gives strNo and Value "".
                            Case eArcStrutTg.Scheda, eArcStrutTg.PathFile

                                If robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = String.Empty
                                End If
                            ' Tipo and SottoCategoria go into SelectedValue rather than Value,
                            ' after checkNull converts them to the field's declared type.
                            Case eArcStrutTg.Tipo, eArcStrutTg.SottoCategoria
                                CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                            ' Cat keeps its integer as Value, while the visible text is built by
                            ' creaStrImpieghi from that same integer.
                            Case eArcStrutTg.Cat
                                CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Strutture, eArcTable.Gruppi, eArcStrutTg.Cat, checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)))
                                CType(objRow.Cells.Item(CType(objCurrent.Value, TabHelper).Position), DataGridViewCell).Value = checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo))
                            ' All remaining fields store the checkNull result for their declared
                            ' TipoCampo directly as the cell Value.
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
            ' The page number is read from the cell at the Pag column's position, as reported by
            ' infoTabella. It is then used to rebuild the row's full field map through a filter of
            ' the form "@<Pag code>@=<page>".
            Dim intPagina As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcStrutTg.Pag, eDatoTabella.PosizioneRiga))).Value)
            Dim blnRet As Boolean = False

            strRighe = FiltraDati("@" & eArcStrutTg.Pag & "@=" & intPagina, String.Empty)

            ' Only the first matching row is used, so the filter must match at least one row. The
            ' form opens in DettagliValvano or DettagliUtente mode depending on DataBase.Valvano.
            Dim f As New frmDettagliGruppo(eArcDB.Strutture, mobjCaratterizzazione, strRighe.Item(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' True is returned only when the user confirms and the archive is writable.
            ' Cancelling, or confirming on a read-only archive, returns False.
            If f.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then blnRet = True
            f.Dispose()
            Return blnRet

        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean

            Dim newHash As New Hashtable
            Dim blnRet As Boolean = False
            ' The insert form starts from an empty map in Inserimento mode, and nothing is written
            ' unless the user confirms.
            Dim f As New frmDettagliGruppo(eArcDB.Strutture, mobjCaratterizzazione, newHash, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

            If f.ShowDialog = DialogResult.OK Then
                ' The values returned by the form are copied into a new Hashtable before they go
                ' to InsertDato and then to UpdateView for the grid row.
                newHash = New Hashtable(f.Valori)

                InsertDato(newHash)

                UpdateView(vobjRow, newHash)

                blnRet = True

            End If
            f.Dispose()

            Return blnRet

        End Function

        Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, vobjRow As DataGridViewRow, vobjGRuppiRow As DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As UecDataGridView = Nothing)

            ' Each listed field code maps to one eViewCommand handled by StandardViewCommands. Any
            ' other field code does nothing.
            Select Case CType(vintCampo, eArcStrutTg)
                Case eArcStrutTg.Ditta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcStrutTg.UltimoAggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcStrutTg.PathFile
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcStrutTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcStrutTg.Cat
                    ' Only the Cat command passes a title, made by formatting strImpieghiArchivio
                    ' with the Strutture archive name.
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameStrutture), Nothing, -100)
            End Select

        End Sub

        Public Overrides ReadOnly Property Nodes As TreeNode()
            Get
                ' The tree nodes are built from the Ditta, MarcaId, Pag and Descrizione fields.
                Return createNode(eArcStrutTg.Ditta, eArcStrutTg.MarcaId, eArcStrutTg.Pag, eArcStrutTg.Descrizione, False)

            End Get
        End Property

        Public Overrides Sub UpdateFieldDisplayValue(vobjRow As DataGridViewRow, objCurrent As System.Collections.DictionaryEntry)

            ' Only the Cat field needs its display text rebuilt after a value change. Here Key is
            ' the field code and Value the new Cat integer. Other keys are ignored.
            If checkInt(objCurrent.Key) = eArcStrutTg.Cat Then
                CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Strutture, eArcTable.Gruppi, checkInt(objCurrent.Key), checkInt(objCurrent.Value))
            End If

        End Sub

        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean

            ' Tipo passes whenever a value is present. Cat passes only when checkInt gives a
            ' positive number, so 0 or -3 fail. Every other field is accepted.
            Select Case CType(vintcodiceCampo, eArcStrutTg)
                Case eArcStrutTg.Tipo
                    If vobjValore IsNot Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                Case eArcStrutTg.Cat
                    If checkInt(vobjValore) > 0 Then
                        Return True
                    Else
                        Return False
                    End If
            End Select

            Return True

        End Function

    End Class
End Namespace

' Shows the Gruppi table of the PannelliFoto archive in a grid and opens frmDettagliGruppo to view
' or insert its records. createHelper declares each field with its name and type and builds the
' columns. loadData then turns every reader record into a cloned grid row. The field table
' mobjCaratterizzazione is keyed by eArcPannFotTg codes and is used by every method, and the
' detail form also receives it. It must therefore be filled before data is loaded or a form is
' opened.
Imports Valvano
Imports Valvano.EcDitte
Imports EcArch.modUtility

Namespace EcArch
    Friend Class clsTabGruppiPannFotoVol
        Inherits clsGenericTable

        ''' <summary>
        ''' Passes the PannelliFoto archive, the Gruppi table, the read-only flag and the "PAGINE"
        ''' label to clsGenericTable; no state of its own is kept here.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.PannelliFoto, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        ''' <summary>
        ''' Rebuilds the field table from scratch: Clear comes first so that a repeated call does
        ''' not add the same keys twice, then one TabHelper per field, then createCols. Ditta is the
        ''' only field whose first flag is True. A new field needs an entry here and, if it needs
        ''' special display, a case in loadData.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.IDMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Tipo), New TabHelper("Tipo", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannFotTg.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

            createCols(eArcDB.PannelliFoto, eArcTable.Gruppi)

            ' UltimoAggiornamento gets this extra CampoReadOnly call only when the archive is
            ' opened read-only; otherwise its entry stays as declared above.
            If DataBase.ArcReadOnly = True Then
                CampoReadOnly(eArcPannFotTg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
            End If

        End Sub

        ''' <summary>
        ''' Replaces the contents of Tuple with one row per record, reading until the reader is
        ''' exhausted, so an empty reader leaves Tuple empty. Each row starts as a clone of
        ''' mobjRowTemplate. A field whose Position is below zero has no column, so it is skipped
        ''' and never read from the reader.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim vintColIndex As Integer
            Dim vobjRow As System.Windows.Forms.DataGridViewRow
            Dim vobjkey As DictionaryEntry
            Tuple.Clear()
            While robjDBReader.Read()

                vobjRow = mobjRowTemplate.Clone
                For Each vobjkey In mobjCaratterizzazione
                    vintColIndex = CType(vobjkey.Value, TabHelper).Position
                    If vintColIndex >= 0 Then
                        Select Case CType(vobjkey.Key, eArcPannFotTg)
                            ' File and sheet fields show yes or no instead of the path. A
                            ' non-null, non-empty path shows strSi and keeps the path as the cell
                            ' value, while DBNull or an empty string shows strNo and stores an
                            ' empty string. Schema02 and Schema03 are not listed here, so they
                            ' fall to Case Else and keep their raw value.
                            Case eArcPannFotTg.PathFileIMG, eArcPannFotTg.Scheda, eArcPannFotTg.Schema01
                                If robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) = False Then
                                    CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    vobjRow.Cells(vintColIndex).Value = robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo)
                                Else
                                    CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    vobjRow.Cells(vintColIndex).Value = String.Empty
                                End If
                            ' Tipo sets only SelectedValue, through checkNull with the declared
                            ' type; the cell's Value is left as in the template.
                            Case eArcPannFotTg.Tipo
                                CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo), CType(vobjkey.Value, TabHelper).TipoCampo)
                            ' The integer from checkInt is stored as the value and is also passed
                            ' to creaStrImpieghi, whose text is shown, so display and stored code
                            ' come from the same field.
                            Case eArcPannFotTg.Impiego
                                CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PannelliFoto, eArcTable.Gruppi, eArcPannFotTg.Impiego, checkInt(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo)))
                                vobjRow.Cells(vintColIndex).Value = checkInt(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo))
                            Case Else
                                vobjRow.Cells(vintColIndex).Value = checkNull(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo), CType(vobjkey.Value, TabHelper).TipoCampo)
                        End Select

                    End If

                Next
                Tuple.Add(vobjRow)
            End While
        End Sub

        ''' <summary>
        ''' Finds the full record behind a grid row and shows it in frmDettagliGruppo. The key is
        ''' read from the column that infoTabella gives for entry 0 and is matched against Pagina.
        ''' For example, a cell holding 12 gives "@" followed by the code of Pagina, then "@=12".
        ''' Only the first match is used, so at least one record must match or the index (0) throws.
        ''' The form is disposed in both cases.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objfrmSheet As frmDettagliGruppo
            Dim vintMarcaId As Integer
            Dim vobjDati As List(Of Hashtable)
            Dim vblnRes As Boolean
            vintMarcaId = checkInt(vobjRow.Cells(CInt(infoTabella(0, modConstants.eDatoTabella.PosizioneRiga))).Value)
            vblnRes = False
            vobjDati = FiltraDati("@" & eArcPannFotTg.Pagina & "@=" & vintMarcaId, String.Empty)
            ' The mode depends on DataBase.Valvano: DettagliValvano when it is True,
            ' DettagliUtente otherwise.
            objfrmSheet = New frmDettagliGruppo(eArcDB.PannelliFoto, mobjCaratterizzazione, vobjDati(0), _
                                    IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' True is returned only if the user confirms with OK and the archive is not read-only.
            If objfrmSheet.ShowDialog = System.Windows.Forms.DialogResult.OK And DataBase.ArcReadOnly = False Then
                vblnRes = True
            End If
            objfrmSheet.Dispose()
            Return vblnRes
        End Function

        ''' <summary>
        ''' Opens frmDettagliGruppo in Inserimento mode on an empty Hashtable. Only on OK are the
        ''' form's Valori copied into a new Hashtable; that copy is then stored by InsertDato and
        ''' pushed into the row by UpdateView, in that order. Cancel leaves data and row untouched
        ''' and returns False.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objfrmInsertMarca As frmDettagliGruppo
            Dim vobjDati As New Hashtable
            Dim vblnRes As Boolean
            vblnRes = False
            objfrmInsertMarca = New frmDettagliGruppo(eArcDB.PannelliFoto, mobjCaratterizzazione, vobjDati, modConstants.eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If objfrmInsertMarca.ShowDialog() = DialogResult.OK Then
                vobjDati = New Hashtable(objfrmInsertMarca.Valori)
                InsertDato(vobjDati)
                UpdateView(vobjRow, vobjDati)
                vblnRes = True
            End If
            ' The form is disposed only after Valori has been copied.
            objfrmInsertMarca.Dispose()

            Return vblnRes
        End Function

        ''' <summary>
        ''' Only fields given a case with a call open a standard view: Schema01 maps to Schemi,
        ''' while Schema02 and Schema03 do nothing. The group row and the optional grid parameters
        ''' are not used here.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
            Select Case CType(vintCampo, eArcPannFotTg)
                Case eArcPannFotTg.Ditta
                    StandardViewCommands(modConstants.eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannFotTg.UltimoAggiornamento
                    StandardViewCommands(modConstants.eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannFotTg.PathFileIMG
                    StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannFotTg.Scheda
                    StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannFotTg.Impiego
                    StandardViewCommands(modConstants.eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannFotTg.Schema01
                    StandardViewCommands(modConstants.eViewCommand.Schemi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                ' Serie, Descrizione and Tipo are listed with no action, as is any code not named
                ' at all.
                Case eArcPannFotTg.Serie, eArcPannFotTg.Descrizione, eArcPannFotTg.Tipo
            End Select
        End Sub

        ''' <summary>
        ''' Every read of the property calls createNode again, building the nodes from the Pagina
        ''' and Serie fields.
        ''' </summary>
        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                Return createNode(1, -1, eArcPannFotTg.Pagina, eArcPannFotTg.Serie, False)
            End Get
        End Property

        ''' <summary>
        ''' A Tipo value is rejected only when it is Nothing; every other field code accepts any
        ''' value, DBNull and empty strings included.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Select Case vintcodiceCampo
                Case eArcPannFotTg.Tipo
                    If vobjValore Is Nothing = False Then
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

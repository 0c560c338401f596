' Shows the Gruppi table of the PannSoffitto archive in a grid and opens frmDettagliGruppo to view
' or insert its records. createHelper declares nine fields and builds the columns, and loadData
' fills Tuple with one cloned row per reader record. The field table mobjCaratterizzazione is
' keyed by eArcPannSoffittoTg codes and is used by every method. It is also handed to the detail
' form, so createHelper must fill it before data is loaded or a form opens.
Imports Valvano
Imports Valvano.EcDitte
Imports EcArch.modUtility

Namespace EcArch
    Friend Class clsTabGruppiPannSoffitto
        Inherits clsGenericTable

        ''' <summary>
        ''' Passes the PannSoffitto archive, the Gruppi table, the read-only flag and the "PAGINE"
        ''' label to clsGenericTable; nothing else is kept here.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.PannSoffitto, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        ''' <summary>
        ''' Clear comes first so a repeated call starts from an empty table instead of adding the
        ''' same keys again. Ditta is the only field whose first flag is True. createCols runs after
        ''' every field is declared, so a field must be added above it to get a column.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.IDMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcPannSoffittoTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))

            createCols(eArcDB.PannSoffitto, eArcTable.Gruppi)

            ' UltimoAggiornamento gets the CampoReadOnly call only when the archive itself is
            ' read-only.
            If DataBase.ArcReadOnly = True Then
                CampoReadOnly(eArcPannSoffittoTg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
            End If

        End Sub

        ''' <summary>
        ''' Empties Tuple and adds one row per record until the reader is exhausted, each row cloned
        ''' from mobjRowTemplate. Fields with a negative Position have no column and are never read.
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
                        Select Case CType(vobjkey.Key, eArcPannSoffittoTg)
                            ' Image and sheet paths are shown as yes or no. A non-null, non-empty
                            ' path shows strSi and keeps the path as value, while DBNull or an
                            ' empty string shows strNo and stores an empty string.
                            Case eArcPannSoffittoTg.PathFileIMG, eArcPannSoffittoTg.Scheda
                                If robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) = False Then
                                    CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    vobjRow.Cells(vintColIndex).Value = robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo)
                                Else
                                    CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    vobjRow.Cells(vintColIndex).Value = String.Empty
                                End If
                            ' The integer from checkInt is both the stored value and the input of
                            ' creaStrImpieghi, whose text is what the cell shows.
                            Case eArcPannSoffittoTg.Impiego
                                CType(vobjRow.Cells(vintColIndex), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PannSoffitto, eArcTable.Gruppi, eArcPannSoffittoTg.Impiego, checkInt(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo)))
                                vobjRow.Cells(vintColIndex).Value = checkInt(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo))
                            ' Every other field stores checkNull of the raw value with the field's
                            ' declared type.
                            Case Else
                                vobjRow.Cells(vintColIndex).Value = checkNull(robjDBReader(CType(vobjkey.Value, TabHelper).NomeCampo), CType(vobjkey.Value, TabHelper).TipoCampo)
                        End Select
                    End If

                Next
                Tuple.Add(vobjRow)
            End While
        End Sub

        ''' <summary>
        ''' Reads the key from the column that infoTabella gives for entry 0 and filters on Pagina.
        ''' For example, a key of 7 gives "@" followed by the code of Pagina, then "@=7". Only the
        ''' first matching record is shown, so at least one must match or the index (0) throws. The
        ''' form is disposed in every case.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objfrmSheet As frmDettagliGruppo
            Dim vintMarcaId As Integer
            Dim vobjDati As List(Of Hashtable)
            Dim vblnRes As Boolean
            vintMarcaId = checkInt(vobjRow.Cells(CInt(infoTabella(0, modConstants.eDatoTabella.PosizioneRiga))).Value)
            vblnRes = False
            ' The filter targets Pagina, so the grid cell read above must hold a page number for
            ' the lookup to find its record.
            vobjDati = FiltraDati("@" & eArcPannSoffittoTg.Pagina & "@=" & vintMarcaId, String.Empty)
            objfrmSheet = New frmDettagliGruppo(eArcDB.PannSoffitto, mobjCaratterizzazione, vobjDati(0), _
                                    IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' True is returned only on OK with a writable archive.
            If objfrmSheet.ShowDialog = System.Windows.Forms.DialogResult.OK And DataBase.ArcReadOnly = False Then
                vblnRes = True
            End If
            objfrmSheet.Dispose()
            Return vblnRes
        End Function

        ''' <summary>
        ''' Starts from an empty Hashtable in Inserimento mode. Only on OK are the form's Valori
        ''' copied, saved by InsertDato and then shown in the row through UpdateView. Cancel returns
        ''' False and changes nothing.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objfrmInsertMarca As frmDettagliGruppo
            Dim vobjDati As New Hashtable
            Dim vblnRes As Boolean
            vblnRes = False
            objfrmInsertMarca = New frmDettagliGruppo(eArcDB.PannSoffitto, mobjCaratterizzazione, vobjDati, modConstants.eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If objfrmInsertMarca.ShowDialog() = DialogResult.OK Then
                vobjDati = New Hashtable(objfrmInsertMarca.Valori)
                InsertDato(vobjDati)
                UpdateView(vobjRow, vobjDati)
                vblnRes = True
            End If
            objfrmInsertMarca.Dispose()

            Return vblnRes
        End Function

        ''' <summary>
        ''' The group row and the optional parameters are ignored. Serie and Descrizione are listed
        ''' with no action, and codes not listed also do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
            Select Case CType(vintCampo, eArcPannSoffittoTg)
                Case eArcPannSoffittoTg.Ditta
                    StandardViewCommands(modConstants.eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannSoffittoTg.UltimoAggiornamento
                    StandardViewCommands(modConstants.eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannSoffittoTg.PathFileIMG
                    StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannSoffittoTg.Scheda
                    StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannSoffittoTg.Impiego
                    StandardViewCommands(modConstants.eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case eArcPannSoffittoTg.Serie, eArcPannSoffittoTg.Descrizione
            End Select
        End Sub


        ''' <summary>
        ''' Each read builds fresh nodes through createNode from the Pagina and Serie fields.
        ''' </summary>
        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                Return createNode(1, -1, eArcPannSoffittoTg.Pagina, eArcPannSoffittoTg.Serie, False)
            End Get
        End Property

        ''' <summary>
        ''' Every value is accepted for every field code, so nothing entered is rejected here.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

    End Class
End Namespace

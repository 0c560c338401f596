' Maps the fan-coil element table onto grid columns, fills grid rows from a data reader, and opens
' the detail, insert and per-field dialogs for those rows. loadData, ShowDetailsForm and
' ViewExecuteCommand all find or pass fields through the TabHelper entries that createHelper
' registers in mobjCaratterizzazione, so the map has to be built first. loadData turns each record
' into a clone of the row template and replaces some raw values with display text.
' ViewExecuteCommand later reads those same cells back by eArcVentilCTi key. The detail and insert
' dialogs receive the whole map plus a Hashtable of values keyed by those members.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Namespace EcArch
''' <summary>
''' Archive table for fan-coil units in the VentilConv database. It builds the field map, fills grid
''' rows from a reader, and sends cell commands to the matching dialogs.
''' </summary>
Friend Class clsTabElementiVentilconv
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Binds the instance to the VentilConv database and its Elementi table. The archive, window
    ''' code and read-only switch are forwarded unchanged, and an empty string is passed as the last
    ''' base argument.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, _
            ByVal vobjTipoFinestra As modConstants.eCodFinestra, _
            ByVal vblnAllReadOnly As Boolean)

        MyBase.New(eArcDB.VentilConv, eArcTable.Elementi, _
                   robjArchivio, vobjTipoFinestra, _
                   vblnAllReadOnly, "")
    End Sub
    ''' <summary>
    ''' Rebuilds the field map from scratch. Clearing it first means a repeated call replaces the
    ''' entries instead of adding the same keys again. Each entry pairs an eArcVentilCTi member with
    ''' a field name, a VariantType and three flags, all False here.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        mobjCaratterizzazione.Clear()

        mobjCaratterizzazione.Add(eArcVentilCTi.Altezza, _
                                  New TabHelper("Altezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Certificazione, _
                                  New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Codice, _
                                  New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Contenuto, _
                                  New TabHelper("Contenuto", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Esp_n, _
                                  New TabHelper("Esp_n", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.EspQ, _
                                  New TabHelper("EspQ", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Filettatura, _
                                  New TabHelper("Filettatura", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.PathFileIMG, _
                                  New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.K, _
                                  New TabHelper("K", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Larghezza, _
                                  New TabHelper("Larghezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Massa, _
                                  New TabHelper("Massa", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Note, _
                                  New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pagina, _
                                  New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmax_raffr_sens, _
                                  New TabHelper("Pmax_raffr_sens", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmax_raffr_tot, _
                                  New TabHelper("Pmax_raffr_tot", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.PmaxRisc, _
                                  New TabHelper("PmaxRisc", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmed_raffr_sens, _
                                  New TabHelper("Pmed_raffr_sens", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmed_raffr_tot, _
                                  New TabHelper("Pmed_raffr_tot", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.PmedRisc, _
                                  New TabHelper("PmedRisc", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmin_raffr_sens, _
                                  New TabHelper("Pmin_raffr_sens", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Pmin_raffr_tot, _
                                  New TabHelper("Pmin_raffr_tot", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.PminRisc, _
                                  New TabHelper("PminRisc", VariantType.Double, False, False, False))
        ' Prezzo, like Costo further down, is registered with VariantType.String rather than
        ' Double like the measured quantities.
        mobjCaratterizzazione.Add(eArcVentilCTi.Prezzo, _
                                  New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Profondita, _
                                  New TabHelper("Profondita", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.QNom_raffr, _
                                  New TabHelper("QNom_raffr", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.QnomRisc, _
                                  New TabHelper("QnomRisc", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Tipo, _
                                  New TabHelper("Tipo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.AltroAmbiente, _
                                  New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        ' loadData combines Ambienti with the record's AltroAmbiente text, and reads
        ' FuoriProduzione by literal field name to choose the cell colouring.
        mobjCaratterizzazione.Add(eArcVentilCTi.Ambienti, _
                                  New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.FuoriProduzione, _
                                  New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Norme, _
                                  New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Scheda, _
                                  New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Costo, _
                                  New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Descrizione, _
                                  New TabHelper("Descrizione", VariantType.String, False, False, False))
        ' DpK, PortK, Esp_n and K are the four cells that the K command in ViewExecuteCommand
        ' reads from the grid row and writes back to it.
        mobjCaratterizzazione.Add(eArcVentilCTi.DpK, _
                                  New TabHelper("DpK", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.PortK, _
                                  New TabHelper("PortK", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Schema01, _
                                  New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Schema02, _
                                  New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcVentilCTi.Schema03, _
                                  New TabHelper("Schema03", VariantType.String, False, False, False))

        ' Grid columns are created for this database and table only after the map is complete.
        createCols(eArcDB.VentilConv, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Rebuilds Tuple and RowHeaderColumn from the reader, with one row per record. RowHeaderColumn
    ''' starts with the strCod label and then gets each record's Codice, so it holds one entry more
    ''' than Tuple. For example, three records give four header entries and three rows.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objRow As DataGridViewRow
        Dim blnDismesso As Boolean = False
        Tuple.Clear()
        RowHeaderColumn.Clear()

        RowHeaderColumn.Add(My.Resources.strCod)
        Do While robjDBReader.Read()
            ' Cloning the template gives each record the template's cells. The casts to
            ' UecTextDataGridViewCell below rely on those columns being text cells.
            objRow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The flag is computed once per record and passed to SetCellColors for each mapped
            ' cell, so all of the row's visible cells share the same colouring.
            blnDismesso = modUtility.CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each _element As DictionaryEntry In mobjCaratterizzazione
                ' Entries with a negative Position have no grid column and are skipped entirely,
                ' including colouring.
                If CType(_element.Value, TabHelper).Position >= 0 Then
                    Select Case CType(_element.Key, eArcVentilCTi)
                        ' The cell shows text built by creaStrAmbienti from the Ambienti number
                        ' and the record's AltroAmbiente string. Value keeps the Ambienti field as
                        ' converted by checkNull.
                        Case eArcVentilCTi.Ambienti
                            CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                  UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(_element.Value, TabHelper).NomeCampo)), _
                                                                                          checkString(robjDBReader("AltroAmbiente")))
                            CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                  UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(_element.Value, TabHelper).NomeCampo), _
                                                                             CType(_element.Value, TabHelper).TipoCampo)
                        ' These four fields show only strSi or strNo. Non-null, non-empty content
                        ' shows strSi and keeps the raw content as Value, while DBNull or an empty
                        ' string shows strNo with an empty Value. A Note of "abc" thus displays
                        ' strSi and holds "abc". Schema02 and Schema03 are not listed here and
                        ' fall to Case Else.
                        Case eArcVentilCTi.Note, _
                              eArcVentilCTi.PathFileIMG, _
                             eArcVentilCTi.Scheda, eArcVentilCTi.Schema01

                            If Not robjDBReader(CType(_element.Value, TabHelper).NomeCampo) Is System.DBNull.Value AndAlso _
                                Not robjDBReader(CType(_element.Value, TabHelper).NomeCampo).ToString().Equals(String.Empty) Then

                                CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                      UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                      UecTextDataGridViewCell).Value = robjDBReader(CType(_element.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                      UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objRow.Cells(CType(_element.Value, TabHelper).Position), _
                                      UecTextDataGridViewCell).Value = String.Empty
                            End If
                        ' All other fields store the value checkNull returns for the field's
                        ' TipoCampo, with no separate display text.
                        Case Else
                            objRow.Cells(CType(_element.Value, TabHelper).Position).Value = _
                                    checkNull(robjDBReader(CType(_element.Value, TabHelper).NomeCampo), _
                                                            CType(_element.Value, TabHelper).TipoCampo)
                    End Select

                    SetCellColors(objRow.Cells(CType(_element.Value, TabHelper).Position), blnDismesso)
                End If
            Next
            ' Rows are only collected in Tuple here; none is added to a grid.
            Tuple.Add(objRow)
        Loop

    End Sub

    ''' <summary>
    ''' Looks up the record behind the clicked row and opens the detail dialog on it. The row number
    ''' comes from the cell whose column index is InfoTabella(0, PosizioneRiga), and only the first
    ''' Hashtable that SelectDato returns for it is used.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim intRowPos As Integer = checkInt(vobjRow.Cells(CInt(InfoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim blnValReturn As Boolean = False
        Dim colValori As Hashtable = SelectDato(intRowPos)(0)

        ' The detail mode is DettagliValvano when DataBase.Valvano is set, and DettagliUtente
        ' otherwise.
        Using objDettagli As New frmDettagliElemento(eArcDB.VentilConv, mobjCaratterizzazione, _
                                     colValori, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), _
                                     vintIDDitta, vobjGridElementi)

            ' True is returned only when the dialog ends with OK and the archive is not read-only.
            ' This method itself writes nothing.
            If objDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnValReturn = True
            End If
        End Using
        Return blnValReturn
    End Function
    ''' <summary>
    ''' Creates a new record through the insert dialog. A new key of zero or less stops the insert
    ''' before any dialog opens, and False is returned.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim colValori As Hashtable = New clsMappaCampi
        Dim blnValReturn As Boolean = False
        Dim intnewKey As Integer = NuovaChiave

        If intnewKey > 0 Then
            ' The new record is pre-filled with the generated key as Codice and the group ID as
            ' Pagina, so the dialog opens on those values.
            colValori(eArcVentilCTi.Codice) = intnewKey
            colValori(eArcVentilCTi.Pagina) = vintIDGruppo
            Using objDettagli As New frmDettagliElemento(eArcDB.VentilConv, mobjCaratterizzazione, _
                                        colValori, eTipoDettaglio.Inserimento, _
                                         vintIDDitta, vobjGridElementi)

                If objDettagli.ShowDialog() = DialogResult.OK Then
                    ' The dialog's values are copied into a new Hashtable, stored by InsertDato
                    ' and then applied to the ByRef vobjRow by UpdateView. This path does not
                    ' check ArcReadOnly.
                    colValori = New Hashtable(objDettagli.Valori)
                    InsertDato(colValori)
                    UpdateView(vobjRow, colValori)
                    blnValReturn = True
                End If
            End Using
        End If
        Return blnValReturn
    End Function
    ''' <summary>
    ''' Runs the command tied to the clicked field. Ambienti, PathFileIMG, Note, Scheda and Schema01
    ''' go to StandardViewCommands with a command kind and extra data, K opens the K dialog
    ''' directly, and any other field does nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                      ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, _
                      Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                      Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case CType(vintCampo, eArcVentilCTi)
            Case eArcVentilCTi.Ambienti

                ' The extra argument is the record's AltroAmbiente read from the database rather
                ' than from the grid. It is queried by the integer Codice found in the row's
                ' Codice cell.
                StandardViewCommands(eViewCommand.Ambienti, _
                                     vintCampo, eArcVentilCTi.AltroAmbiente, vobjRow, _
                                     checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, _
                                                                  "select AltroAmbiente from " & Me.Name & _
                                                                  " where codice=" & checkInt(vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.Codice), TabHelper).Position).Value), _
                                                                  0, VariantType.String)))

            Case eArcVentilCTi.PathFileIMG
                ' For images, the extra argument is the name of this archive's Gruppi table.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcVentilCTi.AltroAmbiente, vobjRow, DataBase.TrovaTabella(eArcTable.Gruppi).Name)

            Case eArcVentilCTi.Note
                ' Note passes one empty extra string, and Scheda below passes two.
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcVentilCTi.AltroAmbiente, vobjRow, "")

            Case eArcVentilCTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcVentilCTi.AltroAmbiente, vobjRow, "", "")
            ' Each of the four cells is read in its own Try. A cell that cannot be found or
            ' converted leaves only that value at 0, and the dialog still opens with the others.
            Case eArcVentilCTi.K
                Dim _k As Double = 0
                Dim _Dp As Double = 0
                Dim _Portata As Double = 0
                Dim _esponente As Double = 0

                Try
                    _k = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.DpK), TabHelper).Position).Value)
                Catch ex As Exception
                    _k = 0
                End Try
                Try
                    _Portata = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.PortK), TabHelper).Position).Value)
                Catch ex As Exception
                    _Portata = 0
                End Try
                Try
                    _esponente = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.Esp_n), TabHelper).Position).Value)
                Catch ex As Exception
                    _esponente = 0
                End Try
                Try
                    _Dp = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.K), TabHelper).Position).Value)
                Catch ex As Exception
                    _Dp = 0
                End Try

                ' frmK receives the archive's read-only state, False, the four values read above,
                ' and the units daPa and kg_h.
                Using objK As New frmK(DataBase.ArcReadOnly, False, _k, _Portata, _esponente, _Dp, _
                    eDpUM.daPa, ePortataUM.kg_h)
                    ' Only OK on a writable archive changes anything, and then only the four grid
                    ' cells. K takes the dialog's text box text as typed, and the other three take
                    ' its DP, Portata and Esponente properties.
                    If objK.ShowDialog() = DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                        vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.K), TabHelper).Position).Value = objK.txtK.Text
                        vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.DpK), TabHelper).Position).Value = objK.DP
                        vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.PortK), TabHelper).Position).Value = objK.Portata
                        vobjRow.Cells(CType(mobjCaratterizzazione(eArcVentilCTi.Esp_n), TabHelper).Position).Value = objK.Esponente
                    End If
                End Using
            Case eArcVentilCTi.Schema01

                ' Schema01 passes -1 where the other commands pass AltroAmbiente as the related
                ' field.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow, "")
        End Select
    End Sub


    ''' <summary>
    ''' Every value is accepted for every field, so this table's check rejects nothing.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

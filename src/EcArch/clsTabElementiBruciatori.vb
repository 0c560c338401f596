' Describes the Bruciatori elements table for the archive grid. createHelper registers one
' TabHelper per burner column keyed by eArcBrucTi, and loadData walks that collection for every
' reader record, filling the cloned row's cells by Position and colouring them by the
' out-of-production state. The detail and insert dialogs and ViewExecuteCommand reuse the same
' helpers and field codes, so the helpers must exist before loading or opening a dialog. Unlike
' the Bocchette table, it has no SetColumnsVisibility override.
Imports ecCollection = Valvano.ECFormule.Collections
Imports Valvano
Imports Valvano.EcDitte


Namespace EcArch
    ''' <summary>
    ''' Grid adapter for the Bruciatori archive; its loading, dialog and command logic mirror
    ''' clsTabElementiBocchette with burner fields.
    ''' </summary>
    Friend Class clsTabElementiBruciatori
        Inherits clsGenericElementsTable

#Region "Metodi pubblici"
        ''' <summary>
        ''' Passes the table arguments 2 and 1, the same pair later given to createCols, together
        ''' with the archive, window kind and read-only flag.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)

            MyBase.New(2, 1, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)

        End Sub

        ''' <summary>
        ''' Registers each burner column with its database field name and VariantType, all with
        ''' fieldShow and fieldList False. The eArcBrucTi keys must match the cases in loadData and
        ''' ViewExecuteCommand, and Codice and Pagina must be present because ShowInsertForm presets
        ''' them.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucAccessori), New TabHelper("Accessori", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucAltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucAmbienti), New TabHelper("Ambienti", VariantType.Integer, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucCertificazione), New TabHelper("Certificazione", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucCodice), New TabHelper("Codice", VariantType.Long, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucFuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPathFileIMG), New TabHelper("PathFileIMG", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucModello), New TabHelper("Modello", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucNorme), New TabHelper("Norme", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucNote), New TabHelper("Note", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPagina), New TabHelper("Pagina", VariantType.Long, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPotElettrica), New TabHelper("PotElettrica", VariantType.Single, fieldShow:=False, fieldList:=False))
            ' The database field names PotMassima and PotMinima differ from the enum names
            ' arcbrucPotMax and arcbrucPotMin; loadData reads by the helper's field name.
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPotMax), New TabHelper("PotMassima", VariantType.Single, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPotMin), New TabHelper("PotMinima", VariantType.Single, fieldShow:=False, fieldList:=False))
            ' Prezzo and Costo are typed String here, unlike the Single power values.
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucPrezzo), New TabHelper("Prezzo", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucSerie), New TabHelper("Serie", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucScheda), New TabHelper("Scheda", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucCosto), New TabHelper("Costo", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucSchema01), New TabHelper("Schema01", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucSchema02), New TabHelper("Schema02", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBrucTi.arcbrucSchema03), New TabHelper("Schema03", VariantType.String, fieldShow:=False, fieldList:=False))
            ' Runs after the last Add so that createCols receives the complete helper set.
            createCols(2, 1)

        End Sub


        ''' <summary>
        ''' Clears Tuple and RowHeaderColumn and rebuilds them from the reader, with one cloned row
        ''' and one Codice header per record after the leading strCod caption; an empty reader
        ''' leaves Tuple empty and the header list holding that caption alone.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
            'OK
            Dim objCurrent As DictionaryEntry
            Dim objRow As DataGridViewRow
            Dim blnFuoriProduzione As Boolean = False

            Tuple.Clear()

            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.strCod)

            Do While robjDBReader.Read
                objRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

                ' The out-of-production state is computed once per record from FuoriProduzione and
                ' applied to each filled cell at the end of the loop body.
                blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))

                For Each objCurrent In mobjCaratterizzazione
                    ' A negative Position means the field has no cell in this grid, so it is
                    ' neither filled nor coloured.
                    If DirectCast(objCurrent.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objCurrent.Key, eArcBrucTi)
                            Case eArcBrucTi.arcbrucAmbienti
                                ' The cell shows creaStrAmbienti's text, built from the Ambienti
                                ' number and the record's AltroAmbiente, while Value keeps the
                                ' number converted by checkNull.
                                DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                                DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                            ' Note, image path, Scheda and Schema01 display only strSi or strNo.
                            ' DBNull or an empty string gives strNo with an empty Value; for
                            ' example, PathFileIMG "b12.jpg" shows strSi and keeps "b12.jpg" as
                            ' Value. Schema02 and Schema03 fall to Case Else.
                            Case eArcBrucTi.arcbrucNote, eArcBrucTi.arcbrucPathFileIMG, eArcBrucTi.arcbrucScheda, eArcBrucTi.arcbrucSchema01
                                If robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value OrElse robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo).ToString().Equals(String.Empty) Then
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                Else
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo)
                                End If
                            Case Else
                                ' Every other field, including Accessori, Modello and the power
                                ' values, gets only a Value converted by checkNull to its
                                ' TipoCampo.
                                objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                        End Select

                        SetCellColors(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)
                    End If
                Next

                ' Rows are appended in reader order, matching the header entries.
                Tuple.Add(objRow)
            Loop
        End Sub


        ''' <summary>
        ''' Returns True only when the dialog ends with OK and the archive is not read-only. The
        ''' dialog kind follows DataBase.Valvano.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As Windows.Forms.DataGridViewRow, _
               ByVal vintIDDitta As Integer, _
               ByVal vobjGRuppiRow As Windows.Forms.DataGridViewRow, _
               ByVal vobjGridElementi As Windows.Forms.DataGridView) As Boolean
            'OK
            Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcBrucTi.arcbrucCodice, eDatoTabella.PosizioneRiga))).Value)
            Dim blnReturnValue As Boolean = False
            Dim objDatoSel As Hashtable

            ' The code comes from the cell that infoTabella maps to arcbrucCodice, and only the
            ' first entry of SelectDato's result reaches the dialog.
            objDatoSel = SelectDato(intCodice)(0)

            Using objDettagli As New frmDettagliElemento(eArcDB.Bruciatori, mobjCaratterizzazione, objDatoSel, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
                ' ShowDialog sits left of a non-short-circuit And, so the dialog always runs
                ' before ArcReadOnly is checked.
                If objDettagli.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                    blnReturnValue = True
                End If
            End Using

            Return blnReturnValue
        End Function

        ''' <summary>
        ''' Gets a fresh key from NuovaChiave; a key of zero or less skips the dialog and returns
        ''' False. Otherwise the insert dialog opens with Codice and Pagina preset, for example key
        ''' 12 and group 5. On OK the dialog's Valori are copied into a new Hashtable that is both
        ''' inserted and used to refresh vobjRow through UpdateView.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As Windows.Forms.DataGridViewRow, _
           ByVal vintIDGruppo As Integer, _
           ByVal vintIDDitta As Integer, _
           ByVal vobjGRuppiRow As Windows.Forms.DataGridViewRow, _
           ByVal vobjGridElementi As Windows.Forms.DataGridView) As Boolean

            'OK
            Dim objDato As New Hashtable
            Dim blnReturnValue As Boolean = False
            Dim intKey As Integer = Me.NuovaChiave

            If intKey > 0 Then
                objDato.Add(CInt(eArcBrucTi.arcbrucCodice), intKey)
                objDato.Add(CInt(eArcBrucTi.arcbrucPagina), vintIDGruppo)

                Using objDettagli As New frmDettagliElemento(eArcDB.Bruciatori, mobjCaratterizzazione, objDato, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                    If objDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then
                        objDato = New Hashtable(objDettagli.Valori)
                        Me.InsertDato(objDato)

                        UpdateView(vobjRow, objDato)

                        blnReturnValue = True
                    End If
                End Using
            End If

            Return blnReturnValue
        End Function
        ''' <summary>
        ''' Routes a clicked field code to StandardViewCommands; codes without a case do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
            'OK
            Dim stringa As String

            Select Case vintCampo
                Case eArcBrucTi.arcbrucAmbienti
                    ' Reads the AltroAmbiente text straight from table Name for the code held in
                    ' the cell at the Position of mobjCaratterizzazione.Item(0), then passes it on
                    ' as the extra argument.
                    stringa = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(0), TabHelper).Position).Value), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcBrucTi.arcbrucAltroAmbiente, vobjROw, stringa)
                Case eArcBrucTi.arcbrucPathFileIMG
                    ' The image command gets the name of DataBase.TrovaTabella(0) as its extra
                    ' argument.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, eArcBrucTi.arcbrucAltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
                Case eArcBrucTi.arcbrucScheda
                    ' Scheda and Schema01 pass -1 as the related field, while Ambienti, image and
                    ' Note pass arcbrucAltroAmbiente.
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, String.Empty)
                Case eArcBrucTi.arcbrucNote
                    StandardViewCommands(eViewCommand.Note, vintCampo, eArcBrucTi.arcbrucAltroAmbiente, vobjROw, String.Empty)
                Case eArcBrucTi.arcbrucSchema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw, String.Empty)
            End Select

        End Sub
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            'OK Nessun display value da modificare.
        End Sub
#End Region

#Region "Metodi privati"

        ''' <summary>
        ''' Accepts any value for any field.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

#End Region

    End Class
End Namespace

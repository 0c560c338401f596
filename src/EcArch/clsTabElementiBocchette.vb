' Describes the Bocchette elements table for the archive grid. createHelper registers one
' TabHelper per database column in mobjCaratterizzazione, keyed by its eArcBocchetteTi code.
' loadData then walks that same collection for every reader record and fills the cloned row's
' cells by each helper's Position, so the helpers must be registered before any data is loaded or
' any dialog is opened. The detail and insert dialogs receive the same collection.
' ViewExecuteCommand maps a clicked field code to a standard view command, and
' SetColumnsVisibility with IsElemColumnVisible shows either the Diametro column or the Lato1 and
' Lato2 columns, depending on an integer read from the selected group row.
Imports ecCollection = Valvano.ECFormule.Collections
Imports Valvano
Imports Valvano.EcDitte


Namespace EcArch
    ''' <summary>
    ''' Grid adapter for the Bocchette archive; every method reads or writes through the helpers in
    ''' mobjCaratterizzazione and the row template mobjRowTemplate, both coming from
    ''' clsGenericElementsTable.
    ''' </summary>
    Friend Class clsTabElementiBocchette
        Inherits clsGenericElementsTable

#Region "Metodi pubblici"
        ''' <summary>
        ''' Hands the fixed table arguments 28 and 1 to the base constructor together with the
        ''' archive, window kind and read-only flag; 28 and 1 are also the pair that createHelper
        ''' later passes to createCols.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)

            MyBase.New(28, 1, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)

        End Sub

        ''' <summary>
        ''' Registers every Bocchette column as a TabHelper with its database field name and
        ''' VariantType, all with fieldShow and fieldList set to False. The keys are the
        ''' eArcBocchetteTi codes that loadData, ShowInsertForm and ViewExecuteCommand switch on, so
        ''' a new column needs an entry here and, if it needs special display, a case in loadData.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            'OK
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchCodice), New TabHelper("Codice", VariantType.Long, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchPagina), New TabHelper("Pagina", VariantType.Long, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchDescrizione), New TabHelper("Descrizione", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchDiametro), New TabHelper("Diametro", VariantType.Single, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchLato1), New TabHelper("Lato1", VariantType.Single, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchLato2), New TabHelper("Lato2", VariantType.Single, fieldShow:=False, fieldList:=False))

            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchPortNom), New TabHelper("PortNom", VariantType.Single, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchDpNom), New TabHelper("DPNom", VariantType.Single, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchNote), New TabHelper("Note", VariantType.String, fieldShow:=False, fieldList:=False))
            ' Prezzo and Costo are typed String here, not Single like the dimension fields.
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchPrezzo), New TabHelper("Prezzo", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchPathFileImg), New TabHelper("PathFileIMG", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchCertificazione), New TabHelper("Certificazione", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchFuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchNorme), New TabHelper("Norme", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchAmbienti), New TabHelper("Ambienti", VariantType.Integer, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchAltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBcocchScheda), New TabHelper("Scheda", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchCosto), New TabHelper("Costo", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchSchema01), New TabHelper("Schema01", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchSchema02), New TabHelper("Schema02", VariantType.String, fieldShow:=False, fieldList:=False))
            mobjCaratterizzazione.Add(CInt(eArcBocchetteTi.arcBocchSchema03), New TabHelper("Schema03", VariantType.String, fieldShow:=False, fieldList:=False))
            ' Called after the last Add so that createCols receives the complete helper set.
            createCols(28, 1)

        End Sub

        ''' <summary>
        ''' Rebuilds Tuple and RowHeaderColumn from scratch, adding one cloned row and one header
        ''' entry per record. The header list therefore always holds one more item than Tuple, its
        ''' first item being the strCod caption; an empty reader leaves only that caption.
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
                ' Each record starts from a fresh clone of the template, so the cells are the
                ' UecTextDataGridViewCell instances that the casts below expect rather than
                ' leftovers from the previous row.
                objRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

                ' Decided once per record and applied to every filled cell through SetCellColors
                ' at the end of the loop body.
                blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))

                For Each objCurrent In mobjCaratterizzazione
                    ' Helpers with a negative Position have no grid cell and are skipped entirely,
                    ' colouring included.
                    If DirectCast(objCurrent.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objCurrent.Key, eArcBocchetteTi)
                            ' Ambienti displays the text that creaStrAmbienti builds from the
                            ' integer field and the record's AltroAmbiente, while Value keeps the
                            ' number converted by checkNull; for example, a record with Ambienti 3
                            ' shows creaStrAmbienti(3, AltroAmbiente) and holds 3.
                            Case eArcBocchetteTi.arcBocchAmbienti
                                DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                                DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                            ' These four fields only show whether content exists. DBNull or an
                            ' empty string displays strNo with an empty Value, and anything else
                            ' displays strSi and keeps the original content in Value; for example,
                            ' Note "see drawing" shows strSi. Schema02 and Schema03 are not listed
                            ' here and go to Case Else.
                            Case eArcBocchetteTi.arcBocchNote, eArcBocchetteTi.arcBocchPathFileImg, eArcBocchetteTi.arcBcocchScheda, eArcBocchetteTi.arcBocchSchema01
                                If robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value OrElse robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo).ToString().Equals(String.Empty) Then
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                Else
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    DirectCast(objRow.Cells.Item(DirectCast(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo)
                                End If
                            Case Else
                                ' Remaining fields get only a Value, converted by checkNull
                                ' according to the helper's TipoCampo.
                                objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                        End Select

                        SetCellColors(objRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)
                    End If
                Next

                ' Rows are appended in reader order, matching the header entries added above.
                Tuple.Add(objRow)
            Loop
        End Sub

        ''' <summary>
        ''' Opens the detail dialog for the selected row. The dialog kind follows DataBase.Valvano.
        ''' Returns True only when the dialog ends with OK and the archive is not read-only.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As Windows.Forms.DataGridViewRow, _
               ByVal vintIDDitta As Integer, _
               ByVal vobjGRuppiRow As Windows.Forms.DataGridViewRow, _
               ByVal vobjGridElementi As Windows.Forms.DataGridView) As Boolean
            'OK
            Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcBocchetteTi.arcBocchCodice, eDatoTabella.PosizioneRiga))).Value)
            Dim blnReturnValue As Boolean = False
            Dim objDatoSel As Hashtable

            ' The code is read from the cell index that infoTabella gives for arcBocchCodice, and
            ' only the first entry of SelectDato's result is handed to the dialog.
            objDatoSel = SelectDato(intCodice)(0)

            Using objDettagli As New frmDettagliElemento(eArcDB.Bocchette, mobjCaratterizzazione, objDatoSel, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
                ' ShowDialog stands left of a non-short-circuit And, so the dialog always opens
                ' and closes before ArcReadOnly is looked at.
                If objDettagli.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                    blnReturnValue = True
                End If
            End Using

            Return blnReturnValue
        End Function

        ''' <summary>
        ''' Opens the insert dialog with Codice preset to a fresh key and Pagina to the group ID;
        ''' for example, key 57 and group 4 open the dialog with those two values filled in. When
        ''' NuovaChiave gives zero or less, no dialog appears and False is returned.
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
                objDato.Add(CInt(eArcBocchetteTi.arcBocchCodice), intKey)
                objDato.Add(CInt(eArcBocchetteTi.arcBocchPagina), vintIDGruppo)

                Using objDettagli As New frmDettagliElemento(eArcDB.Bocchette, mobjCaratterizzazione, objDato, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                    If objDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The dialog's Valori are copied into a new Hashtable, and that one copy
                        ' is both inserted and passed to UpdateView, so the stored record and the
                        ' refreshed row come from the same data.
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
        ''' Dispatches a clicked field code to StandardViewCommands; AltroAmbiente, Costo and codes
        ''' without a case do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
            'OK
            Dim stringa As String
            Select Case vintCampo
                Case eArcBocchetteTi.arcBocchAmbienti
                    ' Fetches the record's AltroAmbiente text directly from table Name, using the
                    ' code held in the cell at the Position of mobjCaratterizzazione.Item(0), and
                    ' passes it on as the extra argument.
                    stringa = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & _
                                " where codice=" & checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(0), TabHelper).Position).Value), 0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcBocchetteTi.arcBocchAltroAmbiente, vobjROw, stringa)
                Case eArcBocchetteTi.arcBocchPathFileImg
                    ' The image command gets the name of DataBase.TrovaTabella(0) as its extra
                    ' argument.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, eArcBocchetteTi.arcBocchAltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
                Case eArcBocchetteTi.arcBcocchScheda
                    ' Scheda and Schema01 pass -1 as the related field, while Ambienti, image and
                    ' Note pass arcBocchAltroAmbiente.
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, String.Empty)
                Case eArcBocchetteTi.arcBocchNote
                    StandardViewCommands(eViewCommand.Note, vintCampo, eArcBocchetteTi.arcBocchAltroAmbiente, vobjROw, String.Empty)
                Case eArcBocchetteTi.arcBocchSchema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw, String.Empty)
                Case eArcBocchetteTi.arcBocchAltroAmbiente, eArcBocchetteTi.arcBocchCosto
            End Select
        End Sub

        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            'OK Nessun display value da modificare.
        End Sub

#End Region

#Region "Metodi privati"
        'OK
        Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As System.Windows.Forms.DataGridViewRow, ByVal vgrdElementi As System.Windows.Forms.DataGridView)
            Dim objTabGruppi As clsGenericTable
            Dim objTabElementi As clsGenericElementsTable
            Dim intPosizione As Integer

            ' TrovaTabella(0) supplies the cell index used on the group row, and TrovaTabella(1)
            ' supplies the column indexes used on the elements grid.
            objTabGruppi = DataBase.TrovaTabella(0)
            objTabElementi = DataBase.TrovaTabella(1)

            ' Reads the integer in the group row's cell at the row position of field 3 of the
            ' group table; this value alone decides which dimension columns show.
            intPosizione = checkInt(vobjRowGruppo.Cells(checkInt(objTabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))).Value)
            ' The lambda maps an element field to its grid column through infoTabella and sets
            ' Visible from IsElemColumnVisible; only the three columns passed below are changed.
            Dim setVisibility As Action(Of eArcBocchetteTi) = Sub(elemCol As eArcBocchetteTi) vgrdElementi.Columns.Item(CInt(objTabElementi.infoTabella(elemCol, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(elemCol, intPosizione)
            setVisibility(eArcBocchetteTi.arcBocchDiametro)
            setVisibility(eArcBocchetteTi.arcBocchLato1)
            setVisibility(eArcBocchetteTi.arcBocchLato2)
        End Sub

        ''' <summary>
        ''' Returns True for every column except the three dimension columns: Diametro needs 1, and
        ''' Lato1 and Lato2 need 2. For example, 2 hides Diametro and shows both Lato columns, while
        ''' 0 or 3 hides all three. Being Shared, it needs no table instance.
        ''' </summary>
        Friend Shared Function IsElemColumnVisible(ByVal elemCol As eArcBocchetteTi, ByVal intAttacco As Integer) As Boolean
            Select Case elemCol
                Case eArcBocchetteTi.arcBocchDiametro
                    Return intAttacco = 1
                Case eArcBocchetteTi.arcBocchLato1
                    Return intAttacco = 2
                Case eArcBocchetteTi.arcBocchLato2
                    Return intAttacco = 2
                Case Else
                    Return True
            End Select
        End Function

        'OK
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            ' Every value for every field is accepted.
            Return True
        End Function


#End Region

    End Class
End Namespace

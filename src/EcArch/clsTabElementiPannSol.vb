' Fills a grid with the Elementi table of the Pannelli_Solari archive and opens the forms to view
' or add its records. createHelper builds mobjCaratterizzazione, the map from each field code to
' its column name and type, so it must run before the other methods, which all read that map.
' loadData turns each reader record into a cloned grid row and marks the cells of
' out-of-production records. ShowDetailsForm, ShowInsertForm and ViewExecuteCommand hand the map,
' a record's values or a field code to forms and base-class commands.
Namespace EcArch

    Friend Class clsTabElementiPannSol

        Inherits clsGenericElementsTable

        ''' <summary>
        ''' Binds this table to the Pannelli_Solari archive and its Elementi table, passing the
        ''' window type and the read-only flag on to the base class with an empty last argument.
        ''' </summary>
        Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(Valvano.EcDitte.eArcDB.Pannelli_Solari, Valvano.EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub

        ''' <summary>
        ''' Rebuilds the field map from scratch, so calling it again replaces every entry instead of
        ''' adding duplicate keys.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Clear()
            ' Each entry is keyed by the field's enum value as an Integer and pairs a column name
            ' with the VariantType that checkNull later uses to convert the raw reader value.
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.CoeffA1), New TabHelper("CoeffA1", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.CoeffA2), New TabHelper("CoeffA2", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.EtaColl), New TabHelper("EtaColl", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.FattIAM), New TabHelper("FattIAM", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            ' Several keys do not match their column name: ImgCost reads PathFileIMG, PerdCap
            ' reads CoeffPerdAccum, Larghezza reads Base, Schedatecnica reads Scheda,
            ' Preventivatore reads Costo, and the three SchemaSceltaSoluzione keys read Schema01
            ' to Schema03.
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.ImgCost), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.PerdCap), New TabHelper("CoeffPerdAccum", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.SupLorda), New TabHelper("SupLorda", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.SupUtile), New TabHelper("SupUtile", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.VolAccumulo), New TabHelper("VolAccumulo", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Larghezza), New TabHelper("Base", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Altezza), New TabHelper("Altezza", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Schedatecnica), New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Preventivatore), New TabHelper("Costo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.SchemaSceltaSoluzione01), New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.SchemaSceltaSoluzione02), New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcPannSolTi.SchemaSceltaSoluzione03), New TabHelper("Schema03", VariantType.String, False, False, False))

            ' Builds the grid columns from the map just filled, so the map has to be complete
            ' before this call.
            createCols(Valvano.EcDitte.eArcDB.Pannelli_Solari, 1)

        End Sub

        ''' <summary>
        ''' Replaces the whole row set with one row per record still left in the reader, leaving the
        ''' reader read to its end.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim isFuoriProduzione As Boolean = False

            ' Both lists are emptied first so a reload does not append to earlier rows; the header
            ' list then starts with the strCod label, so its entry for a record sits one index
            ' after that record's row in Tuple.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            RowHeaderColumn.Add(My.Resources.Resources.strCod)

            While robjDBReader.Read
                ' Every row starts as a copy of the template, so it has the cell types laid out by
                ' createCols.
                objRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)
                RowHeaderColumn.Add(modUtility.checkString(robjDBReader("Codice")))
                'Verifica se è uscito di produzione, e in caso positivo lo colora di rosso
                isFuoriProduzione = modUtility.CheckFuoriProduzione(modUtility.checkInt(robjDBReader("FuoriProduzione")))

                'adesso carico la riga dei relativi dati dei suoi figli
                For Each objRowInfo As DictionaryEntry In mobjCaratterizzazione
                    ' Fields with a negative Position have no grid cell and are skipped, both for
                    ' their value and for their colour.
                    If DirectCast(objRowInfo.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objRowInfo.Key, Valvano.EcDitte.eArcPannSolTi)
                            Case Valvano.EcDitte.eArcPannSolTi.Ambienti
                                ' The cell shows text built from the Ambienti integer plus the
                                ' free AltroAmbiente text, while its Value keeps the converted
                                ' Ambienti number, so code that reads Value never sees the display
                                ' text.
                                DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrAmbienti(modUtility.checkInt(robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo)), modUtility.checkString(robjDBReader("AltroAmbiente")))
                                DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = modUtility.checkNull(robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo), (DirectCast(objRowInfo.Value, TabHelper).TipoCampo))
                            ' For these fields the cell only says whether content exists: a
                            ' non-null, non-empty value shows strSi and keeps the raw value, while
                            ' a null or empty string shows strNo with an empty Value. Schema02 and
                            ' Schema03 are not listed and fall to Case Else.
                            Case Valvano.EcDitte.eArcPannSolTi.Note, Valvano.EcDitte.eArcPannSolTi.ImgCost, Valvano.EcDitte.eArcPannSolTi.Schedatecnica, Valvano.EcDitte.eArcPannSolTi.SchemaSceltaSoluzione01
                                If robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.Resources.strSi
                                    DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo)
                                Else
                                    DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.Resources.strNo
                                    DirectCast(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' All other fields store the reader value converted to the field's
                                ' VariantType by checkNull.
                                objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader(DirectCast(objRowInfo.Value, TabHelper).NomeCampo), (DirectCast(objRowInfo.Value, TabHelper).TipoCampo))

                        End Select
                        ' Colours are applied cell by cell with the record's out-of-production
                        ' flag, so every shown cell of such a record is marked the same way.
                        Me.SetCellColors(objRow.Cells(DirectCast(objRowInfo.Value, TabHelper).Position), isFuoriProduzione)
                    End If
                Next
                ' Rows are added in reader order, which keeps Tuple in step with the codes in
                ' RowHeaderColumn.
                Tuple.Add(objRow)
            End While
        End Sub

        ''' <summary>
        ''' Opens the detail form for the record behind the given row and returns True only when the
        ''' user confirms with OK and the archive is not read-only; the result does not depend on
        ''' vobjGRuppiRow.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Dim valori As Hashtable
            Dim intKey As Integer
            Dim intButton As DialogResult
            Dim blnRet As Boolean = False

            ' The record key is read from the row cell whose index infoTabella gives for the first
            ' table entry; a value checkInt cannot read becomes its default.
            intKey = modUtility.checkInt(vobjRow.Cells(CInt(Me.infoTabella(0, modConstants.eDatoTabella.PosizioneRiga))).Value)
            ' Only the first record SelectDato returns for that key is handed to the form as its
            ' field values.
            valori = Me.SelectDato(intKey)(0)

            ' The form opens in a different detail mode depending on DataBase.Valvano.
            Dim objForm As New frmDettagliElemento(Valvano.EcDitte.eArcDB.Pannelli_Solari, mobjCaratterizzazione, valori, IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

            intButton = objForm.ShowDialog()
            ' Cancelling, or confirming on a read-only archive, both give False.
            If intButton = Windows.Forms.DialogResult.OK And DataBase.ArcReadOnly = (False) Then
                blnRet = True
            End If
            ' The form is disposed here because ShowDialog leaves a modal form alive after it
            ' closes.
            objForm.Dispose()

            Return blnRet
        End Function


        ''' <summary>
        ''' Adds a new record through the insert form and, when confirmed, writes it and refreshes
        ''' vobjRow; returns True only in that case.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Dim objForm As frmDettagliElemento
            Dim valori As Hashtable = New clsMappaCampi
            Dim intButton As DialogResult
            Dim blnRet As Boolean = False

            'devo recuperare un nuovo codice per questo elemento
            Dim intKey = Me.NuovaChiave

            ' A key of zero or less opens no form and the method returns False.
            If intKey > 0 Then
                ' The new record comes pre-filled with its generated code and with the group id as
                ' Pagina, so it belongs to the group the user is in.
                valori.Item(Valvano.EcDitte.eArcPannSolTi.Codice) = intKey
                valori.Item(Valvano.EcDitte.eArcPannSolTi.Pagina) = vintIDGruppo
                objForm = New frmDettagliElemento(Valvano.EcDitte.eArcDB.Pannelli_Solari, mobjCaratterizzazione, valori, modConstants.eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

                intButton = objForm.ShowDialog()
                If intButton = Windows.Forms.DialogResult.OK Then
                    ' The form's values are copied into a new Hashtable before the insert, and
                    ' that same copy is then used to refresh the grid row.
                    valori = New Hashtable(objForm.Valori)
                    InsertDato(valori)
                    UpdateView(vobjRow, valori)
                    blnRet = True
                End If
                objForm.Dispose()
            End If

            Return blnRet
        End Function


        ''' <summary>
        ''' Runs the base-class command for the field the user acted on; field codes not listed here
        ''' do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Dim strCaption As String
            Dim strFiltro As String = ""

            Select Case vintCampo
                Case Valvano.EcDitte.eArcPannSolTi.Ambienti
                    ' The AltroAmbiente text is read straight from the database by code, taken
                    ' from the cell of the field stored under key 0 in the map, and passed on as
                    ' the filter for the Ambienti command.
                    strFiltro = modUtility.checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, String.Concat("select AltroAmbiente from ", Me.Name, " where codice=", modUtility.checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione(0), TabHelper).Position).Value).ToString()), 0, VariantType.String))
                    StandardViewCommands(modConstants.eViewCommand.Ambienti, vintCampo, Valvano.EcDitte.eArcPannSolTi.AltroAmbiente, vobjROw, strFiltro)
                Case Valvano.EcDitte.eArcPannSolTi.ImgCost
                    ' The image command gets the name of the first table found by
                    ' DataBase.TrovaTabella as its caption.
                    strCaption = DataBase.TrovaTabella(0).Name
                    StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, Valvano.EcDitte.eArcPannSolTi.AltroAmbiente, vobjROw, strCaption)
                Case Valvano.EcDitte.eArcPannSolTi.Note
                    strCaption = ""
                    StandardViewCommands(modConstants.eViewCommand.Note, vintCampo, Valvano.EcDitte.eArcPannSolTi.AltroAmbiente, vobjROw, strCaption)
                Case Valvano.EcDitte.eArcPannSolTi.Schedatecnica
                    strCaption = ""
                    StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, Valvano.EcDitte.eArcPannSolTi.ImgCost, vobjROw, strCaption)
                Case Valvano.EcDitte.eArcPannSolTi.SchemaSceltaSoluzione01
                    strCaption = ""
                    ' The schema command gets -1 in place of a related field code.
                    StandardViewCommands(modConstants.eViewCommand.Schemi, vintCampo, -1, vobjROw, strCaption)
            End Select
        End Sub


        ''' <summary>
        ''' Accepts any value for any field, so nothing typed into the forms is rejected by this
        ''' check.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

    End Class

End Namespace

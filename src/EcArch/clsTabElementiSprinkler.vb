' Presents the sprinkler elements table of an archive as a grid and handles opening, inserting and
' validating its records. createHelper fills mobjCaratterizzazione, which maps each eArcSprinkTi
' field to its database column name and value type, and then builds the columns. loadData walks
' that map for every record in a reader, fills a copy of the template row and colours it by the
' out-of-production flag. ShowDetailsForm and ShowInsertForm open frmDettagliElemento on the same
' map, and ViewExecuteCommand sends clicks on the ambient, image, note and sheet columns to
' StandardViewCommands. loadData and both forms depend on createHelper having filled the map
' first.
Imports System.Windows.Forms
Imports EcLib2
Imports Valvano.ECGrid
Imports Valvano.EcDitte

Namespace EcArch
Friend Class clsTabElementiSprinkler
    Inherits clsGenericElementsTable


    ''' <summary>
    ''' The base class receives the sprinkler database, the Elementi table and an empty string as
    ''' its last argument.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Sprinkler, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

    Public Overloads Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets createHelper run again without re-adding keys that are already in
        ' the map.
        mobjCaratterizzazione.Clear()

        ' Each TabHelper pairs a column name with the VariantType that checkNull uses when
        ' loading. Prezzo and Costo are kept as strings, and Ambienti as a Long code.
        mobjCaratterizzazione.Add(eArcSprinkTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Ambienti, New TabHelper("Ambienti", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.DN, New TabHelper("DN", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.DiamOrif, New TabHelper("DiamOrif", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.FattK, New TabHelper("FattK", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Note, New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.PortNom, New TabHelper("PortNom", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Posizione, New TabHelper("Posizione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.PressMax, New TabHelper("PressMax", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.PressMin, New TabHelper("PressMin", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.PressNom, New TabHelper("PressNom", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Tipo, New TabHelper("Tipo", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Descrizione, New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcSprinkTi.TempIntervento, New TabHelper("TempIntervento", VariantType.Double, False, False, False))

        ' createCols must come after the map is filled, since the map is what describes the
        ' columns.
        createCols(eArcDB.Sprinkler, eArcTable.Elementi)
    End Sub

    Public Overloads Overrides Sub loadData(ByRef robjDBReader As Data.Common.DbDataReader)
        Dim objRow As DataGridViewRow
        Dim EnumArcSprinkTi As IDictionaryEnumerator
        Dim currElement As DictionaryEntry
        ' Holds the out-of-production state of the current record and is recomputed for each row
        ' read.
        Dim fuoriProduzione As Boolean

        fuoriProduzione = False

        ' Both lists are rebuilt from scratch. RowHeaderColumn starts with the code heading and
        ' then gets one Codice per record, so three records give four entries.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        Do While robjDBReader.Read()
            ' Each record gets its own copy of the template row, so rows never share cells.
            objRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)

            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

            ' FuoriProduzione is read even when its column is not shown, because it decides the
            ' colours of every visible cell in the row.
            fuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            'CARICO LE TUPLE ELABORANDO LE COLONNE SCELTE DALL'UTENTE
            EnumArcSprinkTi = mobjCaratterizzazione.GetEnumerator
            ' Cells are addressed by each helper's Position, so the order in which the map yields
            ' its entries does not matter.
            Do While (EnumArcSprinkTi.MoveNext)

                currElement = CType(EnumArcSprinkTi.Current, DictionaryEntry)

                ' Fields with a negative Position have no grid column and are skipped entirely,
                ' colouring included.
                If CType(currElement.Value, TabHelper).Position >= 0 Then
                    Select Case CType(currElement.Key, eArcSprinkTi)
                        Case eArcSprinkTi.Ambienti
                            ' The cell shows text built from the ambient code plus AltroAmbiente,
                            ' which is read straight from the reader even if its own column is
                            ' hidden. The cell's Value keeps the raw code.
                            CType(objRow.Cells.Item(CType(currElement.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                            objRow.Cells.Item(CType(currElement.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo), CType(currElement.Value, TabHelper).TipoCampo)
                        Case eArcSprinkTi.Note, eArcSprinkTi.PathFileIMG, eArcSprinkTi.Scheda
                            ' Note, image path and sheet show only yes or no. A DBNull or empty
                            ' text shows no and stores String.Empty. Any other text shows yes and
                            ' keeps the stored text as the Value.
                            If Not (robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo) Is DBNull.Value) AndAlso Not (robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo).ToString().Equals(String.Empty)) Then
                                CType(objRow.Cells.Item(CType(currElement.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells.Item(CType(currElement.Value, TabHelper).Position).Value = robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells.Item(CType(currElement.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells.Item(CType(currElement.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case eArcSprinkTi.Tipo, eArcSprinkTi.Posizione
                            ' Only SelectedValue is set for these two fields, so the cell's Value
                            ' stays as it was in the template.
                            CType(objRow.Cells.Item(CType(currElement.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo), CType(currElement.Value, TabHelper).TipoCampo)
                        Case Else
                            objRow.Cells.Item(CType(currElement.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(currElement.Value, TabHelper).NomeCampo), CType(currElement.Value, TabHelper).TipoCampo)
                    End Select
                    ' Colours are applied per cell, using the flag of the record they belong to.
                    SetCellColors(objRow.Cells.Item(CType(currElement.Value, TabHelper).Position), fuoriProduzione)
                End If

            Loop
            ' The row is added only after every mapped field has been written.
            Tuple.Add(objRow)

        Loop
    End Sub

    Public Overloads Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim intID As Integer
        Dim vRowData As Hashtable

        ShowDetailsForm = False

        ' The record ID comes from the cell at the row position recorded in infoTabella.
        intID = checkInt(vobjRow.Cells(CInt(Me.infoTabella(0, eDatoTabella.PosizioneRiga))).Value)

        ' Only the first record returned for the ID is passed to the form.
        vRowData = SelectDato(intID)(0)

        ' The detail mode depends on a flag of the database object, not on the caller.
        Dim ArchivioForm As New frmDettagliElemento(eArcDB.Sprinkler, Me.mobjCaratterizzazione, vRowData, IIf(dataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' Returns True only when the user confirms and the archive is writable. Cancelling, or
        ' confirming on a read-only archive, returns False.
        If ArchivioForm.ShowDialog = DialogResult.OK And Not dataBase.ArcReadOnly Then
            ShowDetailsForm = True
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here.
        ArchivioForm.Dispose()

    End Function

    Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim intID As Integer
        Dim vConstRowData As Hashtable = New clsMappaCampi
        Dim vRowData As Hashtable

        ShowInsertForm = False

        ' A non-positive key stops the insert: no dialog opens and the function returns False.
        intID = Me.NuovaChiave

        If intID > 0 Then
            ' The new code and the group ID (Pagina) are prefilled as fixed values in the insert
            ' form.
            vConstRowData.Item(eArcSprinkTi.Codice) = intID
            vConstRowData.Item(eArcSprinkTi.Pagina) = vintIDGruppo

            Dim frmDettagliElemento As New frmDettagliElemento(eArcDB.Sprinkler, Me.mobjCaratterizzazione, vConstRowData, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            If frmDettagliElemento.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Valori is copied before the form is disposed, then inserted and written into the
                ' caller's ByRef row.
                vRowData = New Hashtable(frmDettagliElemento.Valori)
                Call Me.InsertDato(vRowData)

                Me.UpdateView(vobjRow, vRowData)

                ShowInsertForm = True
            End If
            frmDettagliElemento.Dispose()
        End If

    End Function

    Public Overloads Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        Dim strPath As String

        Select Case vintCampo
            Case eArcSprinkTi.Ambienti
                ' Fetches AltroAmbiente for this record, using the code in the Codice column's
                ' cell, and passes it as the extra data for the ambient command.
                strPath = checkString(modDBManagement.SqlFieldEx(dataBase.DBConnection, "select AltroAmbiente from " & Me.Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(eArcSprinkTi.Codice), TabHelper).Position).Value).ToString(), 0, VariantType.String))
                Me.StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcSprinkTi.AltroAmbiente, vobjROw, strPath)

            Case eArcSprinkTi.PathFileIMG
                ' Every branch passes AltroAmbiente as the related field. The image command
                ' receives the name of the first table returned by TrovaTabella.
                Me.StandardViewCommands(eViewCommand.IMG, vintCampo, eArcSprinkTi.AltroAmbiente, vobjROw, dataBase.TrovaTabella(0).Name)
            Case eArcSprinkTi.Note
                Me.StandardViewCommands(eViewCommand.Note, vintCampo, eArcSprinkTi.AltroAmbiente, vobjROw, String.Empty)
            Case eArcSprinkTi.Scheda
                Me.StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcSprinkTi.AltroAmbiente, vobjROw, String.Empty)
            Case Else
                'do nothing
        End Select

    End Sub

    ''' <summary>
    ''' Tipo and Posizione reject Nothing and accept anything else, while every other field is
    ''' always valid. For example, CheckDato(Nothing, Tipo) gives False, but CheckDato(Nothing,
    ''' Note) gives True.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        CheckDato = False

        Select Case CType(vintcodiceCampo, eArcSprinkTi)
            Case eArcSprinkTi.Tipo, eArcSprinkTi.Posizione
                If Not (vobjValore Is Nothing) Then CheckDato = True
            Case Else
                CheckDato = True
        End Select


    End Function


End Class

End Namespace

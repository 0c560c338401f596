' Builds the grid rows for the element table of the CompCentrale archive, and handles its detail,
' insert, command and column-visibility actions. createHelper fills mobjCaratterizzazione with one
' TabHelper per field, keyed by the eArcCompCentrTi value as Integer, then builds the columns with
' createCols. loadData, ShowDetailsForm, ShowInsertForm and ViewExecuteCommand all look fields up
' in that same map, so createHelper has to run first. SetColumnsVisibility reads labels from the
' selected group row and shows or hides the ten Dato columns.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabElementiCompCentr
    Inherits clsGenericElementsTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.CompCentrale, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    ''' <summary>
    ''' The map is cleared before the Adds, so a repeated call starts empty. The window type
    ''' argument is not read here. Every field gets the same three False flags.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Clear()
        ' Keys are the enum values cast to Integer, and the other methods look entries up by the
        ' same cast. loadData also reads Codice, FuoriProduzione and Altroambiente through their
        ' enum names, so those names must match the reader's column names.
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Altroambiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato10), New TabHelper("Dato10", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato01), New TabHelper("Dato1", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato02), New TabHelper("Dato2", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato03), New TabHelper("Dato3", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato04), New TabHelper("Dato4", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato05), New TabHelper("Dato5", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato06), New TabHelper("Dato6", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato07), New TabHelper("Dato7", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato08), New TabHelper("Dato8", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Dato09), New TabHelper("Dato9", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTi.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

        ' createCols runs only after every field is registered, so it sees the complete map.
        createCols(eArcDB.CompCentrale, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Rebuilds Tuple and RowHeaderColumn from scratch from the reader, producing one grid row per
    ''' record.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
        Dim objNewRow As DataGridViewRow
        Dim FuoriProd As Boolean = False
        Tuple.Clear()
        RowHeaderColumn.Clear()
        ' The header list starts with the code label and then gets one code per record. For
        ' example, three records give four entries, one more than Tuple holds.
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read() = True

            ' Each row is cloned from the template, so it already has every column cell that the
            ' helpers' Position values index into.
            objNewRow = mobjRowTemplate.Clone

            RowHeaderColumn.Add(checkString(robjDBReader(eArcCompCentrTi.Codice.ToString)))
            ' Computed once per record and then applied to every visible cell of that row through
            ' SetCellColors.
            FuoriProd = CheckFuoriProduzione(checkInt(robjDBReader(eArcCompCentrTi.FuoriProduzione.ToString())))

            For Each di As DictionaryEntry In mobjCaratterizzazione
                With CType(di.Value, TabHelper)
                    ' A helper with a negative Position has no grid cell, so it is skipped
                    ' entirely, colouring included.
                    If CType(.Position, Integer) >= 0 Then
                        Select Case CType(di.Key, eArcCompCentrTi)
                            Case eArcCompCentrTi.Ambienti
                                ' The displayed text combines the integer Ambienti with the
                                ' AltroAmbiente string, while Value keeps only the converted
                                ' integer. The reader must therefore supply AltroAmbiente even
                                ' when its own column is hidden.
                                CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(.NomeCampo)), checkString(robjDBReader(eArcCompCentrTi.Altroambiente.ToString)))
                                CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(.NomeCampo), .TipoCampo)
                            Case eArcCompCentrTi.Schema01, eArcCompCentrTi.Note, eArcCompCentrTi.Scheda, eArcCompCentrTi.PathFileIMG
                                ' For these four fields the cell shows the yes or no resource, and
                                ' Value keeps the real text for later commands. DBNull and empty
                                ' text both show No with an empty Value. For example, a note "abc"
                                ' shows strSi and keeps "abc".
                                If robjDBReader(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(.NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = robjDBReader(.NomeCampo)
                                Else
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' checkNull converts the raw value according to the helper's
                                ' TipoCampo.
                                objNewRow.Cells(.Position).Value = checkNull(robjDBReader(.NomeCampo), .TipoCampo)
                        End Select

                        SetCellColors(objNewRow.Cells(.Position), FuoriProd)
                    End If
                End With

            Next
            Tuple.Add(objNewRow)


        End While

    End Sub
    ''' <summary>
    ''' Finds the record by the row's Codice through SelectDato and opens the detail form. The form
    ''' runs in Valvano or user mode depending on DataBase.Valvano. The return value asks the caller
    ''' to refresh and does not write anything itself.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(vobjRow As DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        Dim intNewDBPosizione As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompCentrTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim Pagina As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompCentrTi.Pagina, eDatoTabella.PosizioneRiga))).Value)
        Dim FrmDettagli As frmDettagliElemento

        Dim AggiornaMovimento As Boolean = False
        ' Only the first result is used, so the code is expected to match a record.
        Dim Hash As Hashtable = SelectDato(intNewDBPosizione)(0)
        FrmDettagli = New frmDettagliElemento(eArcDB.CompCentrale, mobjCaratterizzazione, Hash, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        ' On a read-only archive the result stays False, even when the user confirms with OK.
        If FrmDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            AggiornaMovimento = True
        End If
        FrmDettagli.Dispose()
        Return AggiornaMovimento

    End Function

    ''' <summary>
    ''' Asks for a new key and opens the form in insert mode with Codice and Pagina prefilled.
    ''' Pagina is set to the group id. A key of zero or less opens nothing and returns False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim Hash As Hashtable = New Hashtable
        Dim FrmDettagli As frmDettagliElemento
        Dim AggiornaMovimento As Boolean = False

        Dim intNewKey As Integer = NuovaChiave()
        If intNewKey > 0 Then
            Hash(CInt(eArcCompCentrTi.Codice)) = intNewKey
            Hash(CInt(eArcCompCentrTi.Pagina)) = vintIDGruppo

            FrmDettagli = New frmDettagliElemento(eArcDB.CompCentrale, mobjCaratterizzazione, Hash, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If FrmDettagli.ShowDialog() = DialogResult.OK Then

                ' The form's values are copied into a new Hashtable, so InsertDato and UpdateView
                ' get a table that does not depend on the form, which is disposed below.
                ' UpdateView writes into the caller's row.
                Hash = New Hashtable(FrmDettagli.Valori)
                InsertDato(Hash)
                UpdateView(vobjRow, Hash)
                AggiornaMovimento = True
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            FrmDettagli.Dispose()

        End If
        Return AggiornaMovimento
    End Function

    'Esegue richiesta di comando
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, vobjROw As DataGridViewRow, vobjGRuppiRow As DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Dim strStringa As String
        ' Fields without a case here ignore the command.
        Select Case CType(vintCampo, eArcCompCentrTi)
            Case eArcCompCentrTi.Ambienti

                ' AltroAmbiente is read fresh from the table named Me.Name, using the row's Codice
                ' cell. Val followed by CLng turns "125" into 125, and non-numeric text into 0.
                strStringa = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Me.Name & " where codice=" & CLng(Val(checkString(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcCompCentrTi.Codice)), TabHelper).Position).Value))), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcCompCentrTi.Altroambiente, vobjROw, strStringa)

            Case eArcCompCentrTi.PathFileIMG
                ' The image command receives the name of the archive's first table.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcCompCentrTi.Altroambiente, vobjROw, DataBase.TrovaTabella(0).Name)

            Case eArcCompCentrTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcCompCentrTi.Altroambiente, vobjROw)

            Case eArcCompCentrTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcCompCentrTi.Altroambiente, vobjROw)

            Case eArcCompCentrTi.Schema01
                ' Schema01 passes -1 as the secondary field, whereas the other commands pass
                ' Altroambiente.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw)

        End Select

    End Sub

    ''' <summary>
    ''' Uses the archive's first table for group-row positions and its second for element-column
    ''' positions. For each Dato column, two label strings are read from the group row. The column
    ''' is shown when either string is non-empty, and its header is the first string plus a
    ''' bracketed second line. For example, "Flow" and "l/min" give "Flow", newline, "[l/min]".
    ''' </summary>
    Friend Overrides Sub SetColumnsVisibility(vobjRowGruppo As DataGridViewRow, vgrdElementi As DataGridView)

        Dim mobjTabella As clsGenericTable
        Dim mobjTabellaElem As clsGenericElementsTable
        mobjTabella = CType(DataBase.TrovaTabella(0), clsGenericTable)
        mobjTabellaElem = CType(DataBase.TrovaTabella(1), clsGenericElementsTable)

        Dim Dato1, Dato2, ColVisibleText As String
        Dim Cod1() As Integer = {3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
        Dim Cod2() As Integer = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22}
        Dim ElemTipi() As Integer = {eArcCompCentrTi.Dato01, eArcCompCentrTi.Dato02, eArcCompCentrTi.Dato03, eArcCompCentrTi.Dato04, eArcCompCentrTi.Dato05, eArcCompCentrTi.Dato06, eArcCompCentrTi.Dato07, eArcCompCentrTi.Dato08, eArcCompCentrTi.Dato09, eArcCompCentrTi.Dato10}

        vgrdElementi.Show()
        For intI = 0 To 9
            Dato1 = checkString(vobjRowGruppo.Cells(CInt(mobjTabella.infoTabella(Cod1(intI), eDatoTabella.PosizioneRiga))).Value)
            Dato2 = checkString(vobjRowGruppo.Cells(CInt(mobjTabella.infoTabella(Cod2(intI), eDatoTabella.PosizioneRiga))).Value)
            If IsElemColumnVisible(CType(ElemTipi(intI), eArcCompCentrTi), Dato1, Dato2) Then
                vgrdElementi.Columns(CInt(mobjTabellaElem.infoTabella(ElemTipi(intI), eDatoTabella.PosizioneRiga))).Visible = True

                ColVisibleText = Dato1

                If Dato2.Length > 0 Then
                    ' When only the second string is set, the header is an empty first line
                    ' followed by the bracketed text.
                    ColVisibleText &= vbNewLine & "[" & Dato2 & "]"
                End If

                vgrdElementi.Columns(CInt(mobjTabellaElem.infoTabella(ElemTipi(intI), eDatoTabella.PosizioneRiga))).HeaderText = ColVisibleText
            Else
                vgrdElementi.Columns(CInt(mobjTabellaElem.infoTabella(ElemTipi(intI), eDatoTabella.PosizioneRiga))).Visible = False
            End If

        Next

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an instance. Only the Dato columns are conditional, and
    ''' every other field returns True. Both strings must be non-Nothing, because Length is read on
    ''' each and Or evaluates both sides.
    ''' </summary>
    Friend Shared Function IsElemColumnVisible(elemCol As eArcCompCentrTi, dato As String, um As String) As Boolean

        Select Case elemCol
            Case eArcCompCentrTi.Dato01, eArcCompCentrTi.Dato02, eArcCompCentrTi.Dato03, _
                 eArcCompCentrTi.Dato04, eArcCompCentrTi.Dato05, eArcCompCentrTi.Dato06, _
                 eArcCompCentrTi.Dato07, eArcCompCentrTi.Dato08, eArcCompCentrTi.Dato09, _
                 eArcCompCentrTi.Dato10
                Return dato.Length > 0 Or um.Length > 0
            Case Else
                Return True
        End Select

    End Function
    ''' <summary>
    ''' Every value is accepted for every field.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

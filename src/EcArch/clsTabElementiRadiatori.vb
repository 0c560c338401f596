' Defines the radiator elements table of an archive, built on the generic elements table.
' createHelper fills mobjCaratterizzazione, which maps each radiator field key to its column name
' and value type. loadData, the detail and insert dialogs and ViewExecuteCommand all read that
' map, so createHelper must run before them. loadData turns each database record into a grid row
' and marks rows that are out of production. The remaining methods open dialogs or view commands
' for a selected row and report whether the grid needs a refresh.
Imports Valvano.EcDitte

Namespace EcArch
Friend Class clsTabElementiRadiatori
    Inherits clsGenericElementsTable

#Region "Create"
    ''' <summary>
    ''' Binds the base table to the Radiatori database and its Elementi table; the window type and
    ''' read-only flag go on to the base constructor unchanged.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Radiatori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub
    ''' <summary>
    ''' Clearing first lets a second call rebuild the map instead of adding keys that are already
    ''' present.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Clear()
        ' The variant type in each helper is later passed to checkNull in loadData to convert the
        ' raw reader value for that column.
        mobjCaratterizzazione.Add(eArcRadiatTi.Altezza, New TabHelper("Altezza", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcRadiatTi.Certificazione, New TabHelper("Certificazione", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Codice, New TabHelper("Codice", VariantType.Long))
        mobjCaratterizzazione.Add(eArcRadiatTi.Contenuto, New TabHelper("Contenuto", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Esp_N, New TabHelper("Esp_N", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Filettatura, New TabHelper("Filettatura", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer))
        mobjCaratterizzazione.Add(eArcRadiatTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Interasse, New TabHelper("Interasse", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Larghezza, New TabHelper("Larghezza", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Massa, New TabHelper("Massa", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Norme, New TabHelper("Norme", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Note, New TabHelper("Note", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Pagina, New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(eArcRadiatTi.Prezzo, New TabHelper("Prezzo", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Profondita, New TabHelper("Profondita", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Qn_UNI, New TabHelper("Qn_UNI", VariantType.Double))
        mobjCaratterizzazione.Add(eArcRadiatTi.Tipo, New TabHelper("Tipo", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Scheda, New TabHelper("Scheda", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Costo, New TabHelper("Costo", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.DT, New TabHelper("DT", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Descrizione, New TabHelper("Descrizione", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Schema01, New TabHelper("Schema01", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Schema02, New TabHelper("Schema02", VariantType.String))
        mobjCaratterizzazione.Add(eArcRadiatTi.Schema03, New TabHelper("Schema03", VariantType.String))
        ' Runs only after every entry is added, so columns are created from the complete map.
        createCols(eArcDB.Radiatori, eArcTable.Elementi)
    End Sub
#End Region

#Region "Load"
    ''' <summary>
    ''' Rebuilds Tuple and RowHeaderColumn from scratch. RowHeaderColumn starts with the code label,
    ''' then gets one Codice entry per record, so three records give four header entries.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objRow As DataGridViewRow
        Dim Bloccato As Boolean = False

        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)
        While robjDBReader.Read
            ' Each record gets its own clone of the template row, so cells are not shared between
            ' rows.
            objRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The out-of-production flag is read once per record and then applied to the colours
            ' of every visible cell of that row.
            Bloccato = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each obj As DictionaryEntry In mobjCaratterizzazione
                ' Fields whose helper has a negative Position have no grid column and are skipped
                ' entirely.
                If CType(obj.Value, TabHelper).Position >= 0 Then
                    Select Case CType(obj.Key, eArcRadiatTi)
                        Case eArcRadiatTi.Ambienti
                            ' The displayed text is built from the same field read both as an
                            ' integer and as a string, while the cell Value keeps the converted
                            ' raw value.
                            CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(obj.Value, TabHelper).NomeCampo)), checkString(robjDBReader(CType(obj.Value, TabHelper).NomeCampo)))
                            CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                        ' These fields show only yes or no. A non-null, non-empty value shows
                        ' strSi and keeps its content in Value; DBNull or "" shows strNo with an
                        ' empty Value.
                        Case eArcRadiatTi.Note, eArcRadiatTi.PathFileIMG, eArcRadiatTi.Scheda, eArcRadiatTi.Schema01
                            If robjDBReader(CType(obj.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(obj.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = robjDBReader(CType(obj.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objRow.Cells(CType(obj.Value, TabHelper).Position), DataGridViewCell).Value = String.Empty
                            End If
                        Case Else
                            ' All other fields store the value converted to the helper's type,
                            ' with no separate display text.
                            objRow.Cells(CType(obj.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(obj.Value, TabHelper).NomeCampo), CType(obj.Value, TabHelper).TipoCampo)
                    End Select

                    SetCellColors(objRow.Cells(CType(obj.Value, TabHelper).Position), Bloccato)
                End If
            Next
            Tuple.Add(objRow)
        End While
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Reads the code from the row cell at the position given by infoTabella, loads that record and
    ''' opens the detail form. The form is in Valvano or user mode depending on DataBase.Valvano.
    ''' Returns True only when the dialog ends with OK and the archive is not read-only.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim intPosizione As Integer
        Dim blnNeedRefresh As Boolean = False
        Dim hshValori As Hashtable

        ' Uses the first entry returned by SelectDato for this code.
        hshValori = SelectDato(intCodice)(0)
        intPosizione = CInt(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente))

        Dim objFrmDettagli As New frmDettagliElemento(eArcDB.Radiatori, mobjCaratterizzazione, hshValori, CType(intPosizione, eTipoDettaglio), vintIDDitta, vobjGridElementi)

        If objFrmDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnNeedRefresh = True
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is released here
        ' explicitly.
        objFrmDettagli.Dispose()
        Return blnNeedRefresh
    End Function


    ''' <summary>
    ''' Asks NuovaChiave for the next code and does nothing if it is zero or less, returning False.
    ''' Otherwise it pre-fills Codice with the new key and Pagina with the group id, then opens the
    ''' insert form. On OK it inserts the record, updates the ByRef row and returns True.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        Dim hshValori As Hashtable = New clsMappaCampi
        Dim objFrmDettagli As frmDettagliElemento
        Dim blnNeedRefresh As Boolean = False
        Dim longNumProssimoCodice As Integer

        longNumProssimoCodice = NuovaChiave
        If longNumProssimoCodice > 0 Then
            hshValori.Item(eArcRadiatTi.Codice) = longNumProssimoCodice
            hshValori.Item(eArcRadiatTi.Pagina) = vintIDGruppo
            objFrmDettagli = New frmDettagliElemento(eArcDB.Radiatori, mobjCaratterizzazione, hshValori, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If objFrmDettagli.ShowDialog() = DialogResult.OK Then
                ' The dialog values are copied into a new Hashtable so they stay available after
                ' the form is disposed below.
                hshValori = New Hashtable(objFrmDettagli.Valori)
                InsertDato(hshValori)
                UpdateView(vobjRow, hshValori)
                blnNeedRefresh = True
            End If
            objFrmDettagli.Dispose()
        End If
        Return blnNeedRefresh
    End Function
#End Region

#Region "View"
    ''' <summary>
    ''' Dispatches a command for the clicked field; fields not listed here have no effect.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        Dim strAltroAmbienti As String
        Select Case vintCampo
            Case eArcRadiatTi.Ambienti
                ' Reads AltroAmbiente straight from the table for the row's code, taken from the
                ' Codice column and passed through checkInt, so the text appended to the query is
                ' an integer.
                strAltroAmbienti = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(eArcRadiatTi.Codice), TabHelper).Position).Value), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcRadiatTi.AltroAmbiente, vobjROw, strAltroAmbienti)
            Case eArcRadiatTi.PathFileIMG
                ' The image command gets the name of the table at index 0 of
                ' DataBase.TrovaTabella.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcRadiatTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcRadiatTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcRadiatTi.AltroAmbiente, vobjROw)
            Case eArcRadiatTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcRadiatTi.AltroAmbiente, vobjROw)
            Case eArcRadiatTi.Schema01
                ' Schema01 is the only command that passes -1 instead of the AltroAmbiente field.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw)
        End Select
    End Sub
#End Region

#Region "Insert-Change"

    ''' <summary>
    ''' Every value is accepted for every field code.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

#End Region

End Class
End Namespace

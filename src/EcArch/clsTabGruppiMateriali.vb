' Manages the groups table of the materials archive. It declares that table's fields, turns
' database rows into grid rows, opens the group detail and insert dialogs, reacts to commands on
' single cells and checks field values. createHelper fills the field map mobjCaratterizzazione and
' the joined query, and loadData depends on that map. loadData reads each field's column name,
' type and grid position from the map. The same map goes to frmDettagliGruppo, so the dialogs show
' the same field set as the grid. Loaded rows are cloned from mobjRowTemplate and collected in
' Tuple.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabGruppiMateriali
    Inherits clsGenericTable

#Region "Constructors"

    ''' <summary>
    ''' Ties the base table to the Materiali archive and its Gruppi table. The caller supplies the
    ''' archive object, the window type and whether everything is read-only.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)

        MyBase.New(eArcDB.Materiali, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub

#End Region '    "Constructors"

#Region "Proprietà"

#End Region '    "Proprietà"

#Region "Metodi"

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Clears the map first, because the entries below are added under fixed keys and a second
        ' call would otherwise meet keys that already exist.
        mobjCaratterizzazione.Clear()

        ' Each entry keys a TabHelper by its field code and holds the database column name and
        ' value type. The column name does not always match the code: Descrizione reads the column
        ' "Descr".
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Descrizione), New TabHelper("Descr", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Famiglia), New TabHelper("Famiglia", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.IDMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.NormaUni), New TabHelper("NormaUni", VariantType.Byte, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.TipoDis), New TabHelper("TipoDis", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcMatGruppoTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' Joins this table with a subquery on the table named by modUtility.NomeDitta, matching
        ' idmarca to codice, so each group row also carries its company's ditta column.
        mstrJoinedTables = "select * from " & Me.Name & ", (select codice,ditta from " & modUtility.NomeDitta & ") as c where " & Me.Name & ".idmarca=c.codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

        ' Runs only after every entry is in the map, so the columns are built from the complete
        ' field set.
        createCols(eArcDB.Materiali, eArcTable.Gruppi)

        ' When the archive is read-only, the last-update field is also made read-only at its grid
        ' position.
        If DataBase.ArcReadOnly Then CampoReadOnly(eArcMatGruppoTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)

    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)

        Dim objRow As DataGridViewRow
        Dim dic As DictionaryEntry
        Dim objEnumerator As IDictionaryEnumerator

        ' Empties Tuple before filling it, so each load replaces the previous rows instead of
        ' adding to them.
        Tuple.Clear()

        Do While robjDBReader.Read
            ' Each reader row starts from a clone of the template, so every grid row has the same
            ' cells and cell types.
            objRow = mobjRowTemplate.Clone

            objEnumerator = mobjCaratterizzazione.GetEnumerator

            Do While objEnumerator.MoveNext

                dic = objEnumerator.Current

                ' Fields with a negative Position have no grid cell and are skipped.
                If CType(dic.Value, TabHelper).Position >= 0 Then
                    Select Case CType(dic.Key, eArcMatGruppoTg)

                        Case eArcMatGruppoTg.Famiglia
                            ' Famiglia sets SelectedValue on the custom cell instead of Value,
                            ' after checkNull converts the raw value to the field's type.
                            CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo), CType(dic.Value, TabHelper).TipoCampo)

                        Case eArcMatGruppoTg.PathFileIMG, eArcMatGruppoTg.Scheda

                            ' A file path or sheet counts as present only when it is neither
                            ' DBNull nor an empty string. The cell shows the Yes or No resource
                            ' text, and its Value keeps the real path. Example: DBNull shows strNo
                            ' and stores "".
                            If (Not (robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo) Is System.DBNull.Value OrElse robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty))) Then
                                CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(CType(dic.Value, TabHelper).Position).Value = robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(CType(dic.Value, TabHelper).Position).Value = String.Empty
                            End If

                        Case eArcMatGruppoTg.Impiego
                            ' The cell shows the text that creaStrImpieghi builds from the integer
                            ' value, while Value keeps the integer itself.
                            CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Materiali, eArcTable.Gruppi, eArcMatGruppoTg.Impiego, checkInt(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo)))
                            objRow.Cells(CType(dic.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo))

                        Case Else
                            ' Every other field stores the reader value, converted by checkNull
                            ' according to the type declared in the map.
                            objRow.Cells(CType(dic.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo), CType(dic.Value, TabHelper).TipoCampo)

                    End Select
                End If

            Loop

            ' The row is added only after all mapped fields are filled.
            Tuple.Add(objRow)
        Loop
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean

        Dim objDettagli As frmDettagliGruppo
        Dim lstrigs As List(Of Hashtable)
        Dim lngPagina As Integer

        ' Reads the page number from the selected row's Pagina cell, using the grid position that
        ' infoTabella reports.
        lngPagina = checkInt(vobjRow.Cells(infoTabella(eArcMatGruppoTg.Pagina, eDatoTabella.PosizioneRiga)).Value)
        ShowDetailsForm = False

        'devo recuperare i dati del gruppo
        lstrigs = FiltraDati("@" & eArcMatGruppoTg.Pagina & "@=" & lngPagina, String.Empty)

        ' The filter must find the page, because lstrigs(0) throws when the list is empty. The
        ' detail mode follows DataBase.Valvano.
        objDettagli = New frmDettagliGruppo(eArcDB.Materiali, mobjCaratterizzazione, lstrigs(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)

        ' Returns True only when the user confirms with OK and the archive is writable. A
        ' confirmed dialog on a read-only archive still returns False.
        If objDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            ShowDetailsForm = True
        End If
        objDettagli.Dispose()

    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean

        Dim dctValori As New Hashtable
        Dim objDettagli As frmDettagliGruppo

        ShowInsertForm = False

        ' Opens the dialog in insert mode with an empty value table.
        objDettagli = New frmDettagliGruppo(eArcDB.Materiali, mobjCaratterizzazione, dctValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objDettagli.ShowDialog = DialogResult.OK Then
            ' Copies the dialog's values into a new Hashtable. InsertDato writes them to the
            ' database first, and only then does UpdateView show them in vobjRow.
            dctValori = New Hashtable(objDettagli.Valori)
            InsertDato(dctValori)
            UpdateView(vobjRow, dctValori)

            ShowInsertForm = True

        End If
        objDettagli.Dispose()

    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Dim frmClassi As Form = Nothing
        Dim dct As Hashtable

        Select Case CType(vintCampo, eArcMatGruppoTg)
            Case eArcMatGruppoTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "")
            Case eArcMatGruppoTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "")
            Case eArcMatGruppoTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "")

            Case eArcMatGruppoTg.TipoDis
                ' Opens the drawing-type dialog on the row's current TipoDis value. The dialog is
                ' read-only whenever the archive is.
                frmClassi = New frmTipoDisegno(checkString(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcMatGruppoTg.TipoDis)), TabHelper).Position).Value), TipoFinestra, AllReadOnly)
                CType(frmClassi, frmTipoDisegno).bReadOnly = DataBase.ArcReadOnly

                If frmClassi.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' On OK the grid cell is updated first. Then the chosen class is written to
                    ' the Elementi table of the same archive, under key 17, for the records
                    ' matched by a filter built from this row's Pagina value.
                    vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcMatGruppoTg.TipoDis)), TabHelper).Position).Value = CType(frmClassi, frmTipoDisegno).Classe
                    dct = New Hashtable
                    dct.Add(17, CType(frmClassi, frmTipoDisegno).Classe)
                    modArchivi.UpdateDato(eArcDB.Materiali, eArcTable.Elementi, dct, "@" & 1 & "@=" & checkString(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcMatGruppoTg.Pagina)), TabHelper).Position).Value))
                End If
                frmClassi.Dispose()

                Exit Select

            Case eArcMatGruppoTg.Scheda
                'serve la scheda: richiama l'uploader
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "")

            Case eArcMatGruppoTg.Impiego
                'mando in esecuzione Documenti
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, eArcMatTi.enuImpiego)

            ' These fields have no command, so selecting them does nothing.
            Case eArcMatGruppoTg.NormaUni, eArcMatGruppoTg.IDMarca, eArcMatGruppoTg.Descrizione

        End Select

    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Builds the tree nodes from Ditta, IDMarca, Pagina and Descrizione.
            Nodes = createNode(eArcMatGruppoTg.Ditta, eArcMatGruppoTg.IDMarca, eArcMatGruppoTg.Pagina, eArcMatGruppoTg.Descrizione, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Dim Valore As Boolean

        Select Case CType(vintcodiceCampo, eArcMatGruppoTg)

            Case eArcMatGruppoTg.Famiglia
                ' A Famiglia value is valid when it is not Nothing. TipoDis needs a non-empty
                ' string, and Impiego needs an integer above zero, so a value of 0 fails. Every
                ' other field always passes.
                If Not vobjValore Is Nothing Then Valore = True Else Valore = False

            Case eArcMatGruppoTg.TipoDis
                If checkString(vobjValore).Length > 0 Then Valore = True Else Valore = False

            Case eArcMatGruppoTg.Impiego
                If checkInt(vobjValore) > 0 Then Valore = True Else Valore = False

            Case Else
                Valore = True

        End Select

        Return Valore

    End Function

#End Region '    Metodi

End Class
End Namespace

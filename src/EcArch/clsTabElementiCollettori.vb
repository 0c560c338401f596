' Binds the Collettori elements table to a grid. createHelper maps each eArcCollTi field to its
' column name and value type, then builds the grid columns from that map. loadData reads a data
' reader row by row, clones the row template and fills every visible column: Ambienti gets
' readable text, the image, sheet, note and first-schema fields show a yes/no marker, and cells
' are coloured by the FuoriProduzione flag. The details, insert and command handlers read the
' element code back from the grid row to find the record, then open the matching dialog. All of
' these methods rely on the field map that createHelper fills.
Imports ECApp
Imports System.Windows.Forms
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Data.Common
Imports EcLib2

Namespace EcArch
''' <summary>
''' Each override here replaces the generic elements-table behaviour for this table; anything not
''' overridden comes from clsGenericElementsTable.
''' </summary>
Class clsTabElementiCollettori
Inherits clsGenericElementsTable

    ''' <summary>
    ''' Fixes the database to Collettori and the table to Elementi; the archive, window kind and
    ''' read-only flag pass unchanged to the base constructor.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Collettori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub
    ' Popola Helper: Caratterizzazione col. tabelle
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first means a repeated call rebuilds the map from scratch instead of adding to
        ' old entries. Each TabHelper carries the database column name and the VariantType that
        ' checkNull later uses to convert reader values.
        mobjCaratterizzazione.Clear()

        'prendo nome tabella e gli assegno un nome col

        mobjCaratterizzazione.Add(eArcCollTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))

        ' Ambienti is stored as an integer; loadData combines it with the AltroAmbiente column to
        ' build the text the cell shows.
        mobjCaratterizzazione.Add(eArcCollTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))

        ' Codice is the element key: loadData uses it as the row header, and the details and
        ' command handlers read it back from the grid to locate the record.
        mobjCaratterizzazione.Add(eArcCollTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Diametro, New TabHelper("Diametro", VariantType.String, False, False, False))

        ' EspN, K, DpK and PortK are the four values that ViewExecuteCommand hands to frmK and
        ' writes back together.
        mobjCaratterizzazione.Add(eArcCollTi.EspN, New TabHelper("EspN", VariantType.Double, False, False, False))

        ' Read as an integer and passed to CheckFuoriProduzione in loadData, which decides the
        ' colouring of every visible cell in the row.
        mobjCaratterizzazione.Add(eArcCollTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.K, New TabHelper("K", VariantType.Double, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Note, New TabHelper("Note", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.NumAttacchi, New TabHelper("NumAttacchi", VariantType.String, False, False, False))

        ' ShowInsertForm presets Pagina with the group id passed in, which ties a new record to
        ' that group.
        mobjCaratterizzazione.Add(eArcCollTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Marca, New TabHelper("Marca", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Tipo, New TabHelper("Tipo", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.DpK, New TabHelper("DpK", VariantType.Double, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.PortK, New TabHelper("PortK", VariantType.Double, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))

        ' Schema02 and Schema03 fall into loadData's Case Else and show their raw value, unlike
        ' Schema01, which shows only a yes/no marker.
        mobjCaratterizzazione.Add(eArcCollTi.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCollTi.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

        'creo colonne
        createCols(1, eArcTable.Elementi)
    End Sub

    ' Carica colonne grid
    ' Eredito e modifico x customizzare
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        ' The reader must expose Codice and FuoriProduzione for every row, and AltroAmbiente
        ' whenever Ambienti is visible. These are read by name on top of each mapped NomeCampo.
        Dim objNewRow As DataGridViewRow
        Dim blnFlagFuoriProduzione As Boolean = False


        ' Both lists are emptied, so each call replaces whatever an earlier load produced instead
        ' of appending to it.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        ' Header entry 0 is the code-column caption, and entry k is the code of the k-th record
        ' read.
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read()
            ' Cloning the template gives each row the grid's cell types. The casts to
            ' UecTextDataGridViewCell below only succeed if the template's cells at those
            ' positions have that type.
            objNewRow = mobjRowTemplate.Clone()
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The flag is computed once per record and then applied to each visible cell through
            ' SetCellColors.
            blnFlagFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each objCurrent As Object In mobjCaratterizzazione
                Dim ColKey As DictionaryEntry = CType(objCurrent, DictionaryEntry)
                ' se colonna visibile
                If CType(ColKey.Value, TabHelper).Position >= 0 Then
                    ' The key is the eArcCollTi value used when the helper was registered, so the
                    ' cases below match by field, not by column position.
                    Select Case CInt(ColKey.Key)
                        Case eArcCollTi.Ambienti
                            ' DisplayValue gets the text built from the integer plus
                            ' AltroAmbiente, while Value keeps the number converted by checkNull.
                            Dim vstrDescr As String = creaStrAmbienti(checkInt(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                            CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = vstrDescr
                            CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = _
                                checkNull(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo), CType(ColKey.Value, TabHelper).TipoCampo)

                        ' These four fields show only whether content exists. A Note of "abc"
                        ' displays strSi and keeps "abc" as Value. DBNull or "" displays strNo and
                        ' stores String.Empty, so a null never reaches the cell.
                        Case eArcCollTi.PathFileIMG, eArcCollTi.Scheda, eArcCollTi.Note, eArcCollTi.Schema01
                            If Not robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso _
                                  Not robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = String.Empty
                            End If
                        ' Every other field, Schema02 and Schema03 included, gets its reader value
                        ' converted by checkNull with the TabHelper type.
                        Case Else
                            objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position).Value = _
                                checkNull(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo), CType(ColKey.Value, TabHelper).TipoCampo)
                    End Select
                    ' Colouring runs for every visible cell, whichever case filled it.
                    SetCellColors(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), blnFlagFuoriProduzione)


                End If
            Next


            ' A row is added only after all its visible cells are filled.
            Tuple.Add(objNewRow)
        End While
    End Sub
    ' Sovrascrive dettagli
    Public Overloads Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                        ByVal vintIDDitta As Integer, _
                                                        ByVal vobjGRuppiRow As DataGridViewRow, _
                                                        ByVal vobjGridElementi As DataGridView) As Boolean
        ShowDetailsForm = False
        ' The code comes from the cell at the position infoTabella reports for Codice. The first
        ' entry that SelectDato returns supplies the field values shown in the dialog.
        Dim vintIDElemento As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCollTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim objHashT As Hashtable
        objHashT = SelectDato(vintIDElemento)(0)
        ' The archive flag chooses between the DettagliValvano and DettagliUtente detail modes.
        Dim frmDettagli As New frmDettagliElemento(eArcDB.Collettori, mobjCaratterizzazione, objHashT, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        ' Returns True only when the user confirms and the archive is writable; Cancel or a
        ' read-only archive leaves it False. The dialog is disposed once it closes.
        If frmDettagli.ShowDialog() = DialogResult.OK And (Not DataBase.ArcReadOnly) Then ShowDetailsForm = True
        frmDettagli.Dispose()
    End Function

    ' Inserisce nuovo
    Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, _
                                                       ByVal vintIDDitta As Integer, _
                                                        ByVal vobjGRuppiRow As DataGridViewRow, _
                                                        ByVal vobjGridElementi As DataGridView) As Boolean
        ' A clsMappaCampi starts as the field map of the new record, before the dialog fills it.
        Dim objHashT As Hashtable = New clsMappaCampi
        ShowInsertForm = False
        ' NuovaChiave supplies the new record's code. A value of 0 or less skips the dialog, and
        ' the method returns False.
        Dim vintIDElemento As Integer = NuovaChiave
        If vintIDElemento > 0 Then
            objHashT.Item(eArcCollTi.Codice) = vintIDElemento
            objHashT.Item(eArcCollTi.Pagina) = vintIDGruppo
            Dim frmDett = New frmDettagliElemento(eArcDB.Collettori, mobjCaratterizzazione, objHashT, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If frmDett.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog's values are copied into a fresh Hashtable, which is both inserted
                ' and passed to UpdateView. vobjRow is ByRef, so the caller sees whatever row
                ' UpdateView leaves in it.
                objHashT = New Hashtable(frmDett.Valori)
                '  Inserisce nuovo 
                InsertDato(objHashT)
                ' TUTTO OK. In objHash ha il nuovo record

                UpdateView(vobjRow, objHashT)
                ShowInsertForm = True
            End If
            frmDett.Dispose()
        End If

    End Function

    ''' <summary>
    ''' Runs the action tied to the clicked field; a field with no case here does nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        Select Case CType(vintCampo, eArcCollTi)
            Case eArcCollTi.Ambienti
                ' AltroAmbiente is fetched from the database by the row's code rather than from
                ' the grid, so it is available even when that column is hidden. The code cell is
                ' converted to an integer before it is put into the query text.
                Dim strAltroAmbiente As String = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " + Name + " where codice=" + CStr(checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.Codice), TabHelper).Position).Value)), 0, Microsoft.VisualBasic.VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcCollTi.AltroAmbiente, vobjROw, strAltroAmbiente)
            Case eArcCollTi.PathFileIMG
                ' The image command receives the name of the first table that
                ' DataBase.TrovaTabella returns.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcCollTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcCollTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcCollTi.AltroAmbiente, vobjROw)
            Case eArcCollTi.Scheda
                ' The Scheda and Schema01 commands pass eArcCollTi.NULL as the companion field,
                ' where the others pass AltroAmbiente.
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcCollTi.NULL, vobjROw)
            Case eArcCollTi.K
                'frmK
                Dim FormKdati As frmK
                ' Each value is read in its own Try, so an exception reading one sets only that
                ' one to 0. For example, a failure on DpK still lets Q, N and K reach the dialog.
                Dim dblDp As Double = 0
                Try
                    dblDp = checkDouble(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.DpK), TabHelper).Position).Value)
                Catch ex As Exception
                    dblDp = 0
                End Try
                Dim dblQ As Double = 0
                Try
                    dblQ = checkDouble(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.PortK), TabHelper).Position).Value)
                Catch ex As Exception
                    dblQ = 0
                End Try
                Dim dblN As Double = 0
                Try
                    dblN = checkDouble(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.EspN), TabHelper).Position).Value)
                Catch ex As Exception
                    dblN = 0
                End Try
                Dim dblK As Double = 0
                Try
                    dblK = checkDouble(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.K), TabHelper).Position).Value)
                Catch ex As Exception
                    dblK = 0
                End Try
                ' frmK gets the read-only flag, False, the four values, daPa as the Dp unit and
                ' kg_h as the Portata unit.
                FormKdati = New frmK(DataBase.ArcReadOnly, False, dblDp, dblQ, dblN, dblK, eDpUM.daPa, ePortataUM.kg_h)
                ' Results go back into the grid cells only on OK with a writable archive. K comes
                ' from the dialog's text box as text, while DP, Portata and Esponente come from
                ' its properties.
                If FormKdati.ShowDialog = Windows.Forms.DialogResult.OK AndAlso (Not DataBase.ArcReadOnly) Then
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.K), TabHelper).Position).Value = FormKdati.txtK.Text
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.DpK), TabHelper).Position).Value = FormKdati.DP
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.PortK), TabHelper).Position).Value = FormKdati.Portata
                    vobjROw.Cells(CType(mobjCaratterizzazione(eArcCollTi.EspN), TabHelper).Position).Value = FormKdati.Esponente

                End If
                FormKdati.Dispose()
            Case eArcCollTi.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, eArcCollTi.NULL, vobjROw)
        End Select
    End Sub



    ' Controllo campo per inserimento/modifica
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Accepts every value for every field, so this check never rejects collector data.
        CheckDato = True
    End Function

End Class
End Namespace

' Describes the PannelliFoto element table to the shared archive grid and handles its editing.
' createHelper registers each field's name and value type in mobjCaratterizzazione, then builds
' the columns. loadData reads that same dictionary to fill one cloned grid row per database
' record. The detail and insert dialogs receive the same dictionary, and ViewExecuteCommand maps
' clicks on special cells to the base class's standard commands. createHelper must therefore run
' before loadData or any dialog, since every later step looks fields up by the keys it registers.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports common


Namespace EcArch
Friend Class clsTabElementiPannFotoVol
    Inherits clsGenericElementsTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The database and table identifiers fixed here are what the base class uses for every
        ' later read and write, so this class only adds the per-field behaviour.
        MyBase.New(eArcDB.PannelliFoto, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

#Region "OVERLOADS"

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets createHelper run again without adding the same enum keys a second
        ' time.
        mobjCaratterizzazione.Clear()
        ' elementi con guida
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        ' Ambienti is kept as an integer code, while AltroAmbiente holds free text; loadData
        ' combines the two into one displayed value.
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
        ' This integer flag is read again in loadData to decide how every cell of the row is
        ' coloured.
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.PotNom), New TabHelper("PotNom", VariantType.Double, False, False, False))
        ' Prezzo is registered as a string rather than a number, so checkNull converts it with the
        ' string type.
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.SupLorda), New TabHelper("SupLorda", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.SUPUTILE), New TabHelper("SupUtile", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Base), New TabHelper("Base", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Altezza), New TabHelper("Altezza", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannFotTi.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))
        ' The columns are built only after every field is registered, because they come from the
        ' same database and table identifiers.
        createCols(eArcDB.PannelliFoto, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole in-memory row set from the reader. It reads the Codice, FuoriProduzione
    ''' and AltroAmbiente columns by name, so those columns must be present in the result set.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objRowToAdd As DataGridViewRow
        Dim fuoriUso As Boolean = False

        ' Both collections are emptied so a reload replaces the previous rows instead of appending
        ' to them.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        ' The first header entry is the code caption, so RowHeaderColumn always holds one more
        ' entry than Tuple: the caption, then one code per record.
        RowHeaderColumn.Add(My.Resources.strCod)
        While robjDBReader.Read
            ' Cloning the template gives each row the typed cells that the casts to
            ' UecTextDataGridViewCell below rely on.
            objRowToAdd = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

            'Controllo se marcato come fuori produzione
            fuoriUso = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))

            ' FuoriProduzione is checked once per record before this loop, so the same flag
            ' colours every visible cell of the row.
            For Each objEntry As DictionaryEntry In mobjCaratterizzazione
                ' Fields whose Position is negative have no grid column; they are skipped
                ' entirely, including colouring.
                If CType(objEntry.Value, TabHelper).Position >= 0 Then
                    Select Case CType(objEntry.Key, eArcPannFotTi)
                        Case eArcPannFotTi.Ambienti
                            ' The shown text combines the integer code with the AltroAmbiente
                            ' text, while Value keeps only the raw code from checkNull, so later
                            ' edits work on the code rather than the text.
                            CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                            CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo), CType(objEntry.Value, TabHelper).TipoCampo)

                        ' Schema02 and Schema03 are not listed here, so they fall to Case Else and
                        ' show their raw value.
                        Case eArcPannFotTi.PathFileIMG, eArcPannFotTi.Note, eArcPannFotTi.Scheda, eArcPannFotTi.Schema01
                            ' A null or empty field shows strNo with an empty Value. For example,
                            ' a Note of "abc" shows strSi and keeps "abc" as Value, while DBNull
                            ' or "" shows strNo.
                            If (Not robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo) Is DBNull.Value) AndAlso Not robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If
                        Case Else
                            ' Every other field is converted through checkNull using the value
                            ' type registered in createHelper.
                            objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objEntry.Value, TabHelper).NomeCampo), CType(objEntry.Value, TabHelper).TipoCampo)
                    End Select
                    ' Colorazione delle celle
                    SetCellColors(objRowToAdd.Cells(CType(objEntry.Value, TabHelper).Position), fuoriUso)
                End If
            Next

            ' The row is stored only after all its cells are filled and coloured.
            Tuple.Add(objRowToAdd)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim Chiave As Integer
        Dim Dati As Hashtable
        Dim objDettagliForm As frmDettagliElemento
        Dim result As Boolean = False

        ' The record key is read from the cell whose index infoTabella gives for the row position.
        Chiave = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        ' SelectDato returns a list of matches, and only the first record's values are passed to
        ' the dialog.
        Dati = SelectDato(Chiave)(0)
        ' The detail mode follows DataBase.Valvano, so the same form opens as built-in or user
        ' data.
        objDettagliForm = New frmDettagliElemento(eArcDB.PannelliFoto, mobjCaratterizzazione, Dati, IIf(DataBase.Valvano = True, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        ' True is returned only when the user confirms and the archive is writable, so the caller
        ' refreshes only when a change could have been saved.
        If objDettagliForm.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then result = True
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        objDettagliForm.Dispose()
        Return result
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim Chiave As Integer
        Dim Dati As New Hashtable
        Dim objDettagliForm As frmDettagliElemento
        Dim result As Boolean = False

        ' A key that is not positive means no new key is available; the method then returns False
        ' without opening the dialog.
        Chiave = NuovaChiave
        If Chiave > 0 Then
            ' The new record is pre-filled with its key and with the calling group id in Pagina,
            ' so it belongs to the group it was created from.
            Dati.Item(CInt(eArcPannFotTi.Codice)) = Chiave
            Dati.Item(CInt(eArcPannFotTi.Pagina)) = vintIDGruppo
            objDettagliForm = New frmDettagliElemento(eArcDB.PannelliFoto, mobjCaratterizzazione, Dati, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If objDettagliForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog's values are copied into a new Hashtable. That copy is inserted first
                ' and then passed to UpdateView, so the grid shows exactly what was written.
                Dati = New Hashtable(objDettagliForm.Valori)
                ' inserisco nel DB
                InsertDato(Dati, eArcDB.None, eArcTable.None)
                'refresh della vista
                UpdateView(vobjRow, Dati)
                result = True
            End If
            objDettagliForm.Dispose()
        End If
        Return result
    End Function

    ''' <summary>
    ''' Each handled field sends its own command type to StandardViewCommands; fields not listed do
    ''' nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case vintCampo
            Case eArcPannFotTi.Ambienti
                ' AltroAmbiente is read fresh from the table for the row's Codice, so the command
                ' receives the stored free text even though the grid cell shows the combined
                ' value.
                Dim strCodice As String = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcPannFotTi.Codice)), TabHelper).Position).Value).ToString, 0, VariantType.String))
                StandardViewCommands(modConstants.eViewCommand.Ambienti, vintCampo, eArcPannFotTi.AltroAmbiente, vobjROw, strCodice, "", Nothing, -100)
            Case eArcPannFotTi.PathFileIMG 'Immagini
                ' The image command receives the name of the first table that TrovaTabella
                ' returns.
                StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, eArcPannFotTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name, "", Nothing, -100)
            Case eArcPannFotTi.Note 'Pulsante per MultiLine
                StandardViewCommands(modConstants.eViewCommand.Note, vintCampo, eArcPannFotTi.AltroAmbiente, vobjROw, "", "", Nothing, -100)
            Case eArcPannFotTi.Scheda
                StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, eArcPannFotTi.AltroAmbiente, vobjROw, "", "", Nothing, -100)
            Case eArcPannFotTi.Schema01 'Immagine
                ' Unlike the other cases, Schema01 passes -1 instead of AltroAmbiente as the
                ' linked field.
                StandardViewCommands(modConstants.eViewCommand.Schemi, vintCampo, -1, vobjROw, "", "", Nothing, -100)
        End Select
    End Sub

    ''' <summary>
    ''' Every value is accepted for every field, so no per-field check happens here.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

#End Region

End Class
End Namespace

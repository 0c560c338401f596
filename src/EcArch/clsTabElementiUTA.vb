' Fills a keyed field map, then uses it for every grid operation. createHelper builds
' mobjCaratterizzazione and calls createCols, and loadData writes only the entries whose TabHelper
' Position is zero or more. loadData turns each reader record into a cloned template row, kept in
' Tuple, and adds its code to RowHeaderColumn. The detail and insert methods hand the same map and
' a Hashtable record to frmDettagliElemento, and ViewExecuteCommand sends field clicks to
' StandardViewCommands or, for the three K fields, to frmK.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Archive table for air-handling units (UTA). It holds the field map, loads the grid with
''' discontinued colouring, and runs the detail and insert dialogs and the context commands.
''' </summary>
Friend Class clsTabElementiUTA
    Inherits clsGenericElementsTable
    '****************************************************
    'Data creazione: 22/01/09
    'Scopo: Gestione degli elementi UTA
    '****************************************************

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' Passes the UTA database and Elementi table ids to the base class, together with the
        ' archive, the window type and the read-only flag.
        MyBase.New(eArcDB.UTA, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub
    '****************************************************
    'Data creazione: 22/01/09
    'Scopo: Assegna e riordina i campi nella tabella virtuale
    '****************************************************
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' Clearing first lets createHelper run again without adding a key twice; each entry is
        ' keyed by an eArcUTATi value and holds a column string, a variant type and a False flag.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(eArcUTATi.altroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.ambienti, New TabHelper("Ambienti", VariantType.Integer, False))
        mobjCaratterizzazione.Add(eArcUTATi.certificazione, New TabHelper("Certificazione", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.codice, New TabHelper("Codice", VariantType.Long, False))
        mobjCaratterizzazione.Add(eArcUTATi.Filtri, New TabHelper("Filtri", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.fuoriproduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False))
        mobjCaratterizzazione.Add(eArcUTATi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False))
        ' Key and column names differ in places, e.g. eArcUTATi.KCaldo pairs with "KvCaldo" and
        ' QArMandata with "MaxQAriaMandata", so lookups must use the key, not the column text.
        mobjCaratterizzazione.Add(eArcUTATi.KCaldo, New TabHelper("KvCaldo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.KFreddo, New TabHelper("KvFreddo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.KPost, New TabHelper("KvPost", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.modello, New TabHelper("Modello", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.norme, New TabHelper("Norme", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.note, New TabHelper("Note", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.pagina, New TabHelper("Pagina", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.potelMandata, New TabHelper("PotElMandata", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.potelRipresa, New TabHelper("PotElRipresa", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.Prezzo, New TabHelper("Prezzo", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.QArMandata, New TabHelper("MaxQAriaMandata", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.QArRipresa, New TabHelper("MaxQAriaRipresa", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.recuperatore, New TabHelper("Recuperatore", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.umidificazione, New TabHelper("Umidificazione", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.serie, New TabHelper("Serie", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.schedaTec, New TabHelper("Scheda", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.costo, New TabHelper("Costo", VariantType.String, False))
        mobjCaratterizzazione.Add(eArcUTATi.DpKcaldo, New TabHelper("DpKvCaldo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.portataKcaldo, New TabHelper("PortKvCaldo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.DpKfreddo, New TabHelper("DpKvFreddo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.portataKfreddo, New TabHelper("PortKvFreddo", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.DpKpost, New TabHelper("DpKvPost", VariantType.Double, False))
        mobjCaratterizzazione.Add(eArcUTATi.portataKpost, New TabHelper("PortKvPost", VariantType.Double, False))
        ' Runs only after the map is complete, so every entry added above is present when the
        ' columns are created.
        createCols(eArcDB.UTA, eArcTable.Elementi)
    End Sub
    '****************************************************
    'Data creazione: 22/01/09
    'Scopo: Carica la tabella virtuale con i dati in 
    '       arrivo dalla tabella sul database secondo
    '       l'helper
    '****************************************************
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim tblRow As DataGridViewRow
        Dim blnDismessoFP As Boolean = False
        ' Both lists are emptied so the grid reflects only this reader; RowHeaderColumn starts
        ' with the strCod caption, so the code of row i sits at index i+1 (two records give three
        ' entries).
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)
        While robjDBReader.Read()
            ' Each row is cloned from the template, so its cells have the template's types; the
            ' UecTextDataGridViewCell casts below rely on that for the ambienti, note, image and
            ' datasheet columns.
            tblRow = mobjRowTemplate.Clone
            ' Codice and FuoriProduzione are read by literal column name, independent of the map
            ' and of whether those fields have a visible column.
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' Worked out once per record and then applied to every visible cell of the row in the
            ' colouring step below.
            blnDismessoFP = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each strChiave As DictionaryEntry In mobjCaratterizzazione
                ' A negative Position skips the field entirely: no value is written and no colour
                ' is set.
                If CType(strChiave.Value, TabHelper).Position >= 0 Then
                    Select Case CInt(strChiave.Key)
                        Case eArcUTATi.ambienti
                            ' The visible text comes from creaStrAmbienti, which combines the
                            ' integer field with AltroAmbiente, while Value keeps the raw integer
                            ' converted through checkNull.
                            CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                            CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo), CType(strChiave.Value, TabHelper).TipoCampo)

                        ' These three fields show only a yes/no marker in the grid; the real text
                        ' is kept in Value so later commands can still use it.
                        Case eArcUTATi.note, eArcUTATi.PathFileIMG, eArcUTATi.schedaTec
                            ' AndAlso checks DBNull before ToString is called; a null or empty
                            ' string both lead to strNo with Value set to String.Empty.
                            If robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo)
                            Else
                                CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        Case Else
                            ' All other fields show the raw value converted by checkNull according
                            ' to the type stored in their TabHelper.
                            tblRow.Cells(CType(strChiave.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(strChiave.Value, TabHelper).NomeCampo), CType(strChiave.Value, TabHelper).TipoCampo)
                    End Select

                    ' Every visible cell of a discontinued element gets the same colouring,
                    ' whatever its field type.
                    SetCellColors(tblRow.Cells(CType(strChiave.Value, TabHelper).Position), blnDismessoFP)

                End If
            Next

            'PopolaRighe
            Tuple.Add(tblRow)

        End While
    End Sub

    '****************************************************
    'Data creazione: 22/01/09
    'Scopo: Mostra i dettagli dell'elemento selezionato
    '****************************************************
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim lstRecord As Hashtable
        ' The record number is read from the row cell whose position infoTabella gives, and only
        ' the first record returned by SelectDato is used.
        Dim nRecord As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim blnModificato As Boolean = False
        lstRecord = SelectDato(nRecord)(0)
        ' The dialog opens in one of two detail modes chosen by a DataBase flag; it receives the
        ' field map so it can lay out the same fields as the grid.
        Dim dlg As New frmDettagliElemento(eArcDB.UTA, mobjCaratterizzazione, lstRecord, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)
        ' Uses And, so both sides are evaluated; the method reports a change only when the dialog
        ' returns OK and the archive is writable, and it does not save anything itself.
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnModificato = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        dlg.Dispose()
        Return blnModificato
    End Function
    '****************************************************
    'Data creazione: 22/01/09
    '****************************************************
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim lstRecord As Hashtable = New clsMappaCampi

        Dim blnInserito As Boolean = False
        ' When NuovaChiave returns zero or less, no dialog is shown and the method returns False.
        Dim nuovaCodice As Integer = NuovaChiave()

        If nuovaCodice > 0 Then
            ' Key 0 receives the new code and pagina is preset to the group id, so the new element
            ' starts out in the selected group.
            lstRecord(0) = nuovaCodice
            lstRecord(eArcUTATi.pagina) = vintIDGruppo

            Dim dlg As New frmDettagliElemento(eArcDB.UTA, mobjCaratterizzazione, lstRecord, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog's Valori replace the record; InsertDato stores it first, then
                ' UpdateView writes it into the ByRef row passed by the caller.
                lstRecord = dlg.Valori 'valori contiene il record inserito
                InsertDato(lstRecord)
                UpdateView(vobjRow, lstRecord)
                blnInserito = True
            End If
            dlg.Dispose()
        End If
        Return blnInserito

    End Function
    '****************************************************
    'Data creazione: 22/01/09
    'Scopo: Esegue i comandi da menu contestuale
    '****************************************************
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        ' Fields not listed below produce no action.
        Select Case CType(vintCampo, eArcUTATi)
            Case eArcUTATi.ambienti
                ' The row's code goes through string, Val and CLng, so a cell of "42" builds
                ' "select AltroAmbiente from <Name> where codice=42", and an empty cell gives
                ' codice=0.
                Dim AltroAmbiente As String = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & CStr(CLng(Val(checkString(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.codice), TabHelper).Position).Value)))), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcUTATi.altroAmbiente, vobjRow, AltroAmbiente, "")

            Case eArcUTATi.PathFileIMG
                ' The image command also receives the name of the Gruppi table found through
                ' DataBase.TrovaTabella.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcUTATi.altroAmbiente, vobjRow, DataBase.TrovaTabella(eArcTable.Gruppi).Name)

            Case eArcUTATi.note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcUTATi.altroAmbiente, vobjRow, "")

            ' The pressure drop, flow and K cells are each read in their own Try block, so a value
            ' that fails to read becomes 0 without affecting the other two.
            Case eArcUTATi.KCaldo

                Dim dpkcaldo As Double = 0.0
                Dim portKCaldo As Double = 0.0

                Try
                    dpkcaldo = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKcaldo), TabHelper).Position).Value)
                Catch ex As Exception
                    dpkcaldo = 0
                End Try

                Try
                    portKCaldo = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKcaldo), TabHelper).Position).Value)
                Catch ex As Exception
                    portKCaldo = 0
                End Try

                ' intUM is always passed as 2, whatever the row contains.
                Dim intUM As Double = 2
                Dim dblK As Double = 0

                Try
                    dblK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KCaldo), TabHelper).Position).Value)
                Catch ex As Exception
                    dblK = 0
                End Try
                ' frmK receives the archive read-only flag, the current values and the units
                ' eDpUM.daPa and ePortataUM.kg_h.
                Dim ventDialog As frmK = New frmK(DataBase.ArcReadOnly, True, dpkcaldo, portKCaldo, intUM, dblK, eDpUM.daPa, ePortataUM.kg_h)
                ' Results are written back only on OK in a writable archive; K comes from the
                ' dialog's text box as a string, and the changes reach only the grid cells, not
                ' the database.
                If ventDialog.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KCaldo), TabHelper).Position).Value = (ventDialog.txtK.Text)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKcaldo), TabHelper).Position).Value = (ventDialog.DP)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKcaldo), TabHelper).Position).Value = (ventDialog.Portata)


                End If
                ventDialog.Dispose()
            ' Same flow as KCaldo, using the DpKfreddo, portataKfreddo and KFreddo cells.
            Case eArcUTATi.KFreddo

                Dim dpkfreddo As Double = 0.0
                Dim portKfreddo As Double = 0.0
                Try
                    dpkfreddo = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKfreddo), TabHelper).Position).Value)
                Catch ex As Exception
                    dpkfreddo = 0
                End Try

                Try
                    portKfreddo = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKfreddo), TabHelper).Position).Value)
                Catch ex As Exception
                    portKfreddo = 0
                End Try
                Dim intUM As Double = 2
                Dim dblK As Double = 0
                Try
                    dblK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KFreddo), TabHelper).Position).Value)
                Catch ex As Exception
                    dblK = 0
                End Try
                Dim ventDialog As frmK = New frmK(DataBase.ArcReadOnly, True, dpkfreddo, portKfreddo, intUM, dblK, eDpUM.daPa, ePortataUM.kg_h)
                If ventDialog.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KFreddo), TabHelper).Position).Value = (ventDialog.txtK.Text)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKfreddo), TabHelper).Position).Value = (ventDialog.DP)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKfreddo), TabHelper).Position).Value = (ventDialog.Portata)

                End If
                ventDialog.Dispose()
            ' Same flow again for the post fields; DpKPost and portataKPost refer to the same
            ' members as DpKpost and portataKpost because Visual Basic ignores case.
            Case eArcUTATi.KPost

                Dim dpkPost As Double = 0.0
                Dim portKPost As Double = 0.0
                Try
                    dpkPost = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKPost), TabHelper).Position).Value)
                Catch ex As Exception
                    dpkPost = 0
                End Try

                Try
                    portKPost = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKPost), TabHelper).Position).Value)
                Catch ex As Exception
                    portKPost = 0
                End Try
                Dim intUM As Double = 2
                Dim dblK As Double = 0
                Try
                    dblK = checkDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KPost), TabHelper).Position).Value)
                Catch ex As Exception
                    dblK = 0
                End Try
                Dim ventDialog As frmK = New frmK(DataBase.ArcReadOnly, True, dpkPost, portKPost, intUM, dblK, eDpUM.daPa, ePortataUM.kg_h)
                If ventDialog.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.KPost), TabHelper).Position).Value = (ventDialog.txtK.Text)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.DpKPost), TabHelper).Position).Value = (ventDialog.DP)
                    vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcUTATi.portataKPost), TabHelper).Position).Value = (ventDialog.Portata)

                End If
                ventDialog.Dispose()

            Case eArcUTATi.schedaTec
                ' The datasheet command is passed -1 as its second field, where the other commands
                ' pass altroAmbiente.
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
        End Select
    End Sub

    ''' <summary>
    ''' Returns True for every value and field, so no value is rejected at this level.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

End Class
End Namespace

' Connects a grid of records to the Elementi table of the Vasi database. createHelper fills
' mobjCaratterizzazione, which maps each field code to a TabHelper holding the column name and
' value type. loadData, the detail and insert forms, the context-menu handler and the display
' refresh all read that map, so createHelper has to run before any of them. loadData turns reader
' rows into clones of the row template and shows some fields as yes/no text. The detail and insert
' forms open frmDettagliElemento with the same map and return True only when data was changed.
Imports System.Data.Common
Imports Valvano

Namespace EcArch
''' <summary>
''' Extends the generic elements table by giving this table its field map and the per-field loading,
''' display and command behaviour.
''' </summary>
Friend Class clsTabElementiVasiChiusi
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' instanza un nuovo oggetto clsTabElementiVasiChiusi
    ''' </summary>
    ''' <param name="robjArchivio"></param>
    ''' <param name="vobjTipoFinestra"></param>
    ''' <param name="vblnAllReadOnly"></param>
    Public Sub New(ByRef robjArchivio As clsGenericArchive,
                   vobjTipoFinestra As modConstants.eCodFinestra,
                   vblnAllReadOnly As Boolean)
        ' The table is bound to the Vasi database and its Elementi table. All field handling is in
        ' the overrides below.
        MyBase.New(Valvano.EcDitte.eArcDB.Vasi, Valvano.EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")

    End Sub


    ''' <summary>
    ''' crea l'helper della tabella
    ''' </summary>
    ''' <param name="vobjTipoFinestra"></param>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

        ' The map is emptied first so that a second call adds fresh entries instead of adding keys
        ' that are already there.
        mobjCaratterizzazione.Clear()

        ' Each entry is keyed by the field code cast to Integer and names the database column that
        ' loadData reads by name. The column name can differ from the code: Code reads "Codice"
        ' and Immagini reads "PathFileIMG".
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Attacco), New TabHelper("Attacco", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Capacita), New TabHelper("Capacita", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Code), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Collaudato), New TabHelper("Collaudato", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Immagini), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Pressione), New TabHelper("Pressione", VariantType.Single, False, False, False))
        ' Prezzo, and Costo further down, are typed as String rather than as numbers, so checkNull
        ' converts them using that type.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Temperatura), New TabHelper("Temperatura", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Uso), New TabHelper("Uso", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.DiamIntAttacco), New TabHelper("DiamIntAttacco", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcVasiTi.PressionePrecarica), New TabHelper("PressionePrecarica", VariantType.Single, False, False, False))
        ' Runs only after every entry has been added, so it receives the complete map.
        createCols(Valvano.EcDitte.eArcVasiTi.Note, Valvano.EcDitte.eArcVasiTi.Modello)
        'Rendo readonly la colonna  Collaudato quando in modalità solo lettura

        If DataBase.ArcReadOnly Then
            ' Only the Collaudato column is locked here when the archive is read-only. Other
            ' columns keep whatever state they already had.
            CampoReadOnly(Valvano.EcDitte.eArcVasiTi.Collaudato, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    ''' <summary>
    ''' carica i dati
    ''' </summary>
    ''' <param name="robjDBReader"></param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        ' Holds one map entry at a time during the field loop below.
        Dim objCurrent As DictionaryEntry

        ' Set once per record and applied to the colours of every cell in that record.
        Dim blnFuoriProduzione As Boolean = False

        ' Both lists are rebuilt from scratch, and the header list gets the strCod caption first.
        ' Headers therefore always outnumber rows by one: three records give four header entries
        ' and three rows.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        ' Each record read adds one header entry and one grid row. An empty reader leaves only the
        ' strCod caption.
        Do While robjDBReader.Read()
            ' Every row is cloned from the template, so every row has the same cell types. The
            ' casts to UecTextDataGridViewCell below depend on the template having text cells at
            ' those positions.
            Dim objRow As DataGridViewRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

            'aggiungo il codice come titolo della riga
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The FuoriProduzione value is read as an integer and reduced to a flag by
            ' CheckFuoriProduzione.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            ' The map's enumeration order is not fixed, but each field writes only its own cell,
            ' so the result does not depend on that order.
            For Each objCurrent In mobjCaratterizzazione
                ' Entries with a negative Position have no grid cell and are skipped, including
                ' the colour step.
                If CType(objCurrent.Value, TabHelper).Position >= 0 Then
                    Select Case CType(objCurrent.Key, Valvano.EcDitte.eArcVasiTi)
                        Case Valvano.EcDitte.eArcVasiTi.Ambienti
                            ' For Ambienti the displayed text combines the integer column with the
                            ' AltroAmbiente column, which is read directly by name. The cell's
                            ' Value still holds only the raw Ambienti number.
                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)),
                                                                                                                              checkString(robjDBReader.Item("AltroAmbiente")))
                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)

                        ' Schema01, Immagini, Note and Scheda show only whether content exists.
                        ' Schema02 and Schema03 are not in this list and fall to Case Else.
                        Case Valvano.EcDitte.eArcVasiTi.Schema01, Valvano.EcDitte.eArcVasiTi.Immagini,
                             Valvano.EcDitte.eArcVasiTi.Note, Valvano.EcDitte.eArcVasiTi.Scheda

                            ' A value counts as present only when it is not DBNull and its text is
                            ' not empty. Both tests are needed: a NULL column and an empty string
                            ' both end up as the "No" case.
                            If Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso
                               Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                ' The cell keeps the raw content as its Value, so later commands
                                ' can use it even though the grid shows only "Sì".
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)

                            Else ' vuoto
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                ' An absent value is stored as an empty string, so NULL and empty
                                ' cannot be told apart afterwards.
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty

                            End If

                        ' The checkBool result drives the displayed text, while the Value goes
                        ' through checkNull with the field's Boolean type.
                        Case Valvano.EcDitte.eArcVasiTi.Collaudato
                            If checkBool(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)) Then
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If

                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                        Case Else
                            ' Only Value is set here, through the base cell type, so these fields
                            ' need no text-cell cast.
                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)


                    End Select
                    ' Applied after the value is set, for every positioned field, so a whole
                    ' record is coloured the same way.
                    SetCellColors(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)

                End If

            Next

            ' The row is added only after all its cells are filled.
            Tuple.Add(objRow)
        Loop
    End Sub

    ''' <summary>
    ''' visualizza il form di dettaglio
    ''' </summary>
    ''' <param name="vobjRow"></param>
    ''' <param name="vintIDDitta"></param>
    ''' <param name="vobjGRuppiRow"></param>
    ''' <param name="vobjGridElementi"></param>
    ''' <returns></returns>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow,
                                              ByVal vintIDDitta As Integer,
                                              ByVal vobjGRuppiRow As DataGridViewRow,
                                              ByVal vobjGridElementi As DataGridView) As Boolean
        ' The record code is read from the row's Code cell, located through infoTabella. The first
        ' record that SelectDato returns for that code becomes the form's data.
        Dim vintCodice As Integer

        'recupero il codice dell'abaco selezionato
        vintCodice = checkInt(vobjRow.Cells(CInt(infoTabella(Valvano.EcDitte.eArcVasiTi.Code, eDatoTabella.PosizioneRiga))).Value)

        'recupero i dati dalla tabella di merge
        Dim objData As Hashtable = SelectDato(vintCodice).Item(0)

        'creo il form dei dettagli
        Dim objForm As frmDettagliElemento
        ' The detail mode follows DataBase.Valvano: Valvano data or user data.
        objForm = New frmDettagliElemento(Valvano.EcDitte.eArcDB.Vasi, mobjCaratterizzazione, objData, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' Returns True only when the user confirms and the archive is writable. In read-only mode
        ' a confirmed dialog still returns False, so the caller does not treat it as a change. The
        ' form is disposed on both paths.
        If objForm.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            'modifica effettuata
            objForm.Dispose()
            Return True
        Else
            objForm.Dispose()
            Return False
        End If

    End Function

    ''' <summary>
    ''' visualizza il form di inserimento
    ''' </summary>
    ''' <param name="vobjRow"></param>
    ''' <param name="vintIDGruppo"></param>
    ''' <param name="vintIDDitta"></param>
    ''' <param name="vobjGRuppiRow"></param>
    ''' <param name="vobjGridElementi"></param>
    ''' <returns></returns>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow,
                                             ByVal vintIDGruppo As Integer,
                                             ByVal vintIDDitta As Integer,
                                             ByVal vobjGRuppiRow As DataGridViewRow,
                                             ByVal vobjGridElementi As DataGridView) As Boolean
        ' Starts as an empty set of field values. The insert form then receives only the new key
        ' and the group.
        Dim objData As New Hashtable
        Dim vintKey As Integer
        Dim objForm As frmDettagliElemento

        ' The default result is False, so every path that does not reach a confirmed insert
        ' reports no change.
        ShowInsertForm = False
        ' Only a key greater than zero allows the insert, so both zero and negative keys skip the
        ' form. After OK, the form's Valori are copied into a new Hashtable, written with
        ' InsertDato, and then applied to vobjRow by UpdateView, in that order.
        vintKey = NuovaChiave()

        'se la chiave è minore di 0 allora l'utente o ha inserito troppi dei o non era abilitato a inserire nuovi dati
        If vintKey > 0 Then
            'aggiungo la chiave primaria ai dati dell'oggetto
            objData(CInt(Valvano.EcDitte.eArcVasiTi.Code)) = vintKey
            ' The group id is stored in the Pagina field, so the new element is created under the
            ' given group.
            objData(CInt(Valvano.EcDitte.eArcVasiTi.Pagina)) = vintIDGruppo
            'creo il form 
            objForm = New frmDettagliElemento(Valvano.EcDitte.eArcDB.Vasi, mobjCaratterizzazione, objData, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            'controllo che la chiave generata sia diversa da zero altrimenti significa
            'che l'utente non ha i permessi per aggiungere nuovi dati o che supera il limite di elementi consentiti

            If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'copio la tabella dei dettagli in quella principale
                objData = New Hashtable(objForm.Valori)
                'i dati sono corretti quindi procedo con l'inserimento
                InsertDato(objData, -1, -1)
                'aggiungo i dati alla griglia
                UpdateView(vobjRow, objData)

                ' Disposed before returning True after a confirmed insert.
                objForm.Dispose()
                Return True
            End If
            ' Reached when the dialog was not confirmed. The function then returns its default
            ' False.
            objForm.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Procedura generica di gestione delle voci di menù contestuali
    ''' </summary>
    ''' <param name="vintCampo"></param>
    ''' <param name="vobjRow"></param>
    ''' <param name="vobjGRuppiRow"></param>
    ''' <remarks>Nome: Grid_ViewExecuteCommand
    ''' Inputs: Codice del campo selezionato dal menù, Colecione di righe selezionate sulla View
    ''' Returns: Nulla
    ''' Efffetto: Command delle proprietà della ViewCommand </remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow,
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
        ' Text passed as the extra argument to StandardViewCommands for the Ambienti command.
        Dim vstrValore As String
        ' Table name passed as the extra argument for the Immagini command.
        Dim strNomeTabella As String

        ' Only the six field codes below trigger an action. Any other code does nothing.
        Select Case vintCampo
            Case Valvano.EcDitte.eArcVasiTi.Ambienti
                ' Fetches AltroAmbiente for the selected record with a query on this table's Name.
                ' The codice value comes from the row's Code cell converted with checkInt, so the
                ' query gets an integer.
                vstrValore = checkString(SqlFieldEx(DataBase.DbConnection,
                                                   "select AltroAmbiente from " & Name _
                                                        & " where codice=" & checkInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(Valvano.EcDitte.eArcVasiTi.Code)), TabHelper).Position).Value), 0, VariantType.String))

                ' The free-text value just read is handed to the Ambienti command together with
                ' the AltroAmbiente field code.
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, Valvano.EcDitte.eArcVasiTi.AltroAmbiente, vobjRow, vstrValore, "", Nothing, -100)

            Case Valvano.EcDitte.eArcVasiTi.Immagini
                ' The name of the first table found by DataBase.TrovaTabella is what the image
                ' command receives.
                strNomeTabella = DataBase.TrovaTabella(0).Name
                StandardViewCommands(eViewCommand.IMG, vintCampo, Valvano.EcDitte.eArcVasiTi.AltroAmbiente, vobjRow, strNomeTabella, "", Nothing, -100)

            Case Valvano.EcDitte.eArcVasiTi.Note
                ' Note, Collaudato and Scheda pass no extra text, only their command type and the
                ' field code.
                StandardViewCommands(eViewCommand.Note, vintCampo, Valvano.EcDitte.eArcVasiTi.AltroAmbiente, vobjRow, "", "", Nothing, -100)

            Case Valvano.EcDitte.eArcVasiTi.Collaudato
                ' Collaudato uses the NotValue command.
                StandardViewCommands(eViewCommand.NotValue, vintCampo, Valvano.EcDitte.eArcVasiTi.AltroAmbiente, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcVasiTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, Valvano.EcDitte.eArcVasiTi.AltroAmbiente, vobjRow, "", "", Nothing, -100)

            Case Valvano.EcDitte.eArcVasiTi.Schema01
                ' Schema01 is the only case that passes -1 as the related field instead of
                ' AltroAmbiente.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
        End Select
    End Sub

    ''' <summary>
    ''' aggiorna il campo display value della cella della dataGridViewRow passata come parametro
    ''' </summary>
    ''' <param name="vobjRow"></param>
    ''' <param name="objCurrent"></param>
    ''' <remarks></remarks>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, objCurrent As DictionaryEntry)
        ' Only Collaudato has its displayed text refreshed. Changes to other fields leave their
        ' display text untouched. The entry's key locates the cell through the map, and its value
        ' is the new field value: True shows strSi, False shows strNo.
        Select Case CType(objCurrent.Key, Valvano.EcDitte.eArcVasiTi)
            Case Valvano.EcDitte.eArcVasiTi.Collaudato
                If checkBool(objCurrent.Value) Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If
        End Select
    End Sub

    ''' <summary>
    ''' nella tabella è presente un campo logico che non può assumere valori nulli
    ''' </summary>
    ''' <param name="vobjValore"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Returns True for every value and field code, so this check never rejects input.
        Return True
    End Function

End Class
End Namespace

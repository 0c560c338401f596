' Manages the element rows of the Anagrafiche archive in a grid: it declares each field, loads
' rows from a data reader, opens detail and insert dialogs, shows or hides columns and validates
' input. createHelper fills the shared mobjCaratterizzazione map of field code to TabHelper, and
' createCols then builds the columns from it, so every later method depends on that map. loadData
' and UpdateFieldDisplayValue apply the same display rules for Settore and DataNascita, one when
' rows are read and one when a single value changes. SetColumnsVisibility derives column
' visibility from bit flags stored in the selected group row.
Imports Valvano
Imports Valvano.EcDitte

Namespace EcArch
    ''' <summary>
    ''' Element table for the Anagrafiche archive, paired with the group table that
    ''' DataBase.TrovaTabella(0) returns and that DataBase.TabGruppi refers to.
    ''' </summary>
    Friend Class clsTabElementiAnagraf
        Inherits clsGenericElementsTable


        ''' <summary>
        ''' Binds the base table to the Elementi table of the Anagrafiche database and passes
        ''' through the window type and the read-only switch for the whole table.
        ''' </summary>
        Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(Valvano.EcDitte.eArcDB.Anagrafiche, Valvano.EcDitte.eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
        End Sub

        ''' <summary>
        ''' Registers 28 field descriptors, each keyed by the integer value of its eArcAnagrafTi
        ''' member, with its field name and value type. Field names do not always match the enum
        ''' member: IscrizioneL818 is stored as NumIscrL818.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Cognome), New TabHelper("Cognome", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Nome), New TabHelper("Nome", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Titolo), New TabHelper("Titolo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Ordinealbo), New TabHelper("OrdineAlbo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.ProvinciaAlbo), New TabHelper("ProvinciaAlbo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Numeroalbo), New TabHelper("NumeroAlbo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Indirizzo), New TabHelper("Indirizzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.NumCivico), New TabHelper("NumCivico", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.CAP), New TabHelper("CAP", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Comune), New TabHelper("Comune", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Provincia), New TabHelper("Provincia", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Telefono), New TabHelper("Telefono", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.TelefonoCell), New TabHelper("TelefonoCell", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Fax), New TabHelper("Fax", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Email), New TabHelper("Email", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.PEC), New TabHelper("PEC", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Qualifica), New TabHelper("Qualifica", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Settore), New TabHelper("Settore", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.IscrizioneL818), New TabHelper("NumIscrL818", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.Note), New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.tipoAlbo), New TabHelper("TipoAlbo", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.CodiceFiscale), New TabHelper("CodiceFiscale", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.LuogoNascita), New TabHelper("LuogoNascita", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.DataNascita), New TabHelper("DataNascita", VariantType.Date, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.AcusticaRegione), New TabHelper("AcusticaRegione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcAnagrafTi.AcusticaIscrizione), New TabHelper("AcusticaIscrizione", VariantType.String, False, False, False))
            ' Runs only after every descriptor is registered, so the columns are built from the
            ' complete set.
            createCols(29, 1)
        End Sub

        ''' <summary>
        ''' Carica i dati su grid
        ''' </summary>
        ''' <param name="robjDBReader">Il dbreader contenente i dati da caricare sulla griglia</param>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            ' Rebuilds the grid content from scratch: each reader record becomes one cloned row,
            ' and each field with a column is written into it, with special display text for Note,
            ' Settore and DataNascita.
            Dim objRow As DataGridViewRow

            'reset
            Tuple.Clear()

            ' The header column starts with the code label, then gets one code per record, so it
            ' always holds one more entry than Tuple.
            RowHeaderColumn.Clear()

            'aggiunge un elemento alla prima colonna
            RowHeaderColumn.Add(My.Resources.strCod)

            Dim obj As Object

            ' Each record starts from a clone of mobjRowTemplate, so the typed cells that the
            ' casts below expect are already in place.
            Do While robjDBReader.Read
                objRow = CType(mobjRowTemplate.Clone, DataGridViewRow)

                'aggiunge un elemento alla prima colonna
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

                ' Walks the whole descriptor map for every record; the order in which fields are
                ' written does not matter because each one goes to its own cell position.
                For Each obj In mobjCaratterizzazione
                    Dim objCurrent As DictionaryEntry
                    objCurrent = obj

                    ' A negative Position means the field has no grid column, so it is neither
                    ' read from the record nor coloured.
                    If CType(objCurrent.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objCurrent.Key, Valvano.EcDitte.eArcAnagrafTi)
                            Case Valvano.EcDitte.eArcAnagrafTi.Note
                                ' The Note cell shows only a yes or no marker, while Value keeps
                                ' the full text. DBNull and empty text both show No and store an
                                ' empty string.
                                If robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso _
                                    Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' Settore shows the text built by creaStrImpieghi and stores the
                            ' integer code as Value. The row's cells are then enabled or disabled
                            ' for this archive's elements once Settore has been set.
                            Case Valvano.EcDitte.eArcAnagrafTi.Settore
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(29, 1, CInt(objCurrent.Key), checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)))
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo))

                                ' in questa pagina non chiedo l'impiego nascondo e disabilito la colonna
                                AbilitaCelleElementoAnagrafiche(Me, objRow)

                            ' The date is shown in the current culture's short date format, and
                            ' the full DateTime is kept as Value.
                            Case Valvano.EcDitte.eArcAnagrafTi.DataNascita
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = checkDate(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)).ToShortDateString
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkDate(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo))

                            Case Else
                                ' Every other field is stored as Value after checkNull converts it
                                ' according to its declared TipoCampo, with no separate display
                                ' text.
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                        End Select
                        ' Resets the colour of each written cell with the False flag, so a row
                        ' loaded from the archive starts uncoloured.
                        SetCellColors(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), False)
                    End If
                Next
                Tuple.Add(objRow)
            Loop
        End Sub

        ''' <summary>
        ''' mostra i dettagli
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' Opens the detail dialog for the element in vobjRow and returns True only when the
            ' user confirms and the archive is not read-only.
            Dim intIDElemento As Integer
            Dim htbTempTabella As Hashtable
            Dim blnSelected As Boolean
            Dim frmDettagli As frmDettagliElemento

            'carico i dati della tabella.
            intIDElemento = checkInt(vobjRow.Cells(CInt(infoTabella(eArcAnagrafTi.Codice, eDatoTabella.PosizioneRiga))).Value)
            blnSelected = False
            ' Reads the element's Codice from the row through its grid position, then takes the
            ' first record that SelectDato returns for that key.
            htbTempTabella = SelectDato(CInt(intIDElemento))(0)
            ' The dialog mode depends on DataBase.Valvano: DettagliValvano when it is set,
            ' DettagliUtente otherwise.
            frmDettagli = New frmDettagliElemento(Valvano.EcDitte.eArcDB.Anagrafiche, mobjCaratterizzazione, htbTempTabella, _
                                                 CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), _
                                                  vintIDDitta, vobjGridElementi)
            If frmDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then blnSelected = True
            ' A form shown with ShowDialog is not disposed on close, so it is released here
            ' whether or not the user confirmed.
            frmDettagli.Dispose()
            Return blnSelected
        End Function

        ''' <summary>
        ''' Creates a new element. A key from NuovaChiave that is zero or less skips the dialog and
        ''' returns False.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            Dim htbTempTabella As New Hashtable
            Dim intNewKey As Integer
            Dim frmDettagli As frmDettagliElemento
            Dim blnInserito As Boolean

            blnInserito = False
            intNewKey = NuovaChiave()
            If intNewKey > 0 Then
                ' Seeds the new record with the new key and the owning group's ID, so the dialog
                ' opens already linked to that group.
                htbTempTabella(CInt(Valvano.EcDitte.eArcAnagrafTi.Codice)) = intNewKey
                htbTempTabella(CInt(Valvano.EcDitte.eArcAnagrafTi.Pagina)) = vintIDGruppo

                Dim intTempIDPosition As Integer
                'ricavo la posizione che individua il codice delle risorse una volta per tutte.
                intTempIDPosition = CInt(DataBase.TabGruppi.infoTabella(eArcAnagrafTg.Settore, eDatoTabella.PosizioneRiga))
                ' Settore is copied from the group row. Its cell position in the group grid comes
                ' from TabGruppi, because the group grid's layout differs from this one.
                htbTempTabella(CInt(eArcAnagrafTi.Settore)) = vobjGRuppiRow.Cells(intTempIDPosition).Value
                ' The birth date starts as the current date and time, so the date field never
                ' opens empty.
                htbTempTabella(CInt(Valvano.EcDitte.eArcAnagrafTi.DataNascita)) = Now
                frmDettagli = New frmDettagliElemento(Valvano.EcDitte.eArcDB.Anagrafiche, mobjCaratterizzazione, _
                                                                        htbTempTabella, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If frmDettagli.ShowDialog = DialogResult.OK Then
                    ' Copies the dialog's values into a new Hashtable before inserting, so the
                    ' record no longer depends on the form once it is disposed.
                    htbTempTabella = New Hashtable(frmDettagli.Valori)
                    ' Writes the record, then refreshes the caller's row (passed ByRef) with the
                    ' same values, so the grid matches what was stored.
                    InsertDato(htbTempTabella, -1, -1)
                    ' aggiorno la tupla della grid
                    UpdateView(vobjRow, htbTempTabella)
                    blnInserito = True
                End If
                frmDettagli.Dispose()
            End If

            Return blnInserito

        End Function

        ''' <summary>
        ''' Forwards an edit command on a cell to the shared handler by field code: Note opens the
        ''' note editor, Settore the employment selector bound to the group row, and DataNascita the
        ''' date picker. Any other field code is ignored.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
            Select Case vintCampo
                Case Valvano.EcDitte.eArcAnagrafTi.Note
                    StandardViewCommands(eViewCommand.Note, vintCampo, 15, vobjROw)
                Case Valvano.EcDitte.eArcAnagrafTi.Settore
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjROw, , "Settore", vobjGRuppiRow, 16)
                Case Valvano.EcDitte.eArcAnagrafTi.DataNascita
                    StandardViewCommands(eViewCommand.Data, vintCampo, -1, vobjROw)
            End Select
        End Sub

        ''' <summary>
        ''' Aggiorna il testo visualizzato sulla griglia relativo alla entry.
        ''' Da sovrascrivere quando occorre modificare la lettura del dato per l'inserimento nella grid.
        ''' </summary>
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            ' Keeps display text in step after a single value changes, using the same rules as
            ' loadData. Settore again goes through creaStrImpieghi. Note and all other fields keep
            ' their display text unchanged here.
            If checkInt(objCurrent.Key) = eArcAnagrafTi.Settore Then
                CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(29, 1, checkInt(objCurrent.Key), checkInt(objCurrent.Value))
            Else
                If checkInt(objCurrent.Key) = eArcAnagrafTi.DataNascita Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = checkDate(objCurrent.Value).ToShortDateString
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shows or hides optional columns from flags in the selected group row. TipoDitta bit 1
        ''' allows editing, bit 2 allows calculation, and bit &amp;H40000000 marks a calculated
        ''' company. Settore bit 1 marks an active element, and bit 2 enables the acoustics fields.
        ''' </summary>
        Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As System.Windows.Forms.DataGridViewRow, ByVal vgrdElementi As System.Windows.Forms.DataGridView)
            Dim objTabGruppi As clsGenericTable
            Dim objTabElementi As clsGenericElementsTable
            Dim lngAbilitaModifica As Long
            Dim lngElementoAttivo As Long
            Dim blnAbilitaModifica As Boolean
            Dim blnElementoAttivo As Boolean
            Dim blnAbilitaCalcolo As Boolean
            Dim blnDittaCalcolata As Boolean
            Dim blnAbilitaFattoreCooperante As Boolean

            ' Tables are looked up by index: 0 is the group table and 1 is the element table, and
            ' each is used for the column positions of its own grid.
            objTabGruppi = DataBase.TrovaTabella(0)
            objTabElementi = DataBase.TrovaTabella(1)

            'DitteAbilita
            lngAbilitaModifica = checkLong(vobjRowGruppo.Cells(checkInt(objTabGruppi.infoTabella(eArcAnagrafTg.TipoDitta, eDatoTabella.PosizioneRiga))).Value)
            lngElementoAttivo = checkLong(vobjRowGruppo.Cells(checkInt(objTabGruppi.infoTabella(eArcAnagrafTg.Settore, eDatoTabella.PosizioneRiga))).Value)

            'Se  DitaAbilitaModifica = 1 allora sei abilitato a modificare l'anagrafica
            blnAbilitaModifica = (lngAbilitaModifica And 1L) <> 0L
            blnElementoAttivo = (lngElementoAttivo And 1L) <> 0L
            blnAbilitaCalcolo = (lngAbilitaModifica And 2L) <> 0L
            blnDittaCalcolata = (lngAbilitaModifica And &H40000000L) <> 0L
            blnAbilitaFattoreCooperante = (lngElementoAttivo And 2L) <> 0L

            ' With no grid nothing changes. Register columns show when editing is allowed or the
            ' company is calculated. NumIscrL818 is hidden unless one of those holds, and even
            ' then it shows only for an active element, for example Settore = 1.
            If Not vgrdElementi Is Nothing Then

                'Titolo
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.Titolo, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaModifica, True, blnDittaCalcolata)
                'TipoAlbo
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.tipoAlbo, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaModifica, True, blnDittaCalcolata)
                'Ordinealbo
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.Ordinealbo, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaModifica, True, blnDittaCalcolata)
                'ProvinciaAlbo
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.ProvinciaAlbo, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaModifica, True, blnDittaCalcolata)
                'Numeroalbo
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.Numeroalbo, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaModifica, True, blnDittaCalcolata)
                'NumIscrL818
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.IscrizioneL818, eDatoTabella.PosizioneRiga))).Visible = If(Not blnAbilitaModifica AndAlso Not blnDittaCalcolata, False, blnElementoAttivo)
                'Qualifica
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.Qualifica, eDatoTabella.PosizioneRiga))).Visible = If(blnAbilitaCalcolo, True, blnDittaCalcolata)
                ' The acoustics columns follow Settore bit 2 alone: Settore = 2 shows them, while
                ' Settore = 1 hides them.
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.AcusticaRegione, eDatoTabella.PosizioneRiga))).Visible = blnAbilitaFattoreCooperante
                vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcAnagrafTi.AcusticaIscrizione, eDatoTabella.PosizioneRiga))).Visible = blnAbilitaFattoreCooperante

            End If


        End Sub

        ''' <summary>
        ''' Validates one field value before it is saved: Settore must convert to an integer greater
        ''' than zero, so 0 or a negative value is rejected. Every other field is accepted without
        ''' checks.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintCodiceCampo As Integer) As Boolean
            Dim blnResult As Boolean

            Select Case vintCodiceCampo
                Case Valvano.EcDitte.eArcAnagrafTi.Settore
                    If checkInt(vobjValore) > 0 Then
                        blnResult = True
                    Else
                        blnResult = False
                    End If

                Case Else
                    blnResult = True
            End Select

            Return blnResult

        End Function

    End Class

End Namespace

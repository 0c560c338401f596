' Defines the element table of the small-elements archive: it registers each column's field name
' and value type, fills grid rows from a data reader, and runs the detail, insert and per-cell
' command dialogs. createHelper must run before loadData, because loadData walks
' mobjCaratterizzazione and uses each helper's Position to find the target grid cell. Inserting
' reserves a key and writes a record before its dialog opens, then keeps or deletes that record
' according to the dialog result. The Rw command keeps the per-frequency rows in the Dettagli
' table in line with the choice between a single index and frequency values.
Imports Valvano
Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Binds the generic elements table to the Piccoli_Elementi database and its Elementi table; the
''' overrides below hold everything specific to this table.
''' </summary>
Friend Class clsTabElementiPiccoliElementi
    Inherits clsGenericElementsTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive,
                   ByVal vobjTipoFinestra As eCodFinestra,
                   ByVal vblnAllReadOnly As Boolean)
        ' The archive, window type and read-only flag are forwarded unchanged, while the database
        ' and table identifiers are fixed here.
        MyBase.New(eArcDB.Piccoli_Elementi, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")

    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As EcArch.modConstants.eCodFinestra)

        ' Each entry maps a field enum value to the database column name read by loadData and the
        ' value type passed to checkNull.
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Descrizione, New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Larghezza, New TabHelper("Larghezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Altezza, New TabHelper("Altezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Area, New TabHelper("Area", VariantType.Double, False, False, False))

        ' The Rw, EditRw and IndiceUnico entries point at columns named Dnew, EditDnew and
        ' DnewIndiceUnico, so enum names and stored column names differ here.
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Rw, New TabHelper("Dnew", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.EditRw, New TabHelper("EditDnew", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.IndiceUnico, New TabHelper("DnewIndiceUnico", VariantType.Byte, False, False, False))

        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.ProvenienzaDati, New TabHelper("ProvenienzaDati", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Note, New TabHelper("Note", VariantType.String, False, False, False))
        ' Prezzo, like Costo below, is registered with the String type rather than a numeric one,
        ' so code reading TipoCampo handles it as text.
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))

        ' Runs after every Add call, so all registered fields are already present when the columns
        ' are created.
        createCols(eArcDB.Piccoli_Elementi, eArcTable.Elementi)
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)

        Dim objRow As DataGridViewRow
        Dim blnFuoriProduzione As Boolean = False

        ' Both lists are cleared first so that a reload replaces the rows instead of appending to
        ' them.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        ' The header list starts with the code caption and then gets one code per record, so it
        ' always holds one more entry than the rows added.
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read
            ' Each row is cloned from the template so that it already has cells at every column
            ' position used below.
            objRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The out-of-production state is read once per record and then applied to the colours
            ' of every visible cell in that row.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each objCurrent As Object In mobjCaratterizzazione
                Dim kvpCaratterizzazione As DictionaryEntry = CType(objCurrent, DictionaryEntry)
                ' A helper with a negative Position has no grid column, so the field is skipped
                ' entirely, colouring included.
                If (CType(kvpCaratterizzazione.Value, TabHelper).Position >= 0) Then

                    Select Case CType(kvpCaratterizzazione.Key, eArcPiccoliElementiTi)


                        Case eArcPiccoliElementiTi.Ambienti
                            ' The display text combines the integer environments value with the
                            ' free-text AltroAmbiente column, while Value keeps only the converted
                            ' integer field.
                            CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue _
                                                    = creaStrAmbienti(checkInt(robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                            CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo), CType(kvpCaratterizzazione.Value, TabHelper).TipoCampo)

                        ' These three text fields show only a yes or no marker. A null or empty
                        ' value shows strNo with an empty Value; anything else shows strSi and
                        ' keeps the original text, so a Note of "abc" displays yes and stores
                        ' "abc".
                        Case eArcPiccoliElementiTi.Note, eArcPiccoliElementiTi.PathFileIMG, eArcPiccoliElementiTi.Scheda
                            If Not (robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo) Is DBNull.Value OrElse robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty)) Then
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                            End If

                        Case eArcPiccoliElementiTi.IndiceUnico
                            ' A stored 1 shows the single-index caption, and any other value shows
                            ' the frequency caption.
                            If checkInt(robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo)) = 1 Then
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                            Else
                                CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                            End If
                            ' Unlike the other branches, Value here takes the reader value without
                            ' checkNull conversion.
                            CType(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo)

                        Case Else
                            ' All remaining fields store the reader value converted by checkNull
                            ' with the helper's TipoCampo, and get no separate display text.
                            objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(kvpCaratterizzazione.Value, TabHelper).NomeCampo), CType(kvpCaratterizzazione.Value, TabHelper).TipoCampo)
                    End Select
                    SetCellColors(objRow.Cells(CType(kvpCaratterizzazione.Value, TabHelper).Position), blnFuoriProduzione)
                End If
            Next
            Tuple.Add(objRow)
        End While

    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        ' The record key comes from the grid cell at the Codice position, and SelectDato then
        ' fetches the stored values; only the first returned entry is used.
        Dim IDDato As Integer = checkInt(vobjRow.Cells(CType(infoTabella(eArcPiccoliElementiTi.Codice, eDatoTabella.PosizioneRiga), Integer)).Value)
        Dim blnValoreCambiato As Boolean = False
        Dim objValori As Hashtable = SelectDato(IDDato)(0)

        ' A Valvano database opens the dialog in Valvano details mode; any other database opens it
        ' in user details mode.
        Dim objDlg As New frmDettagliElemento(eArcDB.Piccoli_Elementi, mobjCaratterizzazione, objValori, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' A change is reported only when the user confirms and the archive is writable. Plain And
        ' evaluates both operands, so ArcReadOnly is read even after a cancel.
        If objDlg.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnValoreCambiato = True
        End If
        objDlg.Dispose()
        Return blnValoreCambiato
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim objHT As Hashtable = New clsMappaCampi

        Dim objNewDlg As frmDettagliElemento
        Dim blnValoreCambiato As Boolean = False

        ' A key is reserved first. A value of zero or less means none was obtained, and the method
        ' then returns False without opening any dialog.
        Dim intIDNuovoElemento As Integer = NuovaChiave()
        If intIDNuovoElemento > 0 Then
            ' Keys 0 and 1 hold the new record id and its owning group id. The record is inserted
            ' at once with ProvenienzaDati set to Altro, so the dialog edits a record that already
            ' exists.
            objHT.Item(0) = intIDNuovoElemento
            objHT.Item(1) = vintIDGruppo
            objHT.Item(eArcPiccoliElementiTi.ProvenienzaDati) = eProvenienzaDati.Altro
            InsertDato(objHT)

            objNewDlg = New frmDettagliElemento(eArcDB.Piccoli_Elementi, mobjCaratterizzazione, objHT, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            If objNewDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog's values are copied into a new Hashtable, which is then used for both
                ' the cache update and the row refresh.
                objHT = New Hashtable(objNewDlg.Valori)

                'aggiorno la cache della tabella
                UpdateDato(objHT, String.Concat("@", CStr(eArcPiccoliElementiTi.Codice), "@=", checkString(objHT.Item(CInt(eArcPiccoliElementiTi.Codice)))))
                ' The caller's row is passed ByRef, and UpdateView writes the same values into it.
                UpdateView(vobjRow, objHT)
                blnValoreCambiato = True
            Else
                ' On cancel, the placeholder record inserted above is deleted by its Codice value.
                RemoveDato(checkInt(objHT.Item(eArcPiccoliElementiTi.Codice)))
            End If
            objNewDlg.Dispose()
        End If

        Return blnValoreCambiato
    End Function

    ''' <summary>
    ''' Dispatches a cell command on the clicked field; fields with no Case here do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As ECGrid.UecDataGridView = Nothing)
        Dim intIDDato As Integer

        Select Case CType(vintCampo, eArcPiccoliElementiTi)

            Case eArcPiccoliElementiTi.Rw
                intIDDato = checkInt(vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.Codice, eDatoTabella.PosizioneRiga))).Value)

                ' The filter matches frequency rows whose field 1, the element id, equals this
                ' element, so element 42 gives "@1@=42". The same string is used later to find
                ' those rows and to update them.
                Dim DesiredFilter As String = String.Format("@{0}@={1}", 1, intIDDato)
                ' A Valvano database opens the dialog with the ECEdilizia archive type. Any other
                ' database opens it with Valvano.
                Dim objDlgFonoisolante As New frmPotFonoisolante(intIDDato, eArcDB.Piccoli_Elementi, IIf(DataBase.Valvano, eArcType.EC, eArcType.US), eStruttureFreqCalc.eRw, False)
                ' The dialog starts from the row's current cells, with IndiceUnico true only when
                ' the stored value is exactly 1.
                objDlgFonoisolante.IndiceUnico = checkBool(IIf(checkInt(vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.IndiceUnico, eDatoTabella.PosizioneRiga))).Value) = 1, True, False))
                objDlgFonoisolante.Rw = checkDouble(vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.Rw, eDatoTabella.PosizioneRiga))).Value)
                objDlgFonoisolante.EditRw = checkBool(vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.EditRw, eDatoTabella.PosizioneRiga))).Value)

                ' Nothing is written back if the dialog is cancelled or the archive is read-only.
                If objDlgFonoisolante.ShowDialog = DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.Rw, eDatoTabella.PosizioneRiga))).Value = objDlgFonoisolante.Rw
                    vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.EditRw, eDatoTabella.PosizioneRiga))).Value = objDlgFonoisolante.EditRw
                    ' The flag is stored back as 1 or 0, the integer form that loadData and
                    ' UpdateFieldDisplayValue compare against.
                    vobjROw.Cells(CInt(infoTabella(eArcPiccoliElementiTi.IndiceUnico, eDatoTabella.PosizioneRiga))).Value = IIf(objDlgFonoisolante.IndiceUnico, 1, 0)
                    Dim TableFrequenzeEl As clsTabFrequenzePiccoliElementi = CType(DataBase.TrovaTabella(eArcTable.Dettagli), clsTabFrequenzePiccoliElementi)
                    ' A Nothing result from FiltraDati becomes an empty list, so the loop and the
                    ' Count test below need no null check.
                    Dim lstFrequenze As List(Of Hashtable) = If(TableFrequenzeEl.FiltraDati(DesiredFilter, ""), New List(Of Hashtable))
                    ' Choosing a single index deletes every frequency row of this element, each
                    ' one keyed by its own field 0.
                    If objDlgFonoisolante.IndiceUnico = True Then

                        For Each objFrequenza As Hashtable In lstFrequenze
                            TableFrequenzeEl.RemoveDato(checkInt(objFrequenza.Item(0)))
                        Next
                    Else
                        ' Fields 3 to 18 take the sixteen band values R(0) to R(15) in order, so
                        ' each band index is its field number minus 3.
                        Dim DataHT As New Hashtable
                        DataHT.Add(3, objDlgFonoisolante.R(0))
                        DataHT.Add(4, objDlgFonoisolante.R(1))
                        DataHT.Add(5, objDlgFonoisolante.R(2))
                        DataHT.Add(6, objDlgFonoisolante.R(3))
                        DataHT.Add(7, objDlgFonoisolante.R(4))
                        DataHT.Add(8, objDlgFonoisolante.R(5))
                        DataHT.Add(9, objDlgFonoisolante.R(6))
                        DataHT.Add(10, objDlgFonoisolante.R(7))
                        DataHT.Add(11, objDlgFonoisolante.R(8))
                        DataHT.Add(12, objDlgFonoisolante.R(9))
                        DataHT.Add(13, objDlgFonoisolante.R(10))
                        DataHT.Add(14, objDlgFonoisolante.R(11))
                        DataHT.Add(15, objDlgFonoisolante.R(12))
                        DataHT.Add(16, objDlgFonoisolante.R(13))
                        DataHT.Add(17, objDlgFonoisolante.R(14))
                        DataHT.Add(18, objDlgFonoisolante.R(15))

                        ' With no matching row, a new frequency row is created with a fresh key.
                        ' Otherwise the rows matched by DesiredFilter are updated.
                        If lstFrequenze.Count = 0 Then
                            DataHT.Add(0, TableFrequenzeEl.NuovaChiave) 'idnuovofonoisolante
                            DataHT.Add(1, intIDDato) 'idPiccoloElemento
                            TableFrequenzeEl.InsertDato(DataHT) 'mando insert
                        Else 'update
                            TableFrequenzeEl.UpdateDato(DataHT, DesiredFilter)
                        End If
                    End If
                End If
                objDlgFonoisolante.Dispose()

            Case eArcPiccoliElementiTi.Ambienti
                ' AltroAmbiente is read straight from the table called Name, using the integer
                ' from the row's Codice cell, and is handed to the shared Ambienti command.
                Dim AltroAmbienteString As String = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(eArcPiccoliElementiTi.Codice), TabHelper).Position).Value), 0, VariantType.String))

                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcPiccoliElementiTi.AltroAmbiente, vobjROw, AltroAmbienteString)

            Case eArcPiccoliElementiTi.PathFileIMG
                ' The image command is given the name of the table that TrovaTabella(0) returns.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcPiccoliElementiTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)

            Case eArcPiccoliElementiTi.Scheda
                ' The Scheda command passes -1 as the related field index and an empty string as
                ' its extra argument.
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "")

            Case eArcPiccoliElementiTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcPiccoliElementiTi.AltroAmbiente, vobjROw, "")
        End Select

    End Sub

    ''' <summary>
    ''' Only IndiceUnico has derived display text here, and any other key leaves the row untouched.
    ''' A value of 1 shows the single-index caption and anything else the frequency caption, the
    ''' same rule loadData uses.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry)

        If checkInt(objCurrent.Key) = eArcPiccoliElementiTi.IndiceUnico Then
            If checkInt(objCurrent.Value) = 1 Then
                CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
            Else
                CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
            End If
        End If

    End Sub

    ''' <summary>
    ''' The body is empty, so column visibility for this table never depends on the selected group
    ''' row.
    ''' </summary>
    Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As DataGridViewRow, ByVal vgrdElementi As System.Windows.Forms.DataGridView)

    End Sub


    ''' <summary>
    ''' ProvenienzaDati is checked only for presence: Nothing fails, while any other value passes,
    ''' DBNull.Value included. Every other field always passes.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Dim blnRetValue As Boolean

        Select Case vintcodiceCampo

            Case eArcPiccoliElementiTi.ProvenienzaDati
                If Not vobjValore Is Nothing Then
                    blnRetValue = True
                Else
                    blnRetValue = False
                End If
            Case Else
                blnRetValue = True
        End Select

        Return blnRetValue
    End Function
End Class
End Namespace

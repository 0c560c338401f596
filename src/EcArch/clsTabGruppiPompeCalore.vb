' Presents heat pump page records from the PompeCalore archive as grid rows, and handles viewing,
' inserting and validating them. createHelper fills mobjCaratterizzazione with one TabHelper per
' database column, keyed by field code, and builds the grid columns from that map. loadData
' depends on the filled map: it clones mobjRowTemplate for each reader record and uses each
' helper's column name and grid position to fill the cells. Coded fields (Impiego, Servizio,
' Combustibile) show text from creaStrImpieghi while the cell keeps the integer, and path fields
' show a yes/no text while the cell keeps the path. ShowDetailsForm and ShowInsertForm open
' frmDettagliGruppo over the same map, while ViewExecuteCommand and UpdateFieldDisplayValue act on
' single cells afterwards.
Imports Valvano.EcLib.Connection.DatabaseHelper
Imports Valvano.ECGrid
Imports ECApp
Imports Valvano.EcDitte
Imports Valvano.EcLib


Namespace EcArch
    ''' <summary>
    ''' Grid table for the heat pump catalogue pages in the PompeCalore database, one row
    ''' per page record.
    ''' </summary>
    Friend Class clsTabGruppiPompeCalore
        Inherits clsGenericTable

        ''' <summary>
        ''' All setup is passed to clsGenericTable: the database, the Gruppi table kind, the
        ''' archive, the window type, the read-only flag and the table name; this class keeps no
        ''' fields of its own.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            ' Nome della tabella con la definizione delle pagine
            MyBase.New(eArcDB.PompeCalore, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
        End Sub

        ''' <summary>
        ''' Rebuilds the field map from scratch, so a second call replaces the entries instead of
        ''' adding to them. The integer keys are later cast to eArcPompeCaloreTg in loadData,
        ''' ViewExecuteCommand and CheckDato, so each key has to equal the code of the field whose
        ''' column it names.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            ' Carica la configurazione della griglia per il tipo specificato
            mobjCaratterizzazione.Clear()

            'Id della marca
            'aggiunto campo X recuperare marca elemento se necessario
            mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))

            ''Pagina  
            mobjCaratterizzazione.Add(0, New TabHelper("Pagina", VariantType.Long, False, False, False))
            ' Codice 
            mobjCaratterizzazione.Add(1, New TabHelper("Ditta", VariantType.String, True, False, False))
            'Serie 
            mobjCaratterizzazione.Add(2, New TabHelper("Serie", VariantType.String, False, False, False))
            'Servizio 
            mobjCaratterizzazione.Add(3, New TabHelper("Servizio", VariantType.Integer, False, False, False))
            'TipoPompa
            mobjCaratterizzazione.Add(4, New TabHelper("TipoPompa", VariantType.Integer, False, False, False))
            'ModoFunz 
            mobjCaratterizzazione.Add(5, New TabHelper("ModoFunz", VariantType.Integer, False, False, False))
            'Combustibile 
            mobjCaratterizzazione.Add(6, New TabHelper("Combustibile", VariantType.Integer, False, False, False))
            'TipoSorgenteFredda 
            mobjCaratterizzazione.Add(7, New TabHelper("TipoSorgenteFredda", VariantType.Integer, False, False, False))
            'TipoSorgenteCalda 
            mobjCaratterizzazione.Add(8, New TabHelper("TipoSorgenteCalda", VariantType.Integer, False, False, False))
            ' Aggiornamento
            mobjCaratterizzazione.Add(9, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            ' Path del file immagine
            mobjCaratterizzazione.Add(10, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            'Scheda
            mobjCaratterizzazione.Add(11, New TabHelper("Scheda", VariantType.String, False, False, False))
            'Impiego
            mobjCaratterizzazione.Add(12, New TabHelper("Impiego", VariantType.Long, False, False, False))
            'NoteCombustibile
            mobjCaratterizzazione.Add(13, New TabHelper("NoteCombustibili", VariantType.String, False, False, False))
            ' Variante Combustibile Main
            mobjCaratterizzazione.Add(14, New TabHelper("CombustMain", VariantType.Integer, False, False, False))
            ' Path schemi
            mobjCaratterizzazione.Add(15, New TabHelper("Schema01", VariantType.String, False, False, False))
            ' Schema02 and Schema03 are treated as plain text columns. Only Schema01 gets the
            ' yes/no display in loadData, and only Schema01 opens the schema command in
            ' ViewExecuteCommand.
            mobjCaratterizzazione.Add(16, New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(17, New TabHelper("Schema03", VariantType.String, False, False, False))

            ' Crea le colonne
            createCols(eArcDB.PompeCalore, eArcTable.Gruppi)

            ' Imposta i campi non modificabili dall'utente
            If DataBase.ArcReadOnly = True Then
                ' The last-update field is locked only when DataBase.ArcReadOnly is set; otherwise
                ' it keeps the settings its TabHelper entry gave it.
                CampoReadOnly(eArcPompeCaloreTg.Ultimo_Aggiornamento, eDatoTabella.PosizioneRiga)
            End If

        End Sub

        ''' <summary>
        ''' Replaces the contents of Tuple with one new row per reader record, reading the reader to
        ''' its end without closing it. Each row starts as a clone of mobjRowTemplate, and the casts
        ''' to UecTextDataGridViewCell below rely on that template's cell types.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objCurrent As DictionaryEntry

            ' Clearing first means the rows reflect only this reader, not earlier loads.
            Tuple.Clear()
            ' Imposta i valori letti dal DB leggendo il valore da sostituire dall'array di configurazione
            Do While robjDBReader.Read()
                Dim objNewRow As DataGridViewRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

                'Ciclo tra tutti i campi da visualizzare
                Dim FieldEnum As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator()
                ' Fields are visited in whatever order the map's enumerator yields, not
                ' necessarily by field code.
                While FieldEnum.MoveNext()

                    objCurrent = DirectCast(FieldEnum.Current, DictionaryEntry)

                    ' A field with a negative grid position has no column, so its reader value is
                    ' never read for it.
                    If DirectCast(objCurrent.Value, TabHelper).Position < 0 Then Continue While ' Il campo non è visibile

                    'Valorizzo i campi letti da Db

                    Select Case CType(objCurrent.Key, eArcPompeCaloreTg)
                        ' For path fields the cell value holds the path, while the display shows
                        ' the strSi or strNo resource. The user therefore sees whether a file is
                        ' set, not where it is.
                        Case eArcPompeCaloreTg.PathFileIMG, eArcPompeCaloreTg.Scheda, eArcPompeCaloreTg.Schema01
                            ' DBNull and an empty string both count as no file. For example, a
                            ' Scheda column holding "" shows strNo and stores String.Empty, so the
                            ' cell value stays a string instead of DBNull.
                            If Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = String.Empty
                            End If

                        ' The integer from checkInt is used twice: as the stored cell value and as
                        ' the input creaStrImpieghi turns into the shown text.
                        Case eArcPompeCaloreTg.Impiego
                            ' Impiego
                            Dim strTestoImp As String = creaStrImpieghi(eArcDB.PompeCalore, 0, eArcPompeCaloreTg.Impiego, checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)))
                            CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = strTestoImp
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo))
                        ' Same split as Impiego, with the field code itself passed so
                        ' creaStrImpieghi builds the text for this field.
                        Case eArcPompeCaloreTg.Servizio
                            ' Servizio
                            CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PompeCalore, 0, CType(objCurrent.Key, eArcPompeCaloreTg), checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)))
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo))
                        ' The fuel text also depends on the main fuel variant, read straight from
                        ' the reader by the column name of the VarCombustibileMain entry. The map
                        ' therefore needs that entry, and the query must return its column even
                        ' when it has no grid position.
                        Case eArcPompeCaloreTg.Combustibile
                            ' Combustibile
                            CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PompeCalore, 0, CType(objCurrent.Key, eArcPompeCaloreTg), checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)), checkInt(robjDBReader(DirectCast(mobjCaratterizzazione(eArcPompeCaloreTg.VarCombustibileMain), TabHelper).NomeCampo)))
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo))
                        ' The heat pump type is stored like a plain field.
                        ' AbilitaCelleGruppoPompeCalore then receives the row while the field loop
                        ' is still running, so it sees only the cells filled by fields enumerated
                        ' earlier.
                        Case eArcPompeCaloreTg.TipoPompaCalore
                            ' Tipo pompa calore
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                            ' Posso modificare gli impieghi
                            AbilitaCelleGruppoPompeCalore(Me, objNewRow)

                        Case Else

                            ' Every other visible field, Schema02 and Schema03 included, stores
                            ' the reader value converted by checkNull according to the helper's
                            ' TipoCampo.
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                    End Select


                End While


                ' A row is added only once every field in the map has been visited.
                Tuple.Add(objNewRow)

            Loop

            Return
        End Sub

        ''' <summary>
        ''' Opens the detail window for the clicked page. The key is the Pagina cell's value, and
        ''' FiltraDati gets the filter "@" &amp; code &amp; "@=" &amp; key, so page 42 ends in
        ''' "@=42". The first record it returns fills the form. DettagliValvano is chosen when
        ''' DataBase.Valvano is set, DettagliUtente otherwise.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objInfo As System.Collections.Generic.List(Of System.Collections.Hashtable)

            Dim intKey As Integer
            Dim FormSer As frmDettagliGruppo
            Dim ret As Boolean = False
            'La chiave
            intKey = checkInt(vobjRow.Cells(CInt(infoTabella(eArcPompeCaloreTg.Pagina, eDatoTabella.PosizioneRiga))).Value)

            ' Recupera i valori del gruppo selezionato
            objInfo = FiltraDati("@" & eArcPompeCaloreTg.Pagina & "@=" & intKey, String.Empty)

            ' Carica i valori correnti nella finestra
            FormSer = New frmDettagliGruppo(eArcDB.PompeCalore, mobjCaratterizzazione, objInfo(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)
            ' True, which the caller reads as a request to refresh, comes only from OK on a
            ' writable archive. A read-only archive returns False even after OK.
            If FormSer.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
                ' Rinfresco
                ret = True
            End If
            ' The form is disposed on every path, since a form shown with ShowDialog is not
            ' disposed when it closes.
            FormSer.Dispose()
            Return ret
        End Function

        ''' <summary>
        ''' Opens the same window in Inserimento mode over an empty value table. On OK the entered
        ''' values are stored with InsertDato and written into vobjRow by UpdateView, and True is
        ''' returned. On cancel nothing is inserted and the row is left as it was.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim FormSer As frmDettagliGruppo
            Dim htbValori As Collections.Hashtable
            Dim ret As Boolean = False

            htbValori = New Collections.Hashtable
            ' Carica i valori correnti nella finestra
            FormSer = New frmDettagliGruppo(eArcDB.PompeCalore, mobjCaratterizzazione, htbValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If FormSer.ShowDialog = DialogResult.OK Then
                ' Copying Valori into a new Hashtable gives InsertDato and UpdateView a table
                ' owned here, apart from the form disposed just after. The copy is shallow, so the
                ' value objects themselves are shared.
                htbValori = New Collections.Hashtable(FormSer.Valori)
                'inserisco il nuovo dato e valorizzo il codice
                InsertDato(htbValori, -1, -1)
                'aggiorno la vista
                UpdateView(vobjRow, htbValori)
                'imposto il valore di ritorno
                ret = True
            End If
            FormSer.Dispose()
            Return ret
        End Function


        ''' <summary>
        ''' Maps a clicked field code to a standard view command, with the row passed along.
        ''' Servizio and Combustibile reuse the Impieghi command and differ from Impiego only by the
        ''' title resource they pass. Codes with no case, Schema02 and Schema03 among them, do
        ''' nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Select Case CType(vintCampo, eArcPompeCaloreTg)

                Case eArcPompeCaloreTg.Ditta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

                Case eArcPompeCaloreTg.Ultimo_Aggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

                Case eArcPompeCaloreTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

                ' In this branch CInt(PathFileIMG) equals vintCampo, so the same code reaches
                ' StandardViewCommands as in the other cases.
                Case eArcPompeCaloreTg.PathFileIMG
                    StandardViewCommands(eViewCommand.IMG, CInt(eArcPompeCaloreTg.PathFileIMG), -1, vobjRow)

                Case eArcPompeCaloreTg.Impiego
                    ' Impiego
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)


                Case eArcPompeCaloreTg.Servizio
                    'servizio
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", My.Resources.strServizi)


                Case eArcPompeCaloreTg.Combustibile
                    'combustibile
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", My.Resources.strCombustibili)

                Case eArcPompeCaloreTg.Schema01 'Path schema
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)

                ' Unlisted codes end here and no command runs.
                Case Else
            End Select


        End Sub

        ''' <summary>
        ''' Recomputes the shown text of one cell after its value changed. objCurrent pairs a field
        ''' code with the new value. Only Servizio and Combustibile are recomputed; the display of
        ''' any other field is left as it is.
        ''' </summary>
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            If CheckInt(objCurrent.Key) = eArcPompeCaloreTg.Servizio Then
                CType(vobjRow.Cells(DirectCast(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PompeCalore, 0, CheckInt(objCurrent.Key), CheckInt(objCurrent.Value))
            ElseIf CheckInt(objCurrent.Key) = eArcPompeCaloreTg.Combustibile Then
                ' Unlike loadData, the main fuel variant comes from the row's own
                ' VarCombustibileMain cell, so that cell must already hold the current variant
                ' before this runs.
                CType(vobjRow.Cells(DirectCast(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.PompeCalore, 0, CheckInt(objCurrent.Key), CheckInt(objCurrent.Value), CheckInt(DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(eArcPompeCaloreTg.VarCombustibileMain), TabHelper).Position), UecTextDataGridViewCell).Value))
            End If

            Return
        End Sub

        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                ' Tree nodes come from the base class's createNode. This table passes 0 as the
                ' fourth argument, where the radiator table passes its Modello field code.
                Return createNode(1, -1, 0, 0, False)
            End Get
        End Property

        ''' <summary>
        ''' Returns whether a value is acceptable for the given field code.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Dim ret As Boolean

            Select Case CType(vintcodiceCampo, eArcPompeCaloreTg)
                ' For the type, source and operating-mode fields, any non-Nothing value passes,
                ' including 0, an empty string or DBNull.Value. Only a missing value fails.
                Case eArcPompeCaloreTg.TipoPompaCalore, eArcPompeCaloreTg.TipoSorgenteCalda, eArcPompeCaloreTg.TipoSorgenteFredda, eArcPompeCaloreTg.ModoFunzionamento
                    If Not vobjValore Is Nothing Then
                        ret = True
                    Else
                        ret = False
                    End If
                ' Fuel and service must convert to a positive integer: 3 passes, while 0 or -1
                ' fails.
                Case eArcPompeCaloreTg.Combustibile, eArcPompeCaloreTg.Servizio
                    If CheckInt(vobjValore) > 0 Then
                        ret = True
                    Else
                        ret = False
                    End If
                ' Any other field code is accepted without a check.
                Case Else
                    ret = True
            End Select
            Return ret
        End Function

    End Class
End Namespace

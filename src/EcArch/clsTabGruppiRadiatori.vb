' Presents radiator page records from the Radiatori archive as grid rows, and handles viewing,
' inserting and validating them. createHelper maps each field code to a TabHelper naming its
' database column and then builds the grid columns from that map. loadData clones mobjRowTemplate
' for every reader record and fills the cells through the same map. Path fields show a yes/no text
' while the cell keeps the path, and Impiego shows the text from creaStrImpieghi while the cell
' keeps its integer code. ShowDetailsForm and ShowInsertForm open frmDettagliGruppo over the map,
' and CheckDato accepts every value.
Imports Valvano.EcLib.Connection.DatabaseHelper
Imports Valvano.ECGrid
Imports ECApp
Imports Valvano.EcDitte
Imports Valvano.EcLib


Namespace EcArch
    ''' <summary>
    ''' Grid table for the radiator catalogue pages in the Radiatori database, one row per page
    ''' record.
    ''' </summary>
    Friend Class clsTabGruppiRadiatori
        Inherits clsGenericTable

        ''' <summary>
        ''' All setup is passed to clsGenericTable with the Radiatori database, the Gruppi table
        ''' kind and the table name; this class holds no state of its own.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            ' Nome della tabella con la definizione delle pagine
            MyBase.New(eArcDB.Radiatori, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
        End Sub

        ''' <summary>
        ''' Clearing first lets a second call rebuild the map instead of adding to it. Keys are
        ''' eArcRadiatTg codes, and loadData and ViewExecuteCommand cast them back to that type to
        ''' choose their handling.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            ' Carica la configurazione della griglia per il tipo specificato
            mobjCaratterizzazione.Clear()

            ' Numero della pagina del radiatore
            ' Usato solo per motivi di ordinamento, il valore non è visualizzato in griglia
            mobjCaratterizzazione.Add(eArcRadiatTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
            ' Aggiornamento
            mobjCaratterizzazione.Add(eArcRadiatTg.Ultimo_Aggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            ' IDMarca is keyed by the literal -1 rather than a field code, so no named branch in
            ' loadData, ViewExecuteCommand or CheckDato matches it; it can only reach their
            ' default paths.
            mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))
            ' Path del file immagine
            mobjCaratterizzazione.Add(eArcRadiatTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            ' Materiale
            mobjCaratterizzazione.Add(eArcRadiatTg.Materiale, New TabHelper("Materiale", VariantType.String, False, False, False))
            ' Modello
            mobjCaratterizzazione.Add(eArcRadiatTg.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
            ' Codice 
            mobjCaratterizzazione.Add(eArcRadiatTg.Ditta, New TabHelper("Ditta", VariantType.String, True, False, False))
            ' Scheda
            mobjCaratterizzazione.Add(eArcRadiatTg.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
            ' Impiego
            mobjCaratterizzazione.Add(eArcRadiatTg.Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))
            ' Path schemi
            mobjCaratterizzazione.Add(eArcRadiatTg.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
            ' Schema02 and Schema03 are handled as plain text in loadData; only Schema01 gets the
            ' yes/no display and the schema command.
            mobjCaratterizzazione.Add(eArcRadiatTg.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRadiatTg.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

            ' Crea le colonne
            createCols(eArcDB.Radiatori, eArcTable.Gruppi)

            ' Imposta i campi non modificabili dall'utente
            If DataBase.ArcReadOnly = True Then
                ' The last-update field is locked only for a read-only archive.
                CampoReadOnly(eArcRadiatTg.Ultimo_Aggiornamento, eDatoTabella.PosizioneRiga)
            End If

        End Sub

        ''' <summary>
        ''' Replaces Tuple with one row per reader record, each cloned from mobjRowTemplate and
        ''' filled field by field through the map. The reader is read to its end and not closed
        ''' here.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objCurrent As DictionaryEntry

            ' Clearing first keeps rows from an earlier load out of the result.
            Tuple.Clear()
            ' Imposta i valori letti dal DB leggendo il valore da sostituire dall'array di configurazione
            Do While robjDBReader.Read()
                Dim objNewRow As DataGridViewRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

                'Ciclo tra tutti i campi da visualizzare
                Dim FieldEnum As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator()
                ' Fields are visited in the map's enumeration order, not necessarily by field
                ' code.
                While FieldEnum.MoveNext()

                    objCurrent = DirectCast(FieldEnum.Current, DictionaryEntry)

                    ' A field with a negative grid position has no column, so its reader value is
                    ' skipped.
                    If DirectCast(objCurrent.Value, TabHelper).Position < 0 Then Continue While ' Il campo non è visibile

                    'Valorizzo i campi letti da Db

                    Select Case CType(objCurrent.Key, eArcRadiatTg)
                        ' The cell keeps the path, while the display shows only the strSi or strNo
                        ' resource.
                        Case eArcRadiatTg.PathFileIMG, eArcRadiatTg.Scheda, eArcRadiatTg.Schema01
                            ' DBNull and "" both count as no file. For example, an empty
                            ' PathFileIMG shows strNo and stores String.Empty, so the cell never
                            ' holds DBNull.
                            If Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = String.Empty
                            End If

                        ' The integer from checkInt is both the stored value and the input
                        ' creaStrImpieghi turns into the shown text.
                        Case eArcRadiatTg.Impiego
                            ' Impiego
                            CType(objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Radiatori, 0, eArcRadiatTg.Impiego, checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo)))
                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkInt(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo))
                        ' Every other visible field, Materiale and Modello included, stores the
                        ' reader value converted by checkNull according to the helper's TipoCampo.
                        Case Else

                            objNewRow.Cells(DirectCast(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(DirectCast(objCurrent.Value, TabHelper).NomeCampo), DirectCast(objCurrent.Value, TabHelper).TipoCampo)
                    End Select


                End While


                ' A row is added only after every field in the map has been visited.
                Tuple.Add(objNewRow)

            Loop

            Return
        End Sub

        ''' <summary>
        ''' Opens the detail window for the clicked page. The key comes from the Pagina cell,
        ''' FiltraDati receives "@" &amp; code &amp; "@=" &amp; key, and the first record returned
        ''' fills the form. The detail type is DettagliValvano when DataBase.Valvano is set,
        ''' DettagliUtente otherwise.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim objInfo As System.Collections.Generic.List(Of System.Collections.Hashtable)

            Dim intKey As Integer
            Dim FormSer As frmDettagliGruppo
            Dim ret As Boolean = False
            'La chiave
            intKey = CheckInt(vobjRow.Cells(CInt(infoTabella(eArcRadiatTg.Pagina, eDatoTabella.PosizioneRiga))).Value)

            ' Recupera i valori del gruppo selezionato
            objInfo = FiltraDati("@" & eArcRadiatTg.Pagina & "@=" & intKey, String.Empty)

            ' Carica i valori correnti nella finestra
            FormSer = New frmDettagliGruppo(eArcDB.Radiatori, mobjCaratterizzazione, objInfo(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)
            ' True, which the caller reads as a request to refresh, comes only from OK on a
            ' writable archive.
            If FormSer.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
                ' Rinfresco
                ret = True
            End If
            ' Disposed on every path, since ShowDialog leaves the form undisposed.
            FormSer.Dispose()
            Return ret
        End Function

        ''' <summary>
        ''' Opens the window in Inserimento mode over an empty table. On OK the values are stored
        ''' with InsertDato, written into vobjRow with UpdateView, and True is returned. On cancel
        ''' the row is untouched.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim FormSer As frmDettagliGruppo
            Dim htbValori As Collections.Hashtable
            Dim ret As Boolean = False

            htbValori = New Collections.Hashtable
            ' Carica i valori correnti nella finestra
            FormSer = New frmDettagliGruppo(eArcDB.Radiatori, mobjCaratterizzazione, htbValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If FormSer.ShowDialog = DialogResult.OK Then
                ' A shallow copy of Valori, so the inserted table no longer depends on the form
                ' disposed below.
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
        ''' Maps a clicked field code to a standard view command. Codes with no case, such as
        ''' Materiale, Modello, Schema02 and Schema03, do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Select Case CType(vintCampo, eArcRadiatTg)

                Case eArcRadiatTg.Ditta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

                Case eArcRadiatTg.Ultimo_Aggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

                Case eArcRadiatTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

                Case eArcRadiatTg.PathFileIMG
                    StandardViewCommands(eViewCommand.IMG, CInt(eArcRadiatTg.PathFileIMG), -1, vobjRow)

                Case eArcRadiatTg.Impiego
                    ' Impiego
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)

                Case eArcRadiatTg.Schema01 'Path schema
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)

            End Select

        End Sub

        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                ' Tree nodes come from the base class's createNode, with the Modello field code as
                ' the fourth argument.
                Return createNode(1, -1, 0, eArcRadiatTg.Modello, False)
            End Get
        End Property

        ''' <summary>
        ''' The Select holds only Case Else, so every value is accepted for every field code,
        ''' Nothing included.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Dim ret As Boolean

            Select Case CType(vintcodiceCampo, eArcRadiatTg)
                Case Else
                    ret = True
            End Select
            Return ret
        End Function

    End Class

End Namespace

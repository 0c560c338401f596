' Turns one archive table of the database into grid rows, and runs the detail, insert and per-cell
' view commands for those rows. createHelper fills mobjCaratterizzazione with one field descriptor
' per enum key, then builds the columns. loadData, the two forms and ViewExecuteCommand all read
' that same map, so createHelper has to run before any of them. loadData skips descriptors whose
' Position is negative and fills Tuple and RowHeaderColumn. The two form methods hand the map and
' a Hashtable of values to frmDettagliElemento.
#Region " Imports "

Imports EcLib2.ECTypes
Imports EcArch.clsGenericElementsTable
Imports EcArch.modUtility
Imports System.Windows.Forms
Imports EcLib2
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.EDSL
#End Region

Namespace EcArch
    Friend Class clsTabElementiValvInt
        Inherits clsGenericElementsTable
        ''' <summary>
        ''' Fixes the database and table for the base class, and passes String.Empty as the base
        ''' constructor's last argument.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                   ByVal vobjTipoFinestra As eCodFinestra, _
                   ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.ValvoleIntercettazione, _
                      eArcTable.Elementi, _
                      robjArchivio, _
                      vobjTipoFinestra, _
                      vblnAllReadOnly, _
                      String.Empty)
        End Sub
        ''' <summary>
        ''' Each descriptor pairs a database field name with the VariantType that loadData uses to
        ''' convert it. Codice and Pagina are Long, Ambienti and FuoriProduzione are Integer, the
        ''' DP_, Exp_ and Q_ fields are Single, and the rest, Prezzo and Diametro included, are
        ''' String.
        ''' </summary>
        Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)
            ' Clearing first lets this method run again, because otherwise Add would meet keys
            ' that are already present.
            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(eArcValvIntTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Diametro, New TabHelper("Diametro", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.DP_Gasolio, New TabHelper("DP_Gasolio", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.DP_GPL, New TabHelper("DP_GPL", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.DP_Metano, New TabHelper("DP_Metano", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.DP_OlioComb, New TabHelper("DP_OlioComb", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Exp_Gasolio, New TabHelper("Exp_Gasolio", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Exp_GPL, New TabHelper("Exp_GPL", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Exp_Metano, New TabHelper("Exp_Metano", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Exp_OlioComb, New TabHelper("Exp_OlioComb", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Q_Gasolio, New TabHelper("Q_Gasolio", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Q_GPL, New TabHelper("Q_GPL", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Q_Metano, New TabHelper("Q_Metano", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Q_OlioComb, New TabHelper("Q_OlioComb", VariantType.Single, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Note, New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Descrizione, New TabHelper("Descrizione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcValvIntTi.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))
            ' Columns are built only after every descriptor is registered.
            createCols(eArcDB.ValvoleIntercettazione, eArcTable.Elementi)
        End Sub

        ''' <summary>
        ''' Builds one grid row per record the reader returns. Reading the reader to the end
        ''' consumes it.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim row As DataGridViewRow
            Dim blnFuoriProduzione As Boolean = False
            ' Both lists are emptied so that a reload replaces the previous rows instead of
            ' appending to them.
            Tuple.Clear()
            RowHeaderColumn.Clear()

            ' The header label goes in first, so RowHeaderColumn always has one entry more than
            ' Tuple. For example, 3 records give 4 header entries and 3 rows.
            RowHeaderColumn.Add(My.Resources.strCod)
            While robjDBReader.Read()
                ' Every row is cloned from the template so that all rows share its cell types,
                ' which the UecTextDataGridViewCell casts below depend on.
                row = CType(mobjRowTemplate.Clone(), DataGridViewRow)
                RowHeaderColumn.Add(checkString(robjDBReader("Codice")))


                'elemento fuori rpoduzione evidenzio la riga in grigio
                blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

                For Each kv As DictionaryEntry In mobjCaratterizzazione
                    ' Descriptors without a column have a negative Position and are left out of
                    ' the row.
                    If CType(kv.Value, TabHelper).Position >= 0 Then

                        Select Case CInt(kv.Key)
                            'valori in base alla tipologia dell'ambiente
                            Case eArcValvIntTi.Ambienti
                                ' Ambienti shows text built from its integer value together with
                                ' AltroAmbiente, which is read by field name even when it has no
                                ' column of its own. The cell Value keeps the converted raw field.
                                CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = _
                                    creaStrAmbienti(checkInt(robjDBReader(CType(kv.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).Value = _
                                    checkNull(robjDBReader(CType(kv.Value, TabHelper).NomeCampo), CType(kv.Value, TabHelper).TipoCampo)


                            ' These four fields show only yes or no. Schema02 and Schema03 are not
                            ' in this list, so they fall through to Case Else and show their raw
                            ' value.
                            Case eArcValvIntTi.Note, eArcValvIntTi.PathFileIMG, _
                                 eArcValvIntTi.Scheda, eArcValvIntTi.Schema01

                                ' A field that is DBNull and a field that is empty text both show
                                ' strNo with an empty Value. Any other content shows strSi and
                                ' keeps the content in Value.
                                If Not (robjDBReader(CType(kv.Value, TabHelper).NomeCampo) Is DBNull.Value) AndAlso Not robjDBReader(CType(kv.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(kv.Value, TabHelper).NomeCampo)
                                Else
                                    CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(row.Cells(CType(kv.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' Every other field is stored as its value converted to the
                                ' descriptor's TipoCampo.
                                row.Cells(CType(kv.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(kv.Value, TabHelper).NomeCampo), CType(kv.Value, TabHelper).TipoCampo)
                        End Select

                        ' Colours are set per cell, so only the positioned cells of a record out
                        ' of production get the highlight.
                        SetCellColors(row.Cells(CType(kv.Value, TabHelper).Position), blnFuoriProduzione)

                    End If
                Next

                ' The row is added only after all of its cells are filled.
                Tuple.Add(row)
            End While

        End Sub

        ''' <summary>
        ''' Finds the record's Codice through the row position that infoTabella reports, loads that
        ''' record with SelectDato and opens it in the detail form.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, _
                                                              vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean


            Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(CInt(eArcValvIntTi.Codice), eDatoTabella.PosizioneRiga))).Value)
            Dim blnDataSaved As Boolean = False
            ' Only the first item SelectDato returns is used as the form's values.
            Dim tblValori As Hashtable = SelectDato(intCodice).Item(0)

            ' DataBase.Valvano decides whether the form opens in DettagliValvano mode or
            ' DettagliUtente mode.
            Dim frmTmp As New frmDettagliElemento(eArcDB.ValvoleIntercettazione, mobjCaratterizzazione, _
                                                  tblValori, CInt(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente)), vintIDDitta, vobjGridElementi)


            ' Closing with OK counts as saved only when the archive is not read-only.
            If frmTmp.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnDataSaved = True
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            frmTmp.Dispose()

            Return blnDataSaved
        End Function

        ''' <summary>
        ''' Asks NuovaChiave for a new key. If the key is not positive, no form opens and the method
        ''' returns False.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, vintIDGruppo As Integer, _
                                                             ByVal vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
            Dim frmTmp As frmDettagliElemento
            Dim tblValori As New Hashtable
            Dim blnDataSaved As Boolean = False
            Dim lngNewKey As Integer = NuovaChiave

            If lngNewKey > 0 Then
                ' The form starts with Codice set to the new key and Pagina set to the group id.
                ' For example, key 57 and group 4 seed {Codice: 57, Pagina: 4}.
                tblValori(CInt(eArcValvIntTi.Codice)) = lngNewKey
                tblValori(CInt(eArcValvIntTi.Pagina)) = vintIDGruppo

                frmTmp = New frmDettagliElemento(eArcDB.ValvoleIntercettazione, mobjCaratterizzazione, _
                                             tblValori, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

                If frmTmp.ShowDialog = DialogResult.OK Then
                    ' The form's values are copied into a new Hashtable before the form is
                    ' disposed, and the copy is used to insert the record and refresh vobjRow.
                    tblValori = New Hashtable(frmTmp.Valori)
                    InsertDato(tblValori)
                    UpdateView(vobjRow, tblValori)
                    blnDataSaved = True
                End If
                frmTmp.Dispose()
            End If

            Return blnDataSaved

        End Function

        ''' <summary>
        ''' Sends a command on a cell to the standard view handler according to the field it belongs
        ''' to. Fields not listed here do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjRow As DataGridViewRow, _
                                                ByVal vobjGruppiRow As DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As UecDataGridView = Nothing)

            Dim strValue As String

            Select Case CType(vintCampo, eArcValvIntTi)
                Case eArcValvIntTi.Ambienti
                    ' AltroAmbiente is read again from the database for the row's Codice. The code
                    ' passes through checkInt and CStr, so the SQL gets a plain number, for
                    ' example "where codice=12".
                    strValue = checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, _
                                                                      "select AltroAmbiente from " & Name & " where codice=" & CStr(checkInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(eArcValvIntTi.Codice), TabHelper).Position).Value)), _
                                                      0, VariantType.String))
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcValvIntTi.AltroAmbiente, vobjRow, strValue)

                Case eArcValvIntTi.PathFileIMG


                    ' The image command receives the name of the first table that
                    ' DataBase.TrovaTabella returns.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, eArcValvIntTi.AltroAmbiente, vobjRow, _
                                         DataBase.TrovaTabella(0).Name)



                Case eArcValvIntTi.Note
                    ' The Note and Scheda commands pass AltroAmbiente as the related field and an
                    ' empty value.
                    StandardViewCommands(eViewCommand.Note, vintCampo, eArcValvIntTi.AltroAmbiente, vobjRow, String.Empty)

                Case eArcValvIntTi.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcValvIntTi.AltroAmbiente, vobjRow, String.Empty)

                Case eArcValvIntTi.Schema01
                    ' Schema01 is the only command that passes NoViewCommand as the related field.
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, eArcValvIntTi.NoViewCommand, vobjRow, String.Empty)

            End Select

        End Sub


        ''' <summary>
        ''' No per-field validation is done: every value is accepted for every field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function


    End Class





End Namespace

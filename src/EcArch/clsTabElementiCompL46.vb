' Builds the grid rows for the element table of the CompL46 archive, and handles its detail,
' insert and command actions. createHelper registers one TabHelper per field in
' mobjCaratterizzazione, keyed by the eArcCompL46Ti value, and then calls createCols. The loading,
' form and command methods all look fields up in that map by the same Integer key. The field set
' has no Dato or Schema entries.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabElementiCompL46
    Inherits clsGenericElementsTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.CompL46, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub


    ''' <summary>
    ''' Clears the map, then registers the sixteen fields, each with three False flags. The window
    ''' type argument is not read.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.AltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Ambienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Certificazione), New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Codice), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Descrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.FuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Misura), New TabHelper("Misura", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Modello), New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Norme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Note), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Prezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Costo), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCompL46Ti.Serie), New TabHelper("Serie", VariantType.String, False, False, False))

        createCols(eArcDB.CompL46, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Clears Tuple and RowHeaderColumn and then adds one cloned template row per record.
    ''' RowHeaderColumn gets the code label first and then one code per record.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
        Dim objNewRow As DataGridViewRow

        Dim FuoriProd As Boolean = False
        Tuple.Clear()
        RowHeaderColumn.Clear()
        'Per ogni riga presente a DB
        'devo caricare una nuova riga di datagrid

        RowHeaderColumn.Add(My.Resources.strCod)
        While robjDBReader.Read() = True
            'popolo la riga con i dati che ho appena estratto dal DB
            objNewRow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader(eArcCompL46Ti.Codice.ToString())))

            ' The out-of-production flag is computed per record and passed to SetCellColors for
            ' each visible cell.
            FuoriProd = CheckFuoriProduzione(checkInt(robjDBReader(eArcCompL46Ti.FuoriProduzione.ToString())))

            For Each di As DictionaryEntry In mobjCaratterizzazione
                With CType(di.Value, TabHelper)
                    ' Helpers with a negative Position have no cell and are skipped.
                    If CType(.Position, Integer) >= 0 Then
                        Select Case CType(di.Key, eArcCompL46Ti)
                            Case eArcCompL46Ti.Ambienti
                                ' Shows text built from Ambienti and AltroAmbiente, while Value
                                ' keeps the converted Ambienti value.
                                CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(.NomeCampo)), checkString(robjDBReader(eArcCompL46Ti.altroambiente.ToString)))
                                CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(.NomeCampo), .TipoCampo)
                            ' These three fields show the yes or no resource. Empty text and
                            ' DBNull both show No with an empty Value, and otherwise Value keeps
                            ' the text.
                            Case eArcCompL46Ti.PathFileIMG, eArcCompL46Ti.Scheda, eArcCompL46Ti.Note
                                If robjDBReader(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(.NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = robjDBReader(.NomeCampo)
                                Else
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objNewRow.Cells(.Position), UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' checkNull converts the value according to the helper's
                                ' TipoCampo.
                                objNewRow.Cells(.Position).Value = checkNull(robjDBReader(.NomeCampo), .TipoCampo)
                        End Select
                        SetCellColors(objNewRow.Cells(.Position), FuoriProd)
                    End If
                End With

            Next
            Tuple.Add(objNewRow)
        End While
    End Sub


    ''' <summary>
    ''' Loads the first record matching the row's Codice and opens the detail form in Valvano or
    ''' user mode. It returns True only on OK when the archive is not read-only.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(vobjRow As DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        Dim intNewDBPosizione As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompL46Ti.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim FrmDettagli As frmDettagliElemento

        Dim AggiornaMovimento As Boolean = False
        Dim Hash As Hashtable = SelectDato(intNewDBPosizione)(0)
        FrmDettagli = New frmDettagliElemento(eArcDB.CompL46, mobjCaratterizzazione, Hash, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        If FrmDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            AggiornaMovimento = True
        End If
        FrmDettagli.Dispose()
        Return AggiornaMovimento

    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim Hash As Hashtable = New Hashtable
        Dim FrmDettagli As frmDettagliElemento
        Dim AggiornaMovimento As Boolean = False

        ' A key of zero or less skips the form, and the method returns False.
        Dim intNewKey As Integer = NuovaChiave()
        If intNewKey > 0 Then
            Hash(CInt(eArcCompL46Ti.Codice)) = intNewKey
            ' Pagina is prefilled with the group id, so the new element is created under the
            ' current group.
            Hash(CInt(eArcCompL46Ti.Pagina)) = vintIDGruppo

            FrmDettagli = New frmDettagliElemento(eArcDB.CompL46, mobjCaratterizzazione, Hash, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If FrmDettagli.ShowDialog() = DialogResult.OK Then

                ' The form's values are copied before InsertDato and UpdateView, because the form
                ' is disposed afterwards.
                Hash = New Hashtable(FrmDettagli.Valori)
                InsertDato(Hash)
                UpdateView(vobjRow, Hash)

                AggiornaMovimento = True
            End If
            FrmDettagli.Dispose()

        End If
        Return AggiornaMovimento
    End Function

#Region "Gestione Comandi "
    'Esegue richiesta di comando
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, vobjROw As DataGridViewRow, vobjGRuppiRow As DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Dim strStringa As String
        ' Only Ambienti, PathFileIMG, Note and Scheda have commands, and other fields do nothing.
        Select Case CType(vintCampo, eArcCompL46Ti)
            Case eArcCompL46Ti.Ambienti

                ' AltroAmbiente is re-read from the table named Me.Name for the row's code.
                ' Non-numeric code text becomes 0 through Val.
                strStringa = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Me.Name & " where codice=" & CLng(Val(checkString(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcCompL46Ti.Codice)), TabHelper).Position).Value))), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcCompL46Ti.Altroambiente, vobjROw, strStringa)

            Case eArcCompL46Ti.PathFileIMG
                ' The image command receives the name of the archive's first table.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcCompL46Ti.Altroambiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcCompL46Ti.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcCompL46Ti.Altroambiente, vobjROw)

            Case eArcCompL46Ti.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcCompL46Ti.Altroambiente, vobjROw)

        End Select

    End Sub
#End Region


    ''' <summary>
    ''' Every value is accepted for every field.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

' Maps each column of the page table to a field code, builds the grid columns from that map, and
' fills grid rows from a data reader. The map in mobjCaratterizzazione is shared by every method:
' createHelper fills it, its Position values decide which fields loadData writes, and the detail
' and insert forms receive the same map. loadData shows the attachment paths and the CalcPerdite
' flag as yes/no text and the Impiego number as a descriptive string, while each cell's Value
' keeps the underlying data. Clicks on a field go to a standard view command, and the two dialogs
' return a Boolean telling the caller whether the grid should be refreshed.
Namespace EcArch
    ''' <summary>
    ''' Grid handler for the PAGINE table of the Vari database. It lists groups of
    ''' miscellaneous devices with the company name, the attachment flags, the Impiego value and the
    ''' CalcPerdite flag.
    ''' </summary>
    Friend Class clsTabGruppiVari
        Inherits clsGenericTable


#Region "Inizializzazione"
        ''' <summary>
        ''' Passes the Vari database and Gruppi table codes and the table name PAGINE to the base
        ''' constructor, with no work of its own.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(EcDitte.eArcDB.Vari, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
        End Sub
        ''' <summary>
        ''' Costruisce il set dei campi caratterizzanti la tabella
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
            'Per ogni campo indico la proprietà del suo oggetto di rappresentazione
            mobjCaratterizzazione.Clear()
            'Nome Campo
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.Tipo, New TabHelper("Tipo", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.Pagina, New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.IDMarca, New TabHelper("IDMarca", VariantType.Long))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
            ' The field name Ditta matches the ditta column selected from the company table in the
            ' query below, and this is the only entry built with the third argument set to True.
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.NomeDitta, New TabHelper("Ditta", VariantType.String, True))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.Scheda, New TabHelper("Scheda", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.Impiego, New TabHelper("Impiego", VariantType.Long))
            mobjCaratterizzazione.Add(EcDitte.eArcVariTg.CalcPerdite, New TabHelper("CalcPerdite", VariantType.Boolean))

            ' Joins each page row to the company table by matching idmarca to codice through a
            ' where condition, so a page whose idmarca has no matching codice does not appear in
            ' the result.
            Me.mstrJoinedTables = "select * from " & Me.Name & ", (select codice,ditta from " & NomeDitta & ") as c where " & Me.Name & ".idmarca=c.codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

            ' Called only after every field has been added to the map; loadData afterwards writes
            ' only the fields whose helper Position is zero or more.
            createCols(EcDitte.eArcDB.Vari, EcDitte.eArcTable.Gruppi)

            ' In a read-only archive the update date and the CalcPerdite flag are locked by their
            ' position in the row.
            If DataBase.ArcReadOnly Then
                CampoReadOnly(EcDitte.eArcVariTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
                CampoReadOnly(EcDitte.eArcVariTg.CalcPerdite, eDatoTabella.PosizioneRiga)
            End If
        End Sub
#End Region

#Region "Form"
        ''' <summary>
        ''' Rebuilds Tuple from scratch: each record read becomes a clone of the row template, and
        ''' each mapped field with a Position of zero or more fills one cell, while fields with a
        ''' negative Position have no cell and are skipped.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Me.Tuple.Clear()
            While robjDBReader.Read
                Dim mobjRow As DataGridViewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)
                'Visualizzo campi filtrati
                For Each mobjItem As DictionaryEntry In mobjCaratterizzazione
                    If CType(mobjItem.Value, TabHelper).Position >= 0 Then
                        'carattarizzo la visualizzazione
                        Select Case CType(mobjItem.Key, EcDitte.eArcVariTg)

                            ' Attachment fields show Si when the column holds non-empty text and
                            ' No otherwise; Value keeps the path itself, or an empty string for
                            ' both DBNull and empty text, so code reading the cell sees a single
                            ' empty form.
                            Case EcDitte.eArcVariTg.PathFileIMG, EcDitte.eArcVariTg.Scheda
                                If Not robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo)
                                Else
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' DisplayValue gets the yes/no text, while Value keeps the flag as
                            ' returned by checkNull for the field type, so the shown text and the
                            ' stored value are held separately.
                            Case EcDitte.eArcVariTg.CalcPerdite
                                If CType(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo), Boolean) Then
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                Else
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                End If
                                'Visualizzo campi filtrati
                                CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkNull(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo), CType(mobjItem.Value, TabHelper).TipoCampo)
                            ' The displayed text comes from creaStrImpieghi, which is passed 16, 0
                            ' and 5 and then the integer code (the Vasi handler passes 11 instead
                            ' of 16); Value keeps the integer itself.
                            Case EcDitte.eArcVariTg.Impiego
                                CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(16, 0, 5, modUtility.checkInt(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo)))
                                CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkInt(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo))
                            ' Every other field with a cell, such as Pagina or the company name,
                            ' is stored as checkNull returns it for its declared type, with no
                            ' separate display text.
                            Case Else
                                'Visualizzo campi filtrati
                                mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo), CType(mobjItem.Value, TabHelper).TipoCampo)
                        End Select


                    End If
                Next
                ' The row is added only after all its cells are set, so Tuple holds one row per
                ' record, in reader order.
                Me.Tuple.Add(mobjRow)
            End While
        End Sub
        ''' <summary>
        ''' apre la scheda dettaglio se premuto su uno dei campi nascosti
        ''' </summary>
        ''' <param name="vobjRow"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim intPos As Integer
            Dim lstRis As List(Of Hashtable)
            intPos = modUtility.checkInt(vobjRow.Cells(infoTabella(EcDitte.eArcVariTg.Pagina, eDatoTabella.PosizioneRiga)).Value)
            Dim blnRefresh As Boolean = False
            ' The filter has the form @code@=value: a Pagina cell of 12 gives @, then the Pagina
            ' field code, then @=12.
            lstRis = FiltraDati("@" & EcDitte.eArcVariTg.Pagina & "@=" & intPos, String.Empty)
            ' The detail mode follows DataBase.Valvano.
            Dim frmMyform As New frmDettagliGruppo(EcDitte.eArcDB.Vari, mobjCaratterizzazione, lstRis.Item(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' A refresh is requested only when the dialog ends with OK and the archive is
            ' writable; Cancel, or OK on a read-only archive, returns False, and ShowDialog is on
            ' the left so the dialog is shown in every case.
            If frmMyform.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnRefresh = True
            End If
            ' The modal form is disposed here because ShowDialog does not dispose the form when it
            ' closes.
            frmMyform.Dispose()

            Return blnRefresh
        End Function
        ''' <summary>
        ''' Apre la maschera in inserimento e aggiorna i dati dopo la conferma
        ''' </summary>
        ''' <param name="vobjRow"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim mhstDatiNuovi As New Hashtable
            Dim mfrmInsForm As frmDettagliGruppo
            Dim blnRefresh As Boolean = False

            ' The form starts from an empty Hashtable in insert mode, sharing the field map and
            ' the grid of the clicked row.
            mfrmInsForm = New frmDettagliGruppo(EcDitte.eArcDB.Vari, Me.mobjCaratterizzazione, mhstDatiNuovi, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If mfrmInsForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The entries of Valori are copied into a new Hashtable before the form is
                ' disposed below, so InsertDato and UpdateView work on a table of their own.
                mhstDatiNuovi = New Hashtable(mfrmInsForm.Valori)
                ' The None codes for database and table are passed as they stand, and UpdateView
                ' then writes the same values into the row received ByRef.
                Me.InsertDato(mhstDatiNuovi, EcDitte.eArcDB.None, EcDitte.eArcTable.None)

                'aggiorna dati visualizzati
                Me.UpdateView(vobjRow, mhstDatiNuovi)

                ' Unlike ShowDetailsForm, a confirmed insert returns True without checking
                ' ArcReadOnly.
                blnRefresh = True


            End If
            mfrmInsForm.Dispose()
            Return blnRefresh
        End Function
        ''' <summary>
        ''' Sends a click on a field to the matching standard view command with the same fixed extra
        ''' arguments in every case; the second row and the optional parameters are not used, and
        ''' fields not listed, such as Pagina or Tipo, do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

            Select Case CType(vintCampo, EcDitte.eArcVariTg)
                Case EcDitte.eArcVariTg.NomeDitta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVariTg.UltimoAggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVariTg.PathFileIMG
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVariTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVariTg.Impiego
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVariTg.CalcPerdite
                    ' CalcPerdite uses NotValue rather than a command of its own.
                    StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow, "", "", Nothing, -100)

            End Select
        End Sub
        ''' <summary>
        ''' Refreshes the yes/no text of CalcPerdite after its value changes; the key goes through
        ''' checkInt before matching, a value that is Nothing or not a Boolean leaves the text as it
        ''' was, and every other field is ignored.
        ''' </summary>
        Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
            Select Case modUtility.checkInt(objCurrent.Key)
                Case EcDitte.eArcVariTg.CalcPerdite
                    If Not objCurrent.Value Is Nothing AndAlso TypeOf objCurrent.Value Is Boolean Then
                        If CBool(objCurrent.Value) Then
                            CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                        Else
                            CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                        End If
                    End If
            End Select

        End Sub
        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                ' createNode is passed 2, -2, the Pagina field and the Tipo field, where the Vasi
                ' handler passes 1, -1 and Pagina for both fields.
                Return createNode(2, -2, EcDitte.eArcVariTg.Pagina, EcDitte.eArcVariTg.Tipo, False)
            End Get
        End Property
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            'Non esistono controlli particolari da fare. Ritorno true per tutti i parametri

            Return True
        End Function
#End Region


    End Class
End Namespace

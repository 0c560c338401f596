' Handles the Vasi version of the page table with the same flow as the Vari handler: createHelper
' fills the field map and builds the columns, loadData turns reader records into grid rows, and
' the detail and insert dialogs decide whether the grid is refreshed. Of the three Schema fields,
' only Schema01 is shown as yes/no text and has a view command, while Schema02 and Schema03 are
' written as plain values. createHelper assigns no joined query, and the company name uses the
' Ditta field code. CheckDato rejects any Impiego that is not a positive integer.
Namespace EcArch
    ''' <summary>
    ''' Grid handler for the PAGINE table of the Vasi database. It has three Schema
    ''' fields and no CalcPerdite flag.
    ''' </summary>
    Friend Class clsTabGruppiVasiChiusi
        Inherits clsGenericTable

#Region "Inizializzazione"
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            ' The base gets the same table name as the miscellaneous handler, but the
            ' Vasi database.
            MyBase.New(EcDitte.eArcDB.Vasi, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
        End Sub
        ''' <summary>
        ''' Costruisce il set dei campi caratterizzanti la tabella
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
            'Per ogni campo indico la proprietà del suo oggetto di rappresentazione
            mobjCaratterizzazione.Clear()
            'Nome Campo
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Pagina, New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.IDMarca, New TabHelper("IDMarca", VariantType.Long))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
            ' Ditta is the only entry built with the third argument set to True.
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Ditta, New TabHelper("Ditta", VariantType.String, True))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Scheda, New TabHelper("Scheda", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Impiego, New TabHelper("Impiego", VariantType.Long))
            ' All three Schema fields are text; only Schema01 gets the yes/no display in loadData
            ' and a command in ViewExecuteCommand.
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Schema01, New TabHelper("Schema01", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Schema02, New TabHelper("Schema02", VariantType.String))
            mobjCaratterizzazione.Add(EcDitte.eArcVasiTg.Schema03, New TabHelper("Schema03", VariantType.String))

            ' Called once every field is in the map; loadData later fills only fields whose helper
            ' Position is zero or more.
            createCols(EcDitte.eArcDB.Vasi, EcDitte.eArcTable.Gruppi)

            ' A read-only archive locks only the update date, since this table has no CalcPerdite
            ' flag.
            If DataBase.ArcReadOnly Then
                CampoReadOnly(EcDitte.eArcVasiTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            End If
        End Sub
#End Region

#Region "Form"
        ''' <summary>
        ''' Clears Tuple and adds one cloned template row per record read; each mapped field with a
        ''' non-negative Position fills its cell, and fields with a negative Position are skipped.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Me.Tuple.Clear()
            While robjDBReader.Read
                Dim mobjRow As DataGridViewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)
                'Visualizzo campi filtrati
                For Each mobjItem As DictionaryEntry In mobjCaratterizzazione
                    If CType(mobjItem.Value, TabHelper).Position >= 0 Then
                        'carattarizzo la visualizzazione
                        Select Case CType(mobjItem.Key, EcDitte.eArcVasiTg)
                            ' These fields show Si for non-empty text and No for DBNull or empty
                            ' text; Value keeps the text, or an empty string in the No case, so an
                            ' empty Schema01 shows No with an empty Value.
                            Case EcDitte.eArcVasiTg.Schema01, EcDitte.eArcVasiTg.PathFileIMG, EcDitte.eArcVasiTg.Scheda
                                If Not robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo)
                                Else
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' creaStrImpieghi is passed 11 as its first argument where the Vari
                            ' handler passes 16; the cell Value keeps the integer from checkInt.
                            Case EcDitte.eArcVasiTg.Impiego
                                CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(11, 0, 5, modUtility.checkInt(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo)))
                                CType(mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkInt(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo))
                            ' Pagina, the company name, Schema02 and Schema03 land here when they
                            ' have a cell and are stored as checkNull returns them for their type.
                            Case Else
                                'Visualizzo campi filtrati
                                mobjRow.Cells(CType(mobjItem.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(CType(mobjItem.Value, TabHelper).NomeCampo), CType(mobjItem.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                Next
                ' Each row is added after all its cells are set, keeping Tuple in reader order.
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
            intPos = modUtility.checkInt(vobjRow.Cells(infoTabella(EcDitte.eArcVasiTg.Pagina, eDatoTabella.PosizioneRiga)).Value)
            Dim blnRefresh As Boolean = False
            ' The filter has the form @code@=value, so page 7 gives @, the Pagina field code, then
            ' @=7, and only the first record found is passed on.
            lstRis = FiltraDati("@" & EcDitte.eArcVasiTg.Pagina & "@=" & intPos, String.Empty)
            ' The detail form works on the Vasi database with this handler's field map, in a mode
            ' chosen by DataBase.Valvano.
            Dim frmMyform As New frmDettagliGruppo(EcDitte.eArcDB.Vasi, mobjCaratterizzazione, lstRis.Item(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            ' True only when the dialog returns OK and the archive is writable; the dialog is
            ' shown whatever ArcReadOnly holds.
            If frmMyform.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnRefresh = True
            End If
            ' ShowDialog leaves the form undisposed, so it is released here.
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

            mfrmInsForm = New frmDettagliGruppo(EcDitte.eArcDB.Vasi, Me.mobjCaratterizzazione, mhstDatiNuovi, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            If mfrmInsForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Copying Valori into a new Hashtable keeps the values usable by InsertDato and
                ' UpdateView after the form is disposed.
                mhstDatiNuovi = New Hashtable(mfrmInsForm.Valori)
                Me.InsertDato(mhstDatiNuovi, EcDitte.eArcDB.None, EcDitte.eArcTable.None)

                'aggiorna dati visualizzati
                Me.UpdateView(vobjRow, mhstDatiNuovi)

                ' A confirmed insert returns True even on a read-only archive, unlike
                ' ShowDetailsForm.
                blnRefresh = True
            End If
            mfrmInsForm.Dispose()
            Return blnRefresh
        End Function
        ''' <summary>
        ''' Sends a click on a field to its standard view command with the same fixed extra
        ''' arguments in every case; Schema02, Schema03, Pagina and any field not listed do nothing,
        ''' and the second row and optional parameters are not used.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Select Case CType(vintCampo, EcDitte.eArcVasiTg)
                Case EcDitte.eArcVasiTg.Ditta
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVasiTg.UltimoAggiornamento
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVasiTg.PathFileIMG
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVasiTg.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVasiTg.Impiego
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
                Case EcDitte.eArcVasiTg.Schema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            End Select
        End Sub
        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                ' createNode is passed 1, -1 and Pagina for both field arguments, where the Vari
                ' handler passes 2, -2, Pagina and Tipo.
                Return createNode(1, -1, EcDitte.eArcVasiTg.Pagina, EcDitte.eArcVasiTg.Pagina, False)
            End Get
        End Property
        ''' <summary>
        ''' Only Impiego is checked: its checkInt value must be above zero, so 5 passes while 0 or
        ''' -3 fails, and every other field code returns True.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            Select Case vintcodiceCampo
                Case EcDitte.eArcVasiTg.Impiego
                    If Not modUtility.checkInt(vobjValore) <= 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return True
            End Select
        End Function
#End Region
    End Class
End Namespace

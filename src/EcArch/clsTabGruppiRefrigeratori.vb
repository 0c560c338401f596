Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Windows.Forms


Namespace EcArch
    ''' <summary>
    ''' Catalogue table of refrigeration unit groups. It holds one grid row per Pagina, and the
    ''' query set in createHelper adds the manufacturer name and the nominal power range of each
    ''' page.
    ''' </summary>
    Friend Class clsTabGruppiRefrigeratori
        Inherits clsGenericTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vobjTipoFinestra As modConstants.eCodFinestra, _
                       ByVal vblnAllReadOnly As Boolean)

            MyBase.New(eArcDB.Refrigeratori, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        ''' <summary>
        ''' The field list is cleared first, so each call rebuilds the fields, the joined query and
        ''' the columns from nothing.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Clear()

            mobjCaratterizzazione.Add(eArcRefrigTg.Apparecchio, New TabHelper("Apparecchio", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.IDMarca, New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.pathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            ' Ditta is not a column of this table. It comes from the manufacturer table, joined on
            ' IDMarca = codice.
            mobjCaratterizzazione.Add(eArcRefrigTg.Ditta, New TabHelper("Ditta", VariantType.String, True, False, False))
            ' RangePot has no column of its own. popolaHashTable and loadData compose it from the
            ' query aliases mi and ma.
            mobjCaratterizzazione.Add(eArcRefrigTg.RangePot, New TabHelper("RangePot", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
            'NASCONDO I RANGE DELLE POTENZE NOMINALI
            mobjCaratterizzazione.Add(eArcRefrigTg.potNominaleMi, New TabHelper("mi", VariantType.Single, True, False, False))
            ' The field names "mi" and "ma" must stay equal to the MIN and MAX aliases in the
            ' query below, because RangePot reads those two names.
            mobjCaratterizzazione.Add(eArcRefrigTg.PotNominaleMax, New TabHelper("ma", VariantType.Single, True, False, False))
            'FINE NASCOSTI
            mobjCaratterizzazione.Add(eArcRefrigTg.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRefrigTg.Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))

            'aggiungiamo la condizione di join
            mstrJoinedTables = "select * " & _
            "from(select * from " & Me.Name & " " & _
            "left join (SELECT pagina as pag, max(potnominale) as ma, min(potnominale) as mi " & _
            "FROM " & modUtility.creaNome(eArcDB.Refrigeratori, eArcTable.Elementi, "DATI") & " " & _
            "GROUP BY pagina)as f on " & Me.Name & ".pagina=f.pag) as " & Me.Name & " " & _
            "inner join (select codice,ditta from " & modUtility.NomeDitta & ") as " & modUtility.NomeDitta & " " & _
            "on " & Me.Name & ".idmarca=" & modUtility.NomeDitta & ".codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"


            ' In the query above, the left join keeps pages that have no rows in DATI, and their
            ' mi and ma are then null. The inner join drops every page whose IDMarca has no
            ' matching manufacturer codice. The outer alias is the table name, so conditions
            ' written on that name still apply to the joined result.
            mblnCondixioniPrecedenti = False
            'toglie in automatico la colonna del join per le ditte 20/09/2011
            createCols(eArcDB.Refrigeratori, eArcTable.Gruppi)
            If DataBase.ArcReadOnly Then
                CampoReadOnly(eArcRefrigTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            End If

        End Sub
        ''' <summary>
        ''' creo le condizioni su più di tabella su più tabelle
        ''' </summary>
        ''' <param name="vobjDataReader"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As System.Collections.Generic.List(Of System.Collections.Hashtable)
            ' Builds one Hashtable per reader row, keyed by field code. A field whose name is
            ' missing from the result raises IndexOutOfRangeException and is left out of the
            ' table. Callers must therefore use ContainsKey before reading a key. Any other
            ' exception is not caught.
            Dim objList As New List(Of Hashtable)
            Dim objItem As Hashtable
            Dim de As DictionaryEntry

            'eseguiamo le operazoioni di popolamento dell'hashtable
            While vobjDataReader.Read
                objItem = New clsMappaCampi
                For Each de In mobjCaratterizzazione
                    'creiamo un compo particolare 
                    'creiamo un compo particolare da aggiungere alla hastable
                    '-2 in quanto è stato creato da noi ed è virtuale
                    Try
                        ' The range text joins min and max with " - ", e.g. mi 5 and ma 12 give "5
                        ' - 12". If the result has no mi or ma column, RangePot is left out.
                        If CInt(de.Key) = eArcRefrigTg.RangePot Then
                            objItem.Add(de.Key, modUtility.checkString(vobjDataReader.Item("mi")) & " - " & modUtility.checkString(vobjDataReader.Item("ma")))
                        Else
                            ' cerco di prendre il campo per nome 
                            objItem.Add(de.Key, modUtility.checkNull(vobjDataReader.Item(DirectCast(de.Value, TabHelper).NomeCampo), DirectCast(de.Value, TabHelper).TipoCampo))
                        End If
                    Catch ex As IndexOutOfRangeException
                        ' se non lo trvo vuol dire che appartiene ad un'altra tabella
                    End Try
                Next
                ' The row is added even when some fields were skipped.
                objList.Add(objItem)
            End While
            Return objList
        End Function

        ''' <summary>
        ''' Rebuilds Tuple from nothing. Rows from an earlier load are cleared, and each new row is
        ''' cloned from the template so it carries the typed cells the casts below expect.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            'questo metodo carica i record dell'archivio e li formatta come grid rows 
            Dim objRow As DataGridViewRow
            Dim de As DictionaryEntry

            Tuple.Clear()
            Do While robjDBReader.Read
                objRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)

                For Each de In mobjCaratterizzazione

                    ' A field with a negative Position has no grid column, and indexing Cells with
                    ' it would throw.
                    If DirectCast(de.Value, TabHelper).Position < 0 Then
                        Continue For
                    End If

                    Select Case CType(de.Key, eArcRefrigTg)
                        Case eArcRefrigTg.RangePot
                            ' Same "mi - ma" format as popolaHashTable, so the grid and the
                            ' hashtable agree.
                            DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkString(robjDBReader.Item("mi")) & " - " & modUtility.checkString(robjDBReader.Item("ma"))
                        Case eArcRefrigTg.pathFileIMG, eArcRefrigTg.Scheda
                            ' Attached-file fields show yes or no but keep the path as Value. Null
                            ' and an empty string both count as no and store String.Empty, so
                            ' later commands only need to test for empty.
                            If Not robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo)
                            Else
                                DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case eArcRefrigTg.Impiego
                            ' The display shows the usage text built for the code, while Value
                            ' keeps the integer code.
                            DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Refrigeratori, eArcTable.Gruppi, eArcRefrigTg.Impiego, modUtility.checkInt(robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo)))
                            objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = modUtility.checkInt(robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo))
                        Case Else
                            ' Every other field is converted to its declared TipoCampo by
                            ' checkNull.
                            objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo), DirectCast(de.Value, TabHelper).TipoCampo)
                    End Select
                Next

                Tuple.Add(objRow)
            Loop

        End Sub

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            'metodo per mostrare le form dei dettagli
            Dim objdettagli As frmDettagliGruppo
            Dim objColl As List(Of Hashtable)
            Dim objListItem As Hashtable
            Dim idGruppo As Integer
            Dim blnReturn As Boolean = False

            ' Pagina identifies the group, e.g. page 42 gives the filter "@", the Pagina code,
            ' "@=42". It must match at least one row, because Item(0) throws on an empty list. Any
            ' further matches are ignored.
            idGruppo = modUtility.checkInt(vobjRow.Cells(infoTabella(eArcRefrigTg.Pagina, eDatoTabella.PosizioneRiga)).Value)

            'filtro i dati per recuperare le hash table che servono.
            objColl = FiltraDati("@" & eArcRefrigTg.Pagina & "@=" & idGruppo, String.Empty)

            'dovrebbe sempre restituire un oggetto e basta
            objListItem = objColl.Item(0)

            'mi serve il codice nel caso di dropdownlist
            If Not objListItem.ContainsKey(eArcRefrigTg.RangePot) Then
                ' If the query did not fill the range, the text shown in the grid row is used
                ' instead. objListItem is the same object as objColl.Item(0), so the form receives
                ' this value.
                objListItem(eArcRefrigTg.RangePot) = vobjRow.Cells(infoTabella(eArcRefrigTg.RangePot, eDatoTabella.PosizioneRiga)).Value
            End If
            ' Catalogue databases open the Valvano detail mode; all others open the user mode.
            objdettagli = New frmDettagliGruppo(eArcDB.Refrigeratori, _
                                                mobjCaratterizzazione, _
                                                objColl.Item(0), _
                                                IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

            ' And, not AndAlso: the dialog always opens. The result is True only for OK on a
            ' writable archive, and nothing is saved here.
            If objdettagli.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                'ho modificato i dati rispetto a quelli iniziali e li salvo sul db ed aggiorno la view
                'scrivo nella tabella 
                blnReturn = True
            End If
            objdettagli.Dispose()
            Return blnReturn
        End Function

        ''' <summary>
        ''' Opens the form on an empty table. Only on OK are the values inserted and the view
        ''' updated.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            'metodo che visualizza la form per inserire un elemento
            Dim objColl As New Hashtable
            Dim objdettagli As frmDettagliGruppo
            Dim blnReturn As Boolean = False
            objdettagli = New frmDettagliGruppo(eArcDB.Refrigeratori, _
                                              mobjCaratterizzazione, _
                                              objColl, _
                                              eTipoDettaglio.Inserimento, _
                                            vobjRow.DataGridView)

            If objdettagli.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Copies the form's values into a new Hashtable before InsertDato and UpdateView
                ' use them.
                objColl = New Hashtable(objdettagli.Valori)
                'elimino da objRow le colonne che non interessano
                InsertDato(objColl)

                'aggiorno la view 
                UpdateView(vobjRow, objColl)

                blnReturn = True
            End If
            objdettagli.Dispose()
            Return blnReturn
        End Function

        ''' <summary>
        ''' Maps the clicked field to its standard command. Fields not listed here do nothing.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)

            Select Case vintCampo
                Case eArcRefrigTg.Ditta
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

                Case eArcRefrigTg.UltimoAggiornamento
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

                Case eArcRefrigTg.pathFileIMG
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)

                Case eArcRefrigTg.Scheda
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

                Case eArcRefrigTg.Impiego
                    'lancio un comando su di una select di tipo checklistbox
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            End Select

        End Sub


        Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
            Get
                Return createNode(1, -1, 0, 2, False)
            End Get

        End Property

        ''' <summary>
        ''' Restituisce True se il valore per quel codice è giusto
        ''' </summary>
        ''' <param name="vobjValore"></param>
        ''' <param name="vintcodiceCampo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
            'si può implementare il codice per controllare i dati ,
            'Il sistema automaticamente non esegue alcun controllo .
            ' di solito vengono usati campi not null ,Autoincrement,primary key
            Return True
        End Function
    End Class
End Namespace

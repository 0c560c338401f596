Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Windows.Forms


Namespace EcArch
    ''' <summary>
    ''' Catalogue table of pressure-reducer groups, one row per Pagina. Its createHelper sets no
    ''' joined query and no power range, and it adds three schema fields.
    ''' </summary>
    Friend Class clsTabGruppiRiduttori
        Inherits clsGenericTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vobjTipoFinestra As modConstants.eCodFinestra, _
                       ByVal vblnAllReadOnly As Boolean)

            MyBase.New(eArcDB.Riduttori, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

        End Sub

        ''' <summary>
        ''' The field list is rebuilt from empty on each call, and createCols then builds the
        ''' Riduttori columns from it.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(eArcRiduttTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.IDMarca, New TabHelper("IDMarca", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.pathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.Ditta, New TabHelper("Ditta", VariantType.String, True, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.Tipologia, New TabHelper("Tipologia", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))

            ' Only schema01 gets the yes/no display and the ApriSchema command. schema02 and
            ' schema03 load through checkNull as plain strings and have no command.
            mobjCaratterizzazione.Add(eArcRiduttTg.schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcRiduttTg.schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

            createCols(eArcDB.Riduttori, eArcTable.Gruppi)
            If DataBase.ArcReadOnly Then
                CampoReadOnly(eArcRiduttTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds Tuple from nothing. Each row is cloned from the template, so the cells have the
        ''' types the casts below expect.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            'questo metodo carica i record dell'archivio e li formatta come grid rows 
            Dim objRow As DataGridViewRow
            Dim de As DictionaryEntry

            Tuple.Clear()
            Do While robjDBReader.Read
                objRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)

                For Each de In mobjCaratterizzazione
                    ' A field with a negative Position has no grid column and is skipped.
                    If DirectCast(de.Value, TabHelper).Position < 0 Then
                        Continue For
                    End If

                    Select Case CType(de.Key, eArcRiduttTg)
                        Case eArcRiduttTg.pathFileIMG, eArcRiduttTg.Scheda, eArcRiduttTg.schema01
                            ' Null and empty paths both show no and store String.Empty. Otherwise
                            ' the row shows yes and keeps the path as Value.
                            If Not robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo)
                            Else
                                DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case eArcRiduttTg.Impiego
                            ' The display shows the usage text, while Value keeps the integer code
                            ' that CheckDato tests.
                            DirectCast(objRow.Cells(DirectCast(de.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Riduttori, eArcTable.Gruppi, eArcRiduttTg.Impiego, modUtility.checkInt(robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo)))
                            objRow.Cells(DirectCast(de.Value, TabHelper).Position).Value = modUtility.checkInt(robjDBReader.Item(DirectCast(de.Value, TabHelper).NomeCampo))
                        Case Else
                            ' Every other field, schema02 and schema03 included, is converted to
                            ' its TipoCampo by checkNull.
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
            Dim idGruppo As Integer
            Dim blnReturn As Boolean = False

            ' Pagina selects the group. The filter must return at least one row, because Item(0)
            ' below throws on an empty list. Extra rows are ignored.
            idGruppo = modUtility.checkInt(vobjRow.Cells(infoTabella(eArcRiduttTg.Pagina, eDatoTabella.PosizioneRiga)).Value)

            'filtro i dati per recuperare le hash table che servono.
            objColl = FiltraDati("@" & eArcRiduttTg.Pagina & "@=" & idGruppo, String.Empty)

            objdettagli = New frmDettagliGruppo(eArcDB.Riduttori, _
                                                mobjCaratterizzazione, _
                                                objColl.Item(0), _
                                                IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

            ' And, not AndAlso: the dialog always opens. The result is True only for OK on a
            ' writable archive, and nothing is saved here.
            If objdettagli.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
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
            objdettagli = New frmDettagliGruppo(eArcDB.Riduttori, _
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

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)

            ' Maps the clicked field to its standard command. Fields not listed here do nothing.
            Select Case vintCampo
                Case eArcRiduttTg.Ditta
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

                Case eArcRiduttTg.UltimoAggiornamento
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

                Case eArcRiduttTg.pathFileIMG
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)

                Case eArcRiduttTg.Impiego
                    'lancio un comando su di una select di tipo checklistbox
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)

                Case eArcRiduttTg.Scheda
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

                Case eArcRiduttTg.schema01
                    'lancio un comando su di una select , quindi lancio comando visualizza 
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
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
            Select Case CType(vintcodiceCampo, eArcRiduttTg)
                ' Impiego must be a positive code, e.g. 0 and -1 are rejected while 3 passes.
                Case eArcRiduttTg.Impiego
                    If checkInt(vobjValore) > 0 Then
                        Return True
                    Else
                        Return False
                    End If

                ' Every other field is accepted without any check.
                Case Else
                    Return True
            End Select

        End Function

    End Class
End Namespace

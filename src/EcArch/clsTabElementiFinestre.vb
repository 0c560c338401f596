' Runs the grid of window elements in the windows archive. It maps each database field of an
' element to a TabHelper, fills grid rows from a data reader, and opens the dialogs that insert,
' show or edit a window. createHelper has to run first, because loadData, the dialogs and the cell
' commands all find their columns through the mobjCaratterizzazione map it fills, keyed by the
' field enum as Integer. Each row carries the element code in its enuCodiceTi cell. The edit paths
' read that code, load the stored record with SelectDato, hand it to a dialog and, on OK, save it
' with UpdateDato and refresh the row. The sound-insulation command also keeps a companion
' frequency table in step, and SetColumnsVisibility hides columns according to the bits of the
' group's Impieghi value.
Imports ECApp
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports EcArch.modUtility

Namespace EcArch
''' <summary>
''' Specialises the generic element table for windows, mostly by declaring the window fields and
''' overriding the base hooks for loading rows, detail and insert dialogs, cell commands, display
''' text, column visibility and value checks.
''' </summary>
Friend Class clsTabElementiFinestre
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Nuova classe che gestisce l'archivio finestre
    ''' </summary>
    ''' <param name="robjArchivio">Archivio che ha generato l'istanza della tabella di elementi</param>
    ''' <param name="vobjTipoFinestra">Tipo di finestra che viene visualizzata</param>
    ''' <remarks></remarks>
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' Binds this table to the Elementi table of the Finestre archive and passes the window
        ' kind and the all-read-only flag through to the base constructor unchanged.
        MyBase.New(eArcDB.Finestre, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

#Region "Worksheet proprietites"

    ''' <summary>
    ''' Crea la descrizione delle proprietà possedute dall'elemento in cella
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' Each entry is keyed by the field enum converted to Integer, and every lookup in this
        ' class also uses a CInt key, while loadData converts the key back with CType. The reader
        ' is indexed by each helper's NomeCampo, and checkNull uses its TipoCampo.
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.enuCodiceTi), New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.intPag), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strDesc), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.intTipo), New TabHelper("Tipologia", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLarghezza), New TabHelper("Larghezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAltezza), New TabHelper("Altezza", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAreaTotale), New TabHelper("AreaTotale", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAreaVetro), New TabHelper("AreaVetro", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUw), New TabHelper("Uw", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUg), New TabHelper("Ug", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.intPermeabilita), New TabHelper("ClassePermeabilita", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblRw), New TabHelper("Rw", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnEditRw), New TabHelper("EditPotFonoIsol", VariantType.Boolean, False, False, False))
        ' RWIndiceUnico is declared as Byte even though it is named like a Boolean. The code
        ' compares it as an integer against eFinestreIndRw.Unico and writes 1 or 0 into it.
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnIndiceRwUnico), New TabHelper("RWIndiceUnico", VariantType.Byte, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblC), New TabHelper("C", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblCtr), New TabHelper("Ctr", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.ProvenienzaDati), New TabHelper("ProvenienzaDati", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strNote), New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strPrezzo), New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strPathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strCertificato), New TabHelper("Certificazione", VariantType.String, False, False, False))
        ' FuoriProduzione is read as an integer, and loadData passes it to CheckFuoriProduzione to
        ' choose the colouring of the whole row.
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnFuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strNorme), New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.intAmbienti), New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strAltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strSch), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.strCosto), New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnSemplificato), New TabHelper("CalcoloSempl", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntA), New TabHelper("SpessTelaioIntA", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntB), New TabHelper("SpessTelaioIntB", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntC), New TabHelper("SpessTelaioIntC", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntD), New TabHelper("SpessTelaioIntD", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntE), New TabHelper("SpessTelaioIntE", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntF), New TabHelper("SpessTelaioIntF", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioIntG), New TabHelper("SpessTelaioIntG", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.lngNumDivOrizTelaioInt), New TabHelper("NumDivOrizTelaioInt", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.lngNumDivVertTelaioInt), New TabHelper("NumDivVertTelaioInt", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAreaVetroInt), New TabHelper("AreaVetroInt", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblPerimVetroInt), New TabHelper("PerimVetroInt", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstA), New TabHelper("SpessTelaioEstA", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstB), New TabHelper("SpessTelaioEstB", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstC), New TabHelper("SpessTelaioEstC", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstD), New TabHelper("SpessTelaioEstD", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstE), New TabHelper("SpessTelaioEstE", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstF), New TabHelper("SpessTelaioEstF", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessTelaioEstG), New TabHelper("SpessTelaioEstG", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.lngNumDivOrizTelaioEst), New TabHelper("NumDivOrizTelaioEst", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.lngNumDivVertTelaioEst), New TabHelper("NumDivVertTelaioEst", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAreaVetroEst), New TabHelper("AreaVetroEst", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblPerimVetroEst), New TabHelper("PerimVetroEst", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnSopraluce), New TabHelper("Sopraluce", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblHSopraluce), New TabHelper("HSopraluce", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUfInt), New TabHelper("UfInt", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblNumVetriInt), New TabHelper("NumVetriInt", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro1Int), New TabHelper("SpessVetro1Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro2Int), New TabHelper("SpessVetro2Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro3Int), New TabHelper("SpessVetro3Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro1Int), New TabHelper("LambdaVetro1Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro2Int), New TabHelper("LambdaVetro2Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro3Int), New TabHelper("LambdaVetro3Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblResIntVetri12Int), New TabHelper("ResIntVetri12Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblResIntVetri23Int), New TabHelper("ResIntVetri23Int", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUdistInt), New TabHelper("UdistInt", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUfEst), New TabHelper("UfEst", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblNumVetriEst), New TabHelper("NumVetriEst", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro1Est), New TabHelper("SpessVetro1Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro2Est), New TabHelper("SpessVetro2Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblSpessVetro3Est), New TabHelper("SpessVetro3Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro1Est), New TabHelper("LambdaVetro1Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro2Est), New TabHelper("LambdaVetro2Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblLambdaVetro3Est), New TabHelper("LambdaVetro3Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblResIntVetri12Est), New TabHelper("ResIntVetri12Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblResIntVetri23Est), New TabHelper("ResIntVetri23Est", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblUdistEst), New TabHelper("UdistEst", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblResIntTelai), New TabHelper("ResIntTelai", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnUgNota), New TabHelper("UgNota", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.blnUwNota), New TabHelper("UwNota", VariantType.Boolean, False, False, False))
        ' This is the last field entry, and it is added before createCols is called below, so
        ' every field above is already in the map when the columns are created.
        mobjCaratterizzazione.Add(CInt(eArcFinestreTi.dblAltezzaFinestra), New TabHelper("HFinestra", VariantType.Double, False, False, False))

        '*************** creazione delle colonne *******************
        createCols(eArcDB.Finestre, eArcTable.Elementi)
    End Sub
#End Region


#Region "Load record in grid functions"

    ''' <summary>
    ''' carica in memoria i record letti dal reader
    ''' </summary>
    ''' <param name="robjDBReader"></param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As Data.Common.DbDataReader)
        Dim objNewDataRow As DataGridViewRow
        ' Reset for each record from its FuoriProduzione field, then applied to every visible cell
        ' of that row.
        Dim blnFuoriProd As Boolean = False
        'carica tutti gli elementi rispettando le condizioni imposte inizialmente

        Tuple.Clear()
        ' Both lists are rebuilt from scratch. RowHeaderColumn starts with the code header label,
        ' so the code of the record at Tuple index i sits at RowHeaderColumn index i + 1. For
        ' example, the third record loaded has Tuple index 2 and its code at index 3.
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)
        ' Rows are appended in reader order. An empty reader leaves Tuple empty and
        ' RowHeaderColumn holding only the header label.
        Do While robjDBReader.Read()
            ' Each record gets its own clone of mobjRowTemplate, so rows never share cells, and
            ' the casts to UecTextDataGridViewCell below depend on the cell types of that
            ' template.
            objNewDataRow = DirectCast(mobjRowTemplate.Clone, DataGridViewRow)
            'salva la chiave
            'aggiunge un nuovo elemento all'array che contiene le chiavi primarie
            RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))
            '**********carica i dati nella riga***************
            blnFuoriProd = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))
            ' Every field in the map is visited, but only helpers with a non-negative Position
            ' have a grid column. The other fields are skipped and never reach the row.
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                With DirectCast(objCurrent.Value, TabHelper)
                    If .Position >= 0 Then
                        '******** prende il valore o l'immagine per la cella corente
                        Select Case CType(objCurrent.Key, eArcFinestreTi)
                            ' The cell shows the text that creaStrAmbienti builds from the
                            ' Ambienti integer and the AltroAmbiente field, while Value keeps the
                            ' raw Ambienti value passed through checkNull. Edits and saves
                            ' therefore work on the number, not on the label.
                            Case eArcFinestreTi.intAmbienti
                                DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(.NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                                DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)

                            ' Note, image-path and sheet cells display only Si or No, and the full
                            ' text stays in Value. A null or empty field displays No and stores
                            ' String.Empty, so these cells never hold DBNull.
                            Case eArcFinestreTi.strNote, eArcFinestreTi.strPathFileIMG, eArcFinestreTi.strSch
                                If robjDBReader.Item(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(.NomeCampo).ToString.Equals(String.Empty) Then

                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(.NomeCampo)

                                Else
                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If

                            ' A stored 1, which is eFinestreIndRw.Unico, displays the single-index
                            ' label, and any other value displays the by-frequency label. In both
                            ' cases Value keeps the raw field.
                            Case eArcFinestreTi.blnIndiceRwUnico
                                If checkInt(robjDBReader.Item(.NomeCampo)) = eFinestreIndRw.Unico Then
                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                                Else
                                    DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                                End If
                                DirectCast(objNewDataRow.Cells(.Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(.NomeCampo)

                            ' Every other field is copied straight into the cell after checkNull
                            ' with the helper's declared type, and its display is not changed.
                            Case Else
                                objNewDataRow.Cells(.Position).Value = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)
                        End Select
                        ' Colouring runs after the value is set, for every visible column, so an
                        ' out-of-production element is marked across the whole row.
                        SetCellColors(objNewDataRow.Cells(.Position), blnFuoriProd)

                    End If
                End With
            Next
            'aggiunge la riga 
            Me.Tuple.Add(objNewDataRow)
        Loop

    End Sub

#End Region

#Region "Insert, update and clone record functions"

    ''' <summary>
    ''' mostra il form di dettaglio la classe che lo implementa si deve preoccupare di leggere 
    ''' i dati dalla tabella e caricarli nella struttura.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, _
                                              ByVal vintIDDitta As Integer, _
                                              ByVal vobjGRuppiRow As DataGridViewRow, _
                                              ByVal vobjGridElementi As DataGridView) As Boolean
        ' The position of the code cell comes from infoTabella rather than a fixed index, so the
        ' code is read correctly whatever the column layout. That code selects the stored record,
        ' and the first element of the result is used.
        Dim lngPosition As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcFinestreTi.enuCodiceTi, modConstants.eDatoTabella.PosizioneRiga))).Value)
        Dim objCurrentRow As Hashtable
        Dim blnupdate As Boolean = False
        '-------- prende l'indice del record (dell'elemento) corrente cliccato dall'utente  ----- 
        '------- poi legge tramite l'idice il record da passare al form di dettaglio--------

        '******** carica il record dell'elemento cliccato
        objCurrentRow = SelectDato(lngPosition)(0)

        ' The detail kind follows DataBase.Valvano. The form also gets the helper dictionary, so
        ' it sees the same fields as the grid.
        Dim frmDettaglio As New frmDettagliElemento(eArcDB.Finestre, mobjCaratterizzazione, objCurrentRow, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)
        '**** mostra il form N.B. il dialog viene qua salvato ****
        If frmDettaglio.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            ' The result is True only when the dialog closed with OK and the archive is writable.
            ' The form is disposed on both paths before returning.
            blnupdate = True
        End If
        frmDettaglio.Dispose()

        Return blnupdate

    End Function


    ''' <summary>
    ''' mostra il form di dettaglio e gestisce l'inserimento del nuovo elemento
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, _
                                             ByVal vintIDGruppo As Integer, _
                                             ByVal vintIDDitta As Integer, _
                                             ByVal vobjGRuppiRow As DataGridViewRow, _
                                             ByVal vobjGridElementi As DataGridView) As Boolean
        Dim frmDettago As frmDettagliElemento
        '-------- crea l'hash table dove mettere i campi della maschera---
        Dim objCurrentRow As New Hashtable
        Dim blnupdate As Boolean = False


        '------ richiede la chiave per un nuovo elemento ----
        '**** poi mostra il form di dettaglio N.B. il dialog viene qua salvato ****
        Dim lngKey As Integer = NuovaChiave
        ' NuovaChiave supplies the key of the new element. A value of zero or less means no key
        ' was obtained, and the method then returns False without inserting anything or opening
        ' the form.
        If lngKey > 0 Then

            ' The new record starts with only four fields: its key, the group it belongs to
            ' (Pagina takes vintIDGruppo), permeability None and data source Altro.
            objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi)) = lngKey
            objCurrentRow.Item(CInt(eArcFinestreTi.intPag)) = vintIDGruppo
            objCurrentRow.Item(CInt(eArcFinestreTi.intPermeabilita)) = modConstants.eFinestrePermeabilita.None
            objCurrentRow.Item(CInt(eArcFinestreTi.ProvenienzaDati)) = modConstants.eProvenienzaDati.Altro

            'inserisce il nuovo caso nella tabella
            InsertDato(objCurrentRow, eArcDB.None, eArcTable.None)

            ' The record is inserted before the dialog opens, so the dialog works on a record that
            ' already exists under lngKey. That is why Cancel below has to remove it again.
            frmDettago = New frmDettagliElemento(eArcDB.Finestre, mobjCaratterizzazione, objCurrentRow, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If frmDettago.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '********** aggiorna la chiave primaria nel caso in cui fosse cambiata*************
                objCurrentRow = frmDettago.Valori
                ' The dialog's Valori replace the local record, and the update criterion has the
                ' form @field@=value, built from the enuCodiceTi code and the code held in Valori
                ' after the dialog.
                UpdateDato(objCurrentRow, "@" & eArcFinestreTi.enuCodiceTi & "@=" & modUtility.checkString(objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi))))
                ' UpdateView copies the saved values into vobjRow, which the caller receives back
                ' because the row is passed ByRef.
                UpdateView(vobjRow, objCurrentRow)
                blnupdate = True
            Else
                ' On Cancel, the placeholder inserted above is deleted by its key, so the table
                ' ends as it was before the call.
                RemoveDato(modUtility.checkInt(objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi))))
            End If
            frmDettago.Dispose()
        End If

        ' False when no key was obtained or the dialog was cancelled. True only after the record
        ' was saved and the row refreshed.
        Return blnupdate
    End Function

#End Region

#Region "View internal Command execute"

    ''' <summary>
    ''' esecuzione comando custom per la griglia (visulizzazione)
    ''' </summary>
    ''' <param name="vintCampo">codice campo</param>
    ''' <remarks></remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        Dim objCurrentRow As Hashtable
        ' vintCampo is the field code of the clicked column. Codes without a Case below do
        ' nothing.
        Select Case CType(vintCampo, eArcFinestreTi)

            Case eArcFinestreTi.dblAltezza
                '******richiama il comando di istanza della finestra
                '**** apre la maschera di editing per l'esposione
                objCurrentRow = SelectDato(checkInt(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.enuCodiceTi, modConstants.eDatoTabella.PosizioneRiga))).Value))(0)
                ' The height dialog receives the stored record and the read-only flag. On OK, its
                ' Altezza goes into the Altezza cell and the record is saved as the dialog left
                ' it. No UpdateView follows, so only that cell changes in the row.
                Dim frmEspos As New frmAltezzaFinestra(objCurrentRow, DataBase.ArcReadOnly)
                If frmEspos.ShowDialog() = DialogResult.OK Then
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblAltezza)), TabHelper).Position).Value = frmEspos.Altezza
                    UpdateDato(objCurrentRow, "@" & eArcFinestreTi.enuCodiceTi & "@=" & modUtility.checkString(objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi))))
                End If
                frmEspos.Dispose()
            ' After the frame editor, the glass-area cell is recomputed with Ag from the record; the
            ' record saves what the cell shows, and the row then shows the whole saved record.
            Case eArcFinestreTi.dblAreaVetro
                '******richiama il comando di istanza della finestra
                '**** apre la maschera di editing per l'esposione
                objCurrentRow = SelectDato(checkInt(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.enuCodiceTi, modConstants.eDatoTabella.PosizioneRiga))).Value))(0)
                ' Ag reads objCurrentRow, the same Hashtable that was handed to the frame dialog,
                ' so the area it returns reflects whatever the dialog left in that object.
                Dim frmTelaio As New frmTelaioFinestra(objCurrentRow, DataBase.ArcReadOnly)
                If frmTelaio.ShowDialog() = DialogResult.OK Then
                    'aggiorna i campi di visualizzazione della riga

                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblAreaVetro)), TabHelper).Position).Value = Ag(objCurrentRow)
                    objCurrentRow(CInt(eArcFinestreTi.dblAreaVetro)) = vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblAreaVetro)), TabHelper).Position).Value
                    UpdateDato(objCurrentRow, "@" & eArcFinestreTi.enuCodiceTi & "@=" & modUtility.checkString(objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi))))
                    UpdateView(vobjROw, objCurrentRow)
                End If
                frmTelaio.Dispose()
            ' Uw and Ug are both recomputed from the record, because the transmittance editor can
            ' change either one; the record saves what the cells show, and the row then shows the
            ' whole saved record.
            Case eArcFinestreTi.dblUw
                '******richiama il comando di istanza della finestra
                '**** apre la maschera di editing per l'esposione
                objCurrentRow = SelectDato(checkInt(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.enuCodiceTi, modConstants.eDatoTabella.PosizioneRiga))).Value))(0)
                ' Both cells are set from the same Hashtable the transmittance dialog received.
                ' Both are copied back before the single UpdateDato, so one save carries the new
                ' Uw and the new Ug together.
                Dim frmTrasm As New frmTrasmFinestra(objCurrentRow, DataBase.ArcReadOnly)
                If frmTrasm.ShowDialog() = DialogResult.OK Then
                    'aggiorna i campi di visualizzazione della riga

                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblUw)), TabHelper).Position).Value = Uw(objCurrentRow)
                    vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblUg)), TabHelper).Position).Value = Ug(objCurrentRow)
                    objCurrentRow(CInt(eArcFinestreTi.dblUw)) = vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblUw)), TabHelper).Position).Value
                    objCurrentRow(CInt(eArcFinestreTi.dblUg)) = vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.dblUg)), TabHelper).Position).Value
                    UpdateDato(objCurrentRow, "@" & eArcFinestreTi.enuCodiceTi & "@=" & modUtility.checkString(objCurrentRow.Item(CInt(eArcFinestreTi.enuCodiceTi))))
                    UpdateView(vobjROw, objCurrentRow)
                End If
                frmTrasm.Dispose()

            ' Unlike the other commands, this one works from the grid row. The Rw, C, Ctr, EditRw
            ' and single-index values passed to the dialog are read from the cells, not from a
            ' stored record.
            Case eArcFinestreTi.dblRw
                '******richiama il comando di istanza della finestra
                '**** apre la maschera di editing per l'esposione
                Dim intKey As Integer = checkInt(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.enuCodiceTi, modConstants.eDatoTabella.PosizioneRiga))).Value)
                Dim strCriterio As String
                ' The criterion matches field 1 of the frequency table against the window code.
                ' Field 1 is also where the insert below stores intKey, so it links each frequency
                ' row to its window.
                strCriterio = String.Format("@{0}@={1}", 1, intKey)
                ' The archive type follows DataBase.Valvano, EC when it is set and US otherwise,
                ' the same switch ShowDetailsForm uses to pick its detail kind.
                Dim frmPotFonoIsol As New frmPotFonoisolante(intKey, _
                                                             eArcDB.Finestre, _
                                                             CType(IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US), EcDitte.eArcType), _
                                                             modConstants.eStruttureFreqCalc.eRw, False)
                '******************* PASSA I PARAMETRI NECESSARI PER IL CALCOLO ***********
                frmPotFonoIsol.IndiceUnico = checkBool(IIf(checkInt(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.blnIndiceRwUnico, modConstants.eDatoTabella.PosizioneRiga))).Value) = 1, True, False))
                frmPotFonoIsol.Rw = checkDouble(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblRw, modConstants.eDatoTabella.PosizioneRiga))).Value)
                frmPotFonoIsol.EditRw = checkBool(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.blnEditRw, modConstants.eDatoTabella.PosizioneRiga))).Value)
                frmPotFonoIsol.C = checkDouble(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblC, modConstants.eDatoTabella.PosizioneRiga))).Value)
                frmPotFonoIsol.Ctr = checkDouble(vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblCtr, modConstants.eDatoTabella.PosizioneRiga))).Value)
                '*** apre la maschera e salva se premuto ok e se non si e in sola consultazione
                If frmPotFonoIsol.ShowDialog = DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    ' Only the grid cells receive the new acoustic values here. The single-index
                    ' flag is written back as 1 or 0 so that it agrees with eFinestreIndRw.Unico
                    ' and the display logic in UpdateFieldDisplayValue.
                    vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblRw, modConstants.eDatoTabella.PosizioneRiga))).Value = frmPotFonoIsol.Rw
                    vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.blnEditRw, modConstants.eDatoTabella.PosizioneRiga))).Value = frmPotFonoIsol.EditRw
                    vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblC, modConstants.eDatoTabella.PosizioneRiga))).Value = frmPotFonoIsol.C
                    vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.dblCtr, modConstants.eDatoTabella.PosizioneRiga))).Value = frmPotFonoIsol.Ctr
                    vobjROw.Cells(CInt(infoTabella(eArcFinestreTi.blnIndiceRwUnico, modConstants.eDatoTabella.PosizioneRiga))).Value = IIf(frmPotFonoIsol.IndiceUnico, 1, 0)
                    '**************** salva la frequenza *****************
                    Dim tabFreq As clsTabFrequenzeFinestre = CType(DataBase.TrovaTabella(eArcTable.Dettagli), clsTabFrequenzeFinestre)
                    tabFreq.FiltraDati(strCriterio, "")
                    ' With a single index the band values are no longer kept, so every filtered
                    ' row is deleted. The loop steps with AvanzaDato until CurrentRecord is
                    ' Nothing and uses field 0 of each row as its key.
                    If frmPotFonoIsol.IndiceUnico Then
                        '***** se ha cliccato su OK elimina il memorizzato
                        Do While modArchivi.CurrentRecord IsNot Nothing
                            tabFreq.RemoveDato(checkInt(modArchivi.CurrentRecord.Item(0)))
                            modArchivi.AvanzaDato()
                        Loop
                    Else
                        ' The sixteen band values go into fields 3 to 18 in band order. For
                        ' example, Hz_500 has index 7 and lands in field 10. Fields 0 and 1 are
                        ' added only for a new row, so an update sends neither key nor window
                        ' link.
                        Dim objTemp As New Hashtable
                        objTemp.Add(3, frmPotFonoIsol.R(eFrequenze.Hz_100))
                        objTemp.Add(4, frmPotFonoIsol.R(eFrequenze.Hz_125))
                        objTemp.Add(5, frmPotFonoIsol.R(eFrequenze.Hz_160))
                        objTemp.Add(6, frmPotFonoIsol.R(eFrequenze.Hz_200))
                        objTemp.Add(7, frmPotFonoIsol.R(eFrequenze.Hz_250))
                        objTemp.Add(8, frmPotFonoIsol.R(eFrequenze.Hz_315))
                        objTemp.Add(9, frmPotFonoIsol.R(eFrequenze.Hz_400))
                        objTemp.Add(10, frmPotFonoIsol.R(eFrequenze.Hz_500))
                        objTemp.Add(11, frmPotFonoIsol.R(eFrequenze.Hz_630))
                        objTemp.Add(12, frmPotFonoIsol.R(eFrequenze.Hz_800))
                        objTemp.Add(13, frmPotFonoIsol.R(eFrequenze.Hz_1000))
                        objTemp.Add(14, frmPotFonoIsol.R(eFrequenze.Hz_1250))
                        objTemp.Add(15, frmPotFonoIsol.R(eFrequenze.Hz_1600))
                        objTemp.Add(16, frmPotFonoIsol.R(eFrequenze.Hz_2000))
                        objTemp.Add(17, frmPotFonoIsol.R(eFrequenze.Hz_2500))
                        objTemp.Add(18, frmPotFonoIsol.R(eFrequenze.Hz_3150))
                        ' If no row matched, the window has no stored bands yet, so a row is
                        ' inserted with a new key in field 0 and the window code in field 1.
                        ' Otherwise UpdateDato receives the same field-1 criterion.
                        If modArchivi.CurrentRecord Is Nothing Then
                            objTemp.Add(0, tabFreq.NuovaChiave)
                            objTemp.Add(1, intKey)
                            tabFreq.InsertDato(objTemp, eArcDB.None, eArcTable.None)
                        Else
                            tabFreq.UpdateDato(objTemp, strCriterio)
                        End If
                    End If
                End If
                frmPotFonoIsol.Dispose()

            Case eArcFinestreTi.strNote
                ' Notes are handled by the shared StandardViewCommands with the Note command and
                ' this field code. The environment, image and sheet cases below use the same
                ' routine with their own commands.
                StandardViewCommands(modConstants.eViewCommand.Note, vintCampo, 23, vobjROw, "", "", Nothing, -100)

            Case eArcFinestreTi.intAmbienti
                ' AltroAmbiente is read straight from the table named by Name for the row's code,
                ' not from the grid. checkInt makes the code in the query always numeric.
                Dim strAltroAmbiente As String = modUtility.checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & modUtility.checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione(CInt(eArcFinestreTi.enuCodiceTi)), TabHelper).Position).Value), 0, VariantType.String))
                StandardViewCommands(modConstants.eViewCommand.Ambienti, vintCampo, 23, vobjROw, strAltroAmbiente, "", Nothing, -100)

            Case eArcFinestreTi.strPathFileIMG
                ' The image command gets the name of the archive's Gruppi table as its extra text
                ' argument.
                StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, 23, vobjROw, DataBase.TrovaTabella(eArcTable.Gruppi).Name, "", Nothing, -100)

            Case eArcFinestreTi.strSch
                ' The sheet command passes -1 where the other commands pass 23, with no extra
                ' text.
                StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, -1, vobjROw, "", "", Nothing, -100)

        End Select
    End Sub
#End Region

#Region "Funzioni aggiunte interne all'elemento"

    ''' <summary>
    ''' Only the RWIndiceUnico field gets special display text, chosen the same way as in loadData.
    ''' For every other field, this override leaves the cell's display text untouched.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry)
        If checkInt(objCurrent.Key) = eArcFinestreTi.blnIndiceRwUnico Then
            If checkInt(objCurrent.Value) = eFinestreIndRw.Unico Then
                DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
            Else
                DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
            End If
        End If
    End Sub

    ''' <summary>
    ''' funzione che disabilita le colonne non richieste nel caso di unificazione degli elementi utilizzata dal TEL 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As DataGridViewRow, ByVal vgrdElementi As DataGridView)
        ' Both tables are fetched from DataBase rather than using this instance. The group table
        ' locates Impieghi in the group row, and the element table locates each column in the
        ' grid.
        Dim tabGruppi As clsGenericTable = DirectCast(DataBase.TrovaTabella(eArcTable.Gruppi), clsGenericTable)
        Dim tabElementi As clsGenericElementsTable = DirectCast(DataBase.TrovaTabella(eArcTable.Elementi), clsGenericElementsTable)
        ' Impieghi is read before the grid check, so vobjRowGruppo must be a valid group row even
        ' when no grid is passed. It is treated as a bit set: 3 shows both column groups below,
        ' while 2 hides Tipologia, AreaVetro, Uw, Ug and permeability but shows the Rw columns.
        Dim objImpieghi As Integer = CInt(vobjRowGruppo.Cells(CInt(tabGruppi.infoTabella(eArcFinestreTg.Impieghi, modConstants.eDatoTabella.PosizioneRiga))).Value)

        ' With no grid passed, no column is changed.
        If vgrdElementi IsNot Nothing Then

            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.intTipo, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.intTipo, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblAreaVetro, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblAreaVetro, objImpieghi)

            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblUw, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblUw, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblUg, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblUg, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.intPermeabilita, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.intPermeabilita, objImpieghi)

            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblRw, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblRw, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.blnIndiceRwUnico, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.blnIndiceRwUnico, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblC, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblC, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.dblCtr, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.dblCtr, objImpieghi)
            vgrdElementi.Columns(CInt(tabElementi.infoTabella(eArcFinestreTi.ProvenienzaDati, modConstants.eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcFinestreTi.ProvenienzaDati, objImpieghi)
        End If
    End Sub


    ''' <summary>
    ''' Shared, so it can be called without a table instance. Bit 1 of intImpieghi governs
    ''' Tipologia, AreaVetro, Uw, Ug and ClassePermeabilita, and bit 2 governs Rw, RWIndiceUnico, C,
    ''' Ctr and ProvenienzaDati. For example, intImpieghi = 1 gives True for Uw and False for Rw.
    ''' Every other column is always visible.
    ''' </summary>
    Friend Overloads Shared Function IsElemColumnVisible(ByVal elemCol As eArcFinestreTi, ByVal intImpieghi As Integer) As Boolean
        Select Case elemCol
            Case eArcFinestreTi.intTipo
                Return (intImpieghi And 1) <> 0
            Case eArcFinestreTi.dblAreaVetro
                Return (intImpieghi And 1) <> 0
            Case eArcFinestreTi.dblUw, eArcFinestreTi.intPermeabilita, eArcFinestreTi.dblUg
                Return (intImpieghi And 1) <> 0

            Case eArcFinestreTi.dblRw, eArcFinestreTi.blnIndiceRwUnico, eArcFinestreTi.dblC, eArcFinestreTi.dblCtr, eArcFinestreTi.ProvenienzaDati
                Return (intImpieghi And 2) <> 0
            Case Else
                Return True
        End Select
    End Function


    ''' <summary>
    ''' funzione che controlla la validita del dato che si vuole inserire nel database 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Only Tipologia, ClassePermeabilita and ProvenienzaDati are checked, and they fail only
        ' when the value is Nothing, so DBNull.Value or zero still passes. Every other field is
        ' accepted.
        Select Case vintcodiceCampo
            Case eArcFinestreTi.intTipo, eArcFinestreTi.intPermeabilita, eArcFinestreTi.ProvenienzaDati
                If vobjValore IsNot Nothing Then
                    Return True
                End If
            Case Else
                Return True
        End Select
        ' Reached only when one of the three checked fields receives Nothing.
        Return False
    End Function
#End Region

End Class
    ''' <summary>
    ''' Indexes of the sixteen third-octave bands (100 to 3150 Hz) in the R() array of the
    ''' sound-insulation dialog; FREQUENZE3202 stores band i in field i + 3.
    ''' </summary>
    Friend Enum eFrequenze
        ''' <summary>
        ''' The values run from 0 with no gaps because they index the dialog's R() directly.
        ''' ViewExecuteCommand pairs each band with a fixed field number, so renumbering or
        ''' inserting a band would shift which stored field receives it.
        ''' </summary>
        Hz_100 = 0
        Hz_125 = 1
        Hz_160 = 2
        Hz_200 = 3
        Hz_250 = 4
        Hz_315 = 5
        Hz_400 = 6
        Hz_500 = 7
        Hz_630 = 8
        Hz_800 = 9
        Hz_1000 = 10
        Hz_1250 = 11
        Hz_1600 = 12
        Hz_2000 = 13
        Hz_2500 = 14
        Hz_3150 = 15
    End Enum

    ''' <summary>
    ''' Value of RWIndiceUnico when Rw is given as a single index (as the dialogs store it).
    ''' </summary>
    Friend Enum eFinestreIndRw
        ''' <summary>
        ''' This must stay 1. The Rw command compares the stored flag with the literal 1 and writes
        ''' back 1 or 0, while loadData and UpdateFieldDisplayValue compare against this constant.
        ''' </summary>
        Unico = 1
    End Enum

End Namespace

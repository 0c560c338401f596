' Adapts the generic elements table to the materials archive, turning each database record into a
' grid row and routing cell commands to dialogs. createHelper fills mobjCaratterizzazione, which
' maps each column key to a field name, a field type and a grid position. loadData,
' ShowDetailsForm, ShowInsertForm and ViewExecuteCommand all look up cells and reader fields
' through that map, so they depend on createHelper having filled it first. loadData rebuilds the
' row list and the row-header codes together. The two form methods return a flag that tells the
' caller whether the grid needs updating.
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports ECApp
Imports ECApp.DataBase
Imports ECApp.clsApp

Namespace EcArch
    ''' <summary>
    ''' Materials version of the elements table; the generic loading, insertion and command plumbing
    ''' lives in clsGenericElementsTable.
    ''' </summary>
    Friend Class clsTabElementiMateriali
        Inherits clsGenericElementsTable

        ' Key field (Codice) of the materials, as modStratigrafia filters them.
        Friend Const iKeyP As Integer = eArcMatTi.enuCodice

        ''' <summary>
        ''' Ties this table to the Elementi table of the Materiali archive and passes the window
        ''' type and read-only flag through to the base class.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Materiali, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
        End Sub

        '*******************************************************************************
        'Nome:      loadData
        'Input:     un datareader in cui leggere i dati
        'Output:    Nessuno
        'Ritorno:   Nessuno
        'Descrizione:   carica i dati nella collection Tuple leggendoli dal datareader
        'Note:      
        '*******************************************************************************
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objDgrRow As DataGridViewRow
            ' Out-of-production flag for the record being read; it is reassigned for every record
            ' before that record's cells are coloured.
            Dim bytFuoriProduzione As Boolean = False

            ' Clearing first makes a reload replace the existing rows instead of appending to
            ' them.
            Tuple.Clear()
            'inserimento della prima riga
            RowHeaderColumn.Clear()
            ' The first header entry is the column label, so header entry n+1 belongs to grid row
            ' n; after three records the list holds four entries.
            RowHeaderColumn.Add(My.Resources.strCod)
            Do While robjDBReader.Read()
                ' Each record gets its own copy of the template row, so the cell types at each
                ' position come from the template; the casts to UecTextDataGridViewCell below rely
                ' on that.
                objDgrRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

                ' The record's code becomes its row header, added in the same order as the rows in
                ' Tuple.
                RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

                '--- Ricerca dello Stato del Record e aggiornamento della colonna "fuoriproduzione"
                bytFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))

                ' Only fields with a non-negative Position have a grid column; the others are
                ' skipped. Every cell that is filled is also coloured according to the
                ' out-of-production flag.
                For Each objDicItem As Object In mobjCaratterizzazione
                    Dim dicItem As DictionaryEntry = objDicItem
                    If DirectCast(dicItem.Value, TabHelper).Position >= 0 Then
                        Select Case CInt(dicItem.Key)
                            ' For image, note and sheet fields the cell shows only yes or no,
                            ' while Value keeps the real path or text for the view commands.
                            Case eArcMatTi.enuPathFileIMG, eArcMatTi.enuNote, eArcMatTi.enuPathFileScheda
                                ' Both a DBNull and an empty string count as absent, and in either
                                ' case Value is stored as an empty string rather than DBNull.
                                If Not robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    DirectCast(objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position).Value = robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo)
                                Else
                                    DirectCast(objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position).Value = String.Empty
                                End If
                            Case eArcMatTi.enuImpiego
                                ' The displayed text is built by creaStrImpieghi from the numeric
                                ' use code, while Value keeps the integer so CheckDato and the
                                ' uses command work on the number.
                                DirectCast(objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Materiali, eArcTable.Elementi, eArcMatTi.enuImpiego, checkInt(robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo)))
                                objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo))
                            Case Else
                                ' Every other field is stored after conversion by checkNull
                                ' according to the type declared in createHelper.
                                objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(dicItem.Value, TabHelper).NomeCampo), DirectCast(dicItem.Value, TabHelper).TipoCampo)
                        End Select

                        'colorazione della riga
                        SetCellColors(objDgrRow.Cells(DirectCast(dicItem.Value, TabHelper).Position), bytFuoriProduzione)

                    End If
                Next

                ' The row is added only after all its mapped cells have been filled and coloured.
                Tuple.Add(objDgrRow)

            Loop

        End Sub

        ''' <summary>
        ''' Visualizza la Scheda di dettaglio della riga selezionata.
        ''' </summary>
        ''' <param name="vobjRow">coordinate del DB da visualizzare</param>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Dim intKey As Integer
            Dim dicValori As Hashtable
            Dim blnRefresh As Boolean = False

            ' The record key is read from the grid cell whose position is stored in entry 0 of
            ' infoTabella; that key is then used to fetch every field of the record from the
            ' database.
            intKey = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)

            'recupero di tutti i valori di tutti i campi dal database
            dicValori = SelectDato(intKey)(0)
            'visualizza il dettaglio
            Dim objDett As New frmDettagliElemento(eArcDB.Materiali, mobjCaratterizzazione, dicValori, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)
            ' A refresh is requested only when the dialog is confirmed and the archive is
            ' writable; cancelling, or confirming a read-only archive, returns False.
            If objDett.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
                blnRefresh = True
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            objDett.Dispose()

            Return blnRefresh

        End Function

        '*******************************************************************************
        'Nome:      ShowInsertForm
        'Input:     riga della tabella con inseriti i dati, indice del gruppo corrente, ID della ditta corrente
        'Output:    dichiarata TRUE se inserita la riga
        'Ritorno:   booleano
        'Descrizione:   visualizza la maschera di dettaglio per l'inserimento e cerca di inserire il nuovo elemento nel DB
        'Note:      
        '*******************************************************************************
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' The value map starts as a clsMappaCampi and is later replaced by a plain Hashtable
            ' copy of the dialog's values.
            Dim dicValori As Hashtable = New clsMappaCampi
            Dim objDett As frmDettagliElemento
            Dim intKey As Integer
            Dim inserted As Boolean = False

            ' A new code is requested before the dialog opens; if the code is zero or negative, no
            ' dialog appears and the method returns False.
            intKey = NuovaChiave
            If intKey > 0 Then
                ' The code and the owning group are preset, so the dialog opens with them already
                ' filled.
                dicValori.Item(eArcMatTi.enuCodice) = intKey
                dicValori.Item(eArcMatTi.enuPagina) = vintIDGruppo 'il codice del gruppo al quale è legato il dato
                'vado a vedere a quale gruppo ROOT sono legato e memorizzo la norma associata.
                If Not vobjGRuppiRow Is Nothing Then
                    Dim ColNorme As Integer
                    ' Finds which column of the groups grid holds the norm by looking up the
                    ' position that TabGruppi stores for that field.
                    ColNorme = CInt(DataBase.TabGruppi.infoTabella(eArcMatGruppoTg.NormaUni, eDatoTabella.PosizioneRiga))
                    ' When no group row is passed, the norm is left unset and the dialog starts
                    ' without it.
                    dicValori.Item(eArcMatTi.enuNorme) = checkString(vobjGRuppiRow.Cells(ColNorme).Value)
                End If
                objDett = New frmDettagliElemento(eArcDB.Materiali, mobjCaratterizzazione, dicValori, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
                If objDett.ShowDialog = DialogResult.OK Then
                    ' The dialog's values are copied into a new table before the form is disposed,
                    ' so later use does not depend on the form.
                    dicValori = New Hashtable(objDett.Valori)
                    'Inserisco il dato nel DB
                    InsertDato(dicValori)
                    'inserimento della nuova riga nella tabella dell'interfaccia utente
                    UpdateView(vobjRow, dicValori)
                    ' Only reached after both the database insert and the grid update have run.
                    inserted = True
                End If
                objDett.Dispose()
            End If

            ' A cancelled dialog or a non-positive key leaves the result False.
            Return inserted

        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
            ' Holds whichever calculation dialog is created, so the single Dispose at the end
            ' releases either one; for the other cases it stays Nothing.
            Dim objFrmCalcolo As Form = Nothing
            Select Case vintCampo
                Case eArcMatTi.enuPathFileIMG
                    ' Unlike the note and sheet commands, the image command also receives the name
                    ' of the archive's first table.
                    StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjROw, DataBase.TrovaTabella(0).Name)
                Case eArcMatTi.enuNote
                    StandardViewCommands(eViewCommand.Note, vintCampo, -1, vobjROw)
                Case eArcMatTi.enuConduttivita
                    ' The conductivity calculator starts from the row's current transmittance,
                    ' resistance, conductivity and standard thickness, each read through its
                    ' mapped position.
                    objFrmCalcolo = New frmCalcoloConduttivita(
                        checkSingle(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuTrasmittanza), TabHelper).Position).Value),
                        checkSingle(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuResistenza), TabHelper).Position).Value),
                        checkSingle(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuConduttivita), TabHelper).Position).Value),
                        checkSingle(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuSpessoreStd), TabHelper).Position).Value))

                    If objFrmCalcolo.ShowDialog = DialogResult.OK Then
                        ' All four values are written back together, and only on OK, so the
                        ' related values in the row are replaced as a set.
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuTrasmittanza), TabHelper).Position).Value = DirectCast(objFrmCalcolo, frmCalcoloConduttivita).Trasmittanza
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuResistenza), TabHelper).Position).Value = DirectCast(objFrmCalcolo, frmCalcoloConduttivita).Resistenza
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuSpessoreStd), TabHelper).Position).Value = DirectCast(objFrmCalcolo, frmCalcoloConduttivita).Spessore
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuConduttivita), TabHelper).Position).Value = DirectCast(objFrmCalcolo, frmCalcoloConduttivita).Conduttivita
                    End If

                Case eArcMatTi.enuTipoDisegno
                    ' The drawing-type dialog receives the current drawing class and the window
                    ' and read-only settings.
                    objFrmCalcolo = New frmTipoDisegno(checkString(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuTipoDisegno), TabHelper).Position).Value), TipoFinestra, AllReadOnly)
                    ' Read-only is also taken from the archive-wide flag, which is separate from
                    ' the AllReadOnly value passed to the constructor.
                    DirectCast(objFrmCalcolo, frmTipoDisegno).bReadOnly = DataBase.ArcReadOnly
                    If objFrmCalcolo.ShowDialog = DialogResult.OK Then
                        ' On OK only the drawing cell changes, and it receives the class chosen in
                        ' the dialog.
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcMatTi.enuTipoDisegno), TabHelper).Position).Value = DirectCast(objFrmCalcolo, frmTipoDisegno).Classe
                    End If
                Case eArcMatTi.enuPathFileScheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw)
                Case eArcMatTi.enuImpiego

                    ' The uses command is the only one here that also receives the group row.
                    StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjROw, , , vobjGRuppiRow)


                ' These fields have no cell command; the method returns at once, and since no
                ' dialog has been created, nothing is left to dispose.
                Case eArcMatTi.enuFuoriProduzione, _
                    eArcMatTi.enuNorme, _
                    eArcMatTi.enuIDDitta
                    Exit Sub

            End Select
            ' Codes that match no case reach this line with no dialog, so the check avoids calling
            ' Dispose on Nothing.
            If objFrmCalcolo IsNot Nothing Then objFrmCalcolo.Dispose()
        End Sub

        ''' <summary>
        ''' Restituisce TRUE se il valore inserito è valorizzato correttamente, FALSE altrimenti
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

            ' Only the use field is validated, and it must convert to a positive integer: 0 fails
            ' and 3 passes. Every other field is accepted as it is.
            Select Case vintcodiceCampo
                Case (eArcMatTi.enuImpiego)
                    If checkInt(vobjValore) > 0 Then Return True Else Return False
                Case Else
                    Return True
            End Select

        End Function


        'Definizione delle informazioni generali della tabella
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            '---- Lista associativa che lega indice della colonna alla proprietà del dato in tabella ARCMatrici
            mobjCaratterizzazione.Clear()

            ' Each key is mapped to the exact column name that loadData reads from the data
            ' reader. Some names differ from their keys: TipoDisegno reads Disegno, PathFileScheda
            ' reads Scheda and Produttore reads Modello. The map is cleared above because
            ' Hashtable.Add throws on a duplicate key, so without the clear a second call would
            ' fail.
            mobjCaratterizzazione.Add(eArcMatTi.enuCapacitaTerm, New TabHelper("CapacitaTerm", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuCodice, New TabHelper("Codice", VariantType.Long))
            mobjCaratterizzazione.Add(eArcMatTi.enuCodiceUNI, New TabHelper("CodiceUNI", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuConduttivita, New TabHelper("Conduttivita", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuDescr, New TabHelper("Descr", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuFuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcMatTi.enuPathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuMaggiorazione, New TabHelper("Maggiorazione", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcMatTi.enuMassaSup, New TabHelper("MassaSup", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuMassaVol, New TabHelper("MassaVol", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuNorme, New TabHelper("Norme", VariantType.String))       'La norma viene presa dal gruppo root in cui si trova il dato
            mobjCaratterizzazione.Add(eArcMatTi.enuNote, New TabHelper("Note", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuPagina, New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(eArcMatTi.enuPercForatura, New TabHelper("PercForatura", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcMatTi.enuPermeanza50, New TabHelper("Permeanza50", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuPermeanza95, New TabHelper("Permeanza95", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuResistenza, New TabHelper("Resistenza", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuSpessoreStd, New TabHelper("SpessoreStd", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuTipoBlocco, New TabHelper("TipoBlocco", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuTipoDisegno, New TabHelper("Disegno", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuTipoForatura, New TabHelper("TipoForatura", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuTrasmittanza, New TabHelper("Trasmittanza", VariantType.Single))
            mobjCaratterizzazione.Add(eArcMatTi.enuPathFileScheda, New TabHelper("Scheda", VariantType.String))
            ' Cost is declared as a string, so checkNull converts it as text and not as a number.
            mobjCaratterizzazione.Add(eArcMatTi.enuCosto, New TabHelper("Costo", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuProduttore, New TabHelper("Modello", VariantType.String))
            mobjCaratterizzazione.Add(eArcMatTi.enuSerie, New TabHelper("Serie", VariantType.String))
            ' Use is declared as Long, but loadData and CheckDato both read it through checkInt as
            ' an integer code.
            mobjCaratterizzazione.Add(eArcMatTi.enuImpiego, New TabHelper("Impiego", VariantType.Long))

            'definizione delle colonne della tabella 
            createCols(eArcDB.Materiali, eArcTable.Elementi)

            'Imposto il filtro SOLO in lettura.
            If DataBase.ArcReadOnly Then
                'Imposta il campo a sola lettura
                CampoReadOnly(eArcMatTi.enuConduttivita, eDatoTabella.PosizioneRiga)
            End If

        End Sub

    End Class

End Namespace

' Presents the Riduttori element records in the archive grid. createHelper maps each eArcRiduttTi
' key to a database field name and value type, then builds the columns. loadData walks those
' helpers for every record read and fills a cloned grid row, which goes into Tuple. The detail and
' insert dialogs both open frmDettagliElemento over the same helper map. ViewExecuteCommand
' handles clicks on special cells, and SetColumnsVisibility shows or hides the Ar column according
' to the selected group's Impiego flags. createHelper must run before loadData, because loading
' places each value by its helper's Position.
Imports System.Windows.Forms
Imports Valvano.ECGrid
Imports System.Data.Common
Imports Valvano.EcDitte
Imports EcArch.modUtility
Imports EcArch.modConstants
Imports EcArch.modArchivi
Imports EcArch.clsGenericTable
Namespace EcArch
Partial Friend Class clsTabElementiRiduttori
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Binds this table to the Riduttori archive and the RiduTirodTi table, passing
    ''' the window type and the read-only flag through to the base class.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The last base argument is an empty string here, while clsTabElementiRotoliPannelli
        ' passes "ROTOLI" in the same place.
        MyBase.New(eArcDB.Riduttori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub
    ''' <summary>
    ''' Configura l'helper
    ''' </summary>
    ''' <revisionHistory>
    ''' <revision date="01/02/2012">
    ''' <strong>7.0.0</strong>
    ''' <em>Modificato POSIZIONE colonna NORME</em>
    ''' </revision>
    ''' </revisionHistory>
    Public Overrides Sub createHelper(vobjTipoFinestra As eCodFinestra)
        ' Starts from an empty map so that calling createHelper again rebuilds the field list
        ' instead of adding the same keys a second time.
        mobjCaratterizzazione.Clear()
        ' Each entry pairs an eArcRiduttTi key with a field name and a VariantType; the three
        ' flags are False for every field in this table.
        mobjCaratterizzazione.Add(eArcRiduttTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Ar, New TabHelper("Ar", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))
        ' Codice is registered as Long; elsewhere in this class it is read back with checkLong in
        ' ViewExecuteCommand and with checkInt in ShowDetailsForm.
        mobjCaratterizzazione.Add(eArcRiduttTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Diametro, New TabHelper("Diametro", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Note, New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Pagina, New TabHelper("Pagina", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.PMaxMonte, New TabHelper("PMaxMonte", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.PMaxValle, New TabHelper("PMaxValle", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.PMinValle, New TabHelper("PMinValle", VariantType.Double, False, False, False))
        ' Prezzo and Costo are registered as String, so they are loaded as text, not as numbers.
        mobjCaratterizzazione.Add(eArcRiduttTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Tipo, New TabHelper("Tipo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.TMaxEsercizio, New TabHelper("TMaxEsercizio", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.WLim, New TabHelper("WLim", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcRiduttTi.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

        ' Runs only after every field above has been registered, so the columns are built from the
        ' complete map.
        createCols(eArcDB.Riduttori, eArcTable.Elementi)

        ' In a read-only archive the Ar field is additionally flagged through CampoReadOnly, keyed
        ' by its row position.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcRiduttTi.Ar, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid content from the reader: one row per record, in reader order, with
    ''' each cell converted according to its helper.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objRow As DataGridViewRow
        Dim blnFuoriProd As Boolean = False
        Dim DictEnum As IDictionaryEnumerator

        ' Clears earlier rows so that reloading replaces the grid content instead of appending to
        ' it.
        Tuple.Clear()

        RowHeaderColumn.Clear()
        ' Entry 0 of RowHeaderColumn is the caption; each record then adds its code, so
        ' RowHeaderColumn(n) belongs to Tuple(n - 1).
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read
            objRow = mobjRowTemplate.Clone

            ' The row header shows the record's Codice as text, added in the same loop pass as the
            ' row itself.
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

            ' The out-of-production flag is computed once per record and later colours every cell
            ' of that row.
            blnFuoriProd = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            ' A fresh enumerator is needed for every record, because the previous one is exhausted
            ' after the inner loop.
            DictEnum = mobjCaratterizzazione.GetEnumerator

            While DictEnum.MoveNext
                With CType(DictEnum.Current, DictionaryEntry)
                    ' Helpers with a negative Position have no grid column, so nothing is written
                    ' or coloured for them.
                    If CType(.Value, TabHelper).Position >= 0 Then
                        Select Case CType(.Key, eArcRiduttTi)
                            Case eArcRiduttTi.Ambienti
                                ' The cell shows a text built from the Ambienti integer together
                                ' with the record's AltroAmbiente text, while Value keeps the raw
                                ' Ambienti field so the code survives for later commands.
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = _
                                    checkNull(robjDBReader(CType(.Value, TabHelper).NomeCampo), CType(.Value, TabHelper).TipoCampo)
                            Case eArcRiduttTi.PathFileIMG, eArcRiduttTi.Schema01, eArcRiduttTi.Scheda, eArcRiduttTi.Note
                                ' Attachment-style fields are shown only as yes or no: a field
                                ' that is DBNull or an empty string counts as missing.
                                If Not robjDBReader(CType(.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso _
                                    Not robjDBReader(CType(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    ' For example, a Note holding any non-empty text displays
                                    ' strSi and keeps that text as the cell value; an empty Note
                                    ' displays strNo and the value becomes String.Empty.
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = _
                                        robjDBReader(CType(.Value, TabHelper).NomeCampo)

                                Else
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case Else
                                ' All other fields are written straight to Value, with checkNull
                                ' handling database nulls according to the helper's TipoCampo.
                                objRow.Cells(CType(.Value, TabHelper).Position).Value = _
                                    checkNull(robjDBReader(CType(.Value, TabHelper).NomeCampo), CType(.Value, TabHelper).TipoCampo)
                        End Select

                        ' Colours are applied to every placed cell, including the special cases
                        ' above, so a whole out-of-production row is marked uniformly.
                        SetCellColors(objRow.Cells(CType(.Value, TabHelper).Position), blnFuoriProd)
                    End If

                End With
            End While
            ' The row is added only after all of its cells have been filled and coloured.
            Tuple.Add(objRow)
        End While

    End Sub

    Public Overrides Function ShowDetailsForm(vobjRow As System.Windows.Forms.DataGridViewRow, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        ' The record key is read from the grid cell whose position infoTabella reports for Codice.
        Dim ID As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcRiduttTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim blnFormOk As Boolean = False
        Dim ht As Hashtable
        Dim objForm As frmDettagliElemento

        ' Only the first record that SelectDato returns for this code is passed to the form as a
        ' field map.
        ht = SelectDato(ID)(0)

        ' The detail mode depends on DataBase.Valvano.
        objForm = New frmDettagliElemento(eArcDB.Riduttori, mobjCaratterizzazione, ht, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' Returns True only when the user confirms and the archive is writable; a confirmation in
        ' a read-only archive still yields False.
        If objForm.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnFormOk = True
        End If
        objForm.Dispose()
        Return blnFormOk
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, vintIDGruppo As Integer, vintIDDitta As Integer, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim objForm As frmDettagliElemento
        Dim ht As Hashtable = New clsMappaCampi
        Dim blnFormOk As Boolean = False
        Dim intNewKey As Integer

        ' A new key is requested before the form opens, so the dialog already shows the code that
        ' the record will get.
        intNewKey = NuovaChiave

        ' When no positive key is available, no form opens and the method returns False.
        If intNewKey > 0 Then
            ' Codice is preset to the new key and Pagina to the calling group's ID, so the new
            ' element belongs to that group.
            ht(eArcRiduttTi.Codice) = intNewKey
            ht(eArcRiduttTi.Pagina) = vintIDGruppo

            objForm = New frmDettagliElemento(eArcDB.Riduttori, mobjCaratterizzazione, ht, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            If objForm.ShowDialog = DialogResult.OK Then
                ' The form's values are copied into a new Hashtable before the form is disposed a
                ' few lines below.
                ht = New Hashtable(objForm.Valori)

                ' The record is inserted first; only then is the passed row refreshed from the
                ' same values, and the method reports success.
                InsertDato(ht)
                UpdateView(vobjRow, ht)
                blnFormOk = True
            End If
            objForm.Dispose()
        End If

        Return blnFormOk

    End Function

    ''' <summary>
    ''' Gestisce la cella premuta in vista 
    ''' </summary>
    ''' <param name="vintCampo">Codice della cella premuta</param>
    ''' <param name="vobjROw">la riga selezionata</param>
    ''' <param name="vobjGruppiRow">la riga padre, che non è un vero gruppo essendo questa una tabella unica</param>
    ''' <param name="GruppiTbl">Indica la tabella dei record padre. Se nulla la tabella padre risulta la tabella "Gruppi"</param>
    ''' <param name="ElementsGrid">Indica la grid degli elementi. Se nulla la tabella selezionata è "Gruppi" e quella da 
    ''' considerare per il parent è vobjGenericGrid. Se valorizzata quella da tenere in considerazione per il parent è ElementsGrid</param>
    ''' <revisionHistory>
    ''' <revision date="01/02/2012">
    ''' <strong>7.0.0</strong>
    ''' <em>Modificato POSIZIONE colonna NORME</em>
    ''' </revision>
    ''' <revision date="17/12/2012">
    ''' <strong>8.0.0</strong>
    ''' <em>Aggiunto il PDF della scheda come quelli delle certificazioni o delle viste in A3
    ''' e cambiata la grafica</em>
    ''' </revision>
    ''' </revisionHistory>
    Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                            ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, _
                                            Optional GruppiTbl As IGenericTable = Nothing, _
                                            Optional ElementsGrid As UecDataGridView = Nothing)
        Dim objForm As frmAreaRif
        Dim Tit As String

        'Gestisce la cella premuta in vista
        Select Case CType(vintCampo, eArcRiduttTi)
            Case eArcRiduttTi.Ambienti     'si mostra la videata con gli ambienti
                ' The title for the environments view is read from the database as this record's
                ' AltroAmbiente, looked up by the Codice shown in the clicked row.
                Tit = checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, _
                                                                "select AltroAmbiente from " & Name & " where codice=" & _
                                                                checkLong(vobjROw.Cells(CType(mobjCaratterizzazione(eArcRiduttTi.Codice), TabHelper).Position).Value), 0, VariantType.String))

                ' AltroAmbiente is passed as the companion field, so the view can work with the
                ' free-text environment as well as the coded ones.
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcRiduttTi.AltroAmbiente, vobjROw, Tit)

            Case eArcRiduttTi.Ar
                'selezione area di riferimento
                objForm = New frmAreaRif

                If objForm.ShowDialog = DialogResult.OK Then
                    ' Only the grid cell receives the chosen section, and only when the user
                    ' confirms; nothing in this branch writes to the database.
                    vobjROw.Cells(CInt(infoTabella(eArcRiduttTi.Ar, eDatoTabella.PosizioneRiga))).Value = objForm.Sezione
                End If
                objForm.Dispose()

            Case eArcRiduttTi.PathFileIMG

                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcRiduttTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(eArcTable.Gruppi).Name)

            Case eArcRiduttTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcRiduttTi.AltroAmbiente, vobjROw)

            Case eArcRiduttTi.Scheda
                'si deve trattare solo un PDF
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcRiduttTi.AltroAmbiente, vobjROw)

            Case eArcRiduttTi.Schema01   'apertura certificazione se esiste oppure messaggio di errore
                ' Schema01 passes -1 in place of the companion field used by the other commands.
                ' Clicks on fields without a Case here do nothing.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw)
        End Select

    End Sub

    Friend Overrides Sub SetColumnsVisibility(vobjRowGruppo As DataGridViewRow, vgrdElementi As DataGridView)
        Dim objTabGruppi As clsGenericTable = DataBase.TrovaTabella(eArcTable.Gruppi)
        Dim objTabElementi As clsGenericElementsTable = DataBase.TrovaTabella(eArcTable.Elementi)
        Dim lngCalcolatore As Long

        ' The group's Impiego value is read from the selected group row at the position that the
        ' Gruppi table reports for that field.
        lngCalcolatore = checkLong(vobjRowGruppo.Cells(checkInt(objTabGruppi.infoTabella(eArcRiduttTg.Impiego, eDatoTabella.PosizioneRiga))).Value)
        ' Only bit 0 of Impiego matters: for example Impiego 5 (binary 101) shows the Ar column,
        ' while 4 (binary 100) hides it.
        vgrdElementi.Columns(CInt(objTabElementi.infoTabella(eArcRiduttTi.Ar, eDatoTabella.PosizioneRiga))).Visible = (lngCalcolatore And 1L) > 0
    End Sub

    ''' <summary>
    ''' Every value for every field is accepted; no validation takes place in this table.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

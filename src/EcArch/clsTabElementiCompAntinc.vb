' Binds the Antincendio component elements table to a grid, along the same path as the collector
' table in this document. createHelper registers each eArcCompAntincTi field with its column name
' and value type and creates the columns. loadData fills one cloned template row per reader
' record, and the details, insert and command handlers locate records through the Codice cell.
' Only ClasseResist has a validation rule, and updating a field's display value does nothing here.
Imports ECApp
Imports System.Windows.Forms
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Data.Common
Imports EcLib2

Namespace EcArch
''' <summary>
''' Overrides the generic elements-table behaviour for the Antincendio database; members not
''' overridden come from clsGenericElementsTable.
''' </summary>
Class clsTabElementiCompAntinc
    Inherits clsGenericElementsTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The Antincendio database is paired here with the eArcTable.Elementi table id.
        MyBase.New(eArcDB.Antincendio, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    ' Popola Helper: Caratterizzazione col. tabelle
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Codice is the key that loadData shows as row header and that the details and command
        ' handlers read back; Pagina below receives the group id on insert.
        mobjCaratterizzazione.Add(eArcCompAntincTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.CodOmologazione, New TabHelper("CodOmologazione", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.NumCertif, New TabHelper("NumCertif", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.ClasseReaz, New TabHelper("ClasseReaz", VariantType.String, False, False, False))

        ' ClasseResist is the only field CheckDato can reject, and only when its value is Nothing.
        mobjCaratterizzazione.Add(eArcCompAntincTi.ClasseResist, New TabHelper("ClasseResist", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Note, New TabHelper("Note", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False))

        ' Read by name in loadData and passed to CheckFuoriProduzione to choose the colouring of
        ' the whole row.
        mobjCaratterizzazione.Add(eArcCompAntincTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))

        ' Ambienti and AltroAmbiente together produce the text loadData shows in the Ambienti
        ' cell.
        mobjCaratterizzazione.Add(eArcCompAntincTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(eArcCompAntincTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))

        ' Builds the columns for the same Antincendio database and Elementi table given to the
        ' base constructor.
        createCols(eArcDB.Antincendio, eArcTable.Elementi)
    End Sub

    ' Carica colonne grid - Eredito e modifico x customizzare
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objNewRow As DataGridViewRow
        Dim blnFlagFuoriProduzione As Boolean = False


        ' Emptying both lists makes each load replace the previous one. Header entry 0 is the code
        ' caption, and each later entry is a record's code.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read()
            objNewRow = mobjRowTemplate.Clone()
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The reader must carry Codice and FuoriProduzione by name; the flag then colours
            ' every visible cell of this record.
            blnFlagFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))
            For Each objCurrent As Object In mobjCaratterizzazione
                Dim ColKey As DictionaryEntry = CType(objCurrent, DictionaryEntry)

                ' se colonna visibile
                If CType(ColKey.Value, TabHelper).Position >= 0 Then

                    ' Casting the key to eArcCompAntincTi lets the cases match fields registered
                    ' in createHelper, whatever their column position.
                    Select Case CType(ColKey.Key, eArcCompAntincTi)
                        Case eArcCompAntincTi.Ambienti

                            ' AltroAmbiente is read by name even when its own column is hidden, so
                            ' the reader must include it whenever Ambienti is visible. Value keeps
                            ' the converted integer.
                            CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo)), checkString(robjDBReader("AltroAmbiente")))
                            CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = _
                                checkNull(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo), CType(ColKey.Value, TabHelper).TipoCampo)

                        ' Only these three fields show strSi or strNo. A Scheda holding a path
                        ' shows strSi and keeps the path as Value, while DBNull or "" shows strNo
                        ' and stores String.Empty.
                        Case eArcCompAntincTi.Note, eArcCompAntincTi.PathFileIMG, eArcCompAntincTi.Scheda


                            If Not robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso _
                                  Not robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = String.Empty
                            End If
                        ' All other fields, ClasseResist included, get the reader value converted
                        ' by checkNull with the TabHelper type.
                        Case Else
                            objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position).Value = _
                                checkNull(robjDBReader(CType(ColKey.Value, TabHelper).NomeCampo), CType(ColKey.Value, TabHelper).TipoCampo)
                    End Select
                    ' Colouring applies to each visible cell after its value is set.
                    SetCellColors(objNewRow.Cells.Item(CType(ColKey.Value, TabHelper).Position), blnFlagFuoriProduzione)
                End If

            Next

            Tuple.Add(objNewRow)

        End While
    End Sub

#Region "Form Dettagli/Inserimento"

    ' Sovrascrive dettagli
    Public Overloads Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, _
                                                        ByVal vintIDDitta As Integer, _
                                                        ByVal vobjGRuppiRow As DataGridViewRow, _
                                                        ByVal vobjGridElementi As DataGridView) As Boolean
        ShowDetailsForm = False
        ' The record code is read from the cell at the row position that infoTabella reports for
        ' Codice.
        Dim vintIDElemento As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompAntincTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        Dim objHashT As Hashtable

        ' Carica valori in un hashtable
        objHashT = SelectDato(vintIDElemento)(0)

        ' IIf returns Object, so its result is cast back to eTipoDettaglio before it reaches the
        ' dialog.
        Dim frmDettagli As New frmDettagliElemento(eArcDB.Antincendio, mobjCaratterizzazione, objHashT, CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vintIDDitta, vobjGridElementi)
        ' True only on OK with a writable archive; either failing condition leaves the result
        ' False.
        If frmDettagli.ShowDialog() = DialogResult.OK And (Not DataBase.ArcReadOnly) Then ShowDetailsForm = True
        frmDettagli.Dispose()
    End Function

    ' Inserisce nuovo
    Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, _
                                                       ByVal vintIDGruppo As Integer, _
                                                       ByVal vintIDDitta As Integer, _
                                                       ByVal vobjGRuppiRow As DataGridViewRow, _
                                                       ByVal vobjGridElementi As DataGridView) As Boolean
        Dim objHashT As Hashtable = New clsMappaCampi
        ShowInsertForm = False
        ' A new code of 0 or less skips the dialog entirely and leaves the result False.
        Dim vintIDElemento As Integer = NuovaChiave
        If vintIDElemento > 0 Then
            objHashT.Item(eArcCompAntincTi.Codice) = vintIDElemento
            ' Codice and Pagina are preset, so the insert dialog opens with the new key and the
            ' group id passed in.
            objHashT.Item(eArcCompAntincTi.Pagina) = vintIDGruppo

            Dim frmDett = New frmDettagliElemento(eArcDB.Antincendio, mobjCaratterizzazione, objHashT, _
                                                  eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If frmDett.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Values are copied out of the dialog before it is disposed, then inserted and
                ' used by UpdateView to fill the ByRef row.
                objHashT = New Hashtable(frmDett.Valori)
                ' Inserisce nuovo 
                InsertDato(objHashT)
                ' TUTTO OK. In objHash ha il nuovo record
                UpdateView(vobjRow, objHashT)
                ShowInsertForm = True
            End If
            frmDett.Dispose()
        End If
    End Function

#End Region

#Region "Comandi da Form Box Elementi"

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        ' Only Ambienti, PathFileIMG, Scheda and Note trigger an action; any other field does
        ' nothing.
        Select Case CType(vintCampo, eArcCompAntincTi)
            Case eArcCompAntincTi.Ambienti
                ' AltroAmbiente comes from the database by the row's code, which is converted to
                ' an integer before it goes into the query text.
                Dim strAltroAmbiente As String = checkString(SqlFieldEx(DataBase.DBConnection, _
                    "select AltroAmbiente from " + Name + " where codice=" + CStr(checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(eArcCompAntincTi.Codice), TabHelper).Position).Value)), 0, Microsoft.VisualBasic.VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcCompAntincTi.AltroAmbiente, vobjROw, strAltroAmbiente)

            Case eArcCompAntincTi.PathFileIMG
                ' The image command receives the name of the first table that
                ' DataBase.TrovaTabella returns.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcCompAntincTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            Case eArcCompAntincTi.Scheda
                ' Scheda passes -1 as the companion field, where Ambienti, PathFileIMG and Note
                ' pass AltroAmbiente.
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw)
            Case eArcCompAntincTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcCompAntincTi.AltroAmbiente, vobjROw)
        End Select
    End Sub

#End Region
    ''' <summary>
    ''' The body is empty and does not call MyBase, so updating a field's display value has no
    ''' effect for this table.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)

    End Sub
    ' Controllo campo per inserimento/modifica
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' ClasseResist fails only when the value is Nothing. DBNull.Value or "" is not Nothing, so
        ' it passes. Every other field returns True.
        Dim ret As Boolean
        Select Case CType(vintcodiceCampo, eArcCompAntincTi)
            Case eArcCompAntincTi.ClasseResist
                If vobjValore Is Nothing Then
                    ret = False
                Else
                    ret = True
                End If
            Case Else
                ret = True
        End Select
        Return ret
    End Function

End Class
End Namespace

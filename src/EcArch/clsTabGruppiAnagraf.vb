' Describes a group table with name, address, contact and registration fields for the Anagrafiche
' archive, built on clsGenericTable. createHelper fills mobjCaratterizzazione, which maps each
' eArcAnagrafTg field code to a TabHelper, and then builds the grid columns from it. loadData,
' UpdateFieldDisplayValue and the dialogs all use that map, and each TabHelper's Position gives
' the grid cell for its field. createHelper therefore has to run before any rows are loaded.
' Records are found by their Pagina value, and coded fields show text from creaStrImpieghi while
' the cell keeps the number.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports EcArch.modUtility
Imports EcArch.modConstants
Namespace EcArch
''' <summary>
''' Each grid row stands for one Pagina, and ShowDetailsForm finds the record to show through that
''' cell.
''' </summary>
Friend Class clsTabGruppiAnagraf
    Inherits clsGenericTable
    ''' <summary>
    ''' The base constructor gets the archive Anagrafiche, the table Gruppi and the extra text
    ''' "PAGINE", so the shared table code knows which table it works on.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Anagrafiche, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets createHelper run again without clashing keys, since Add on a key
        ' already present throws.
        mobjCaratterizzazione.Clear()
        ' Every field gets one entry keyed by its eArcAnagrafTg code. Pagina, TipoDitta,
        ' AbilImpiantiLettere and Settore are Long, and the rest are String.
        mobjCaratterizzazione.Add(eArcAnagrafTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.NomeDitta, New TabHelper("NomeDitta", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.TipoDitta, New TabHelper("TipoDitta", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Indirizzo, New TabHelper("Indirizzo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.NumCivico, New TabHelper("NumCivico", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.CAP, New TabHelper("CAP", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Comune, New TabHelper("Comune", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Provincia, New TabHelper("Provincia", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Telefono, New TabHelper("Telefono", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Fax, New TabHelper("Fax", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Email, New TabHelper("Email", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.PEC, New TabHelper("PEC", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.SitoWeb, New TabHelper("SitoWeb", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.PartIVA, New TabHelper("PartIVA", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.LuogoIscrRegImprese, New TabHelper("LuogoIscrRegImprese", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.NumIscrRegImprese, New TabHelper("NumIscrRegImprese", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.LuogoIscrAlboArtigiani, New TabHelper("LuogoIscrAlboArtigiani", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.NumIscrAlboArtigiani, New TabHelper("NumIscrAlboArtigiani", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.AbilImpiantiLettere, New TabHelper("AbilImpiantiLettere", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.NormaUNICertifQualita, New TabHelper("NormaUNICertifQualita", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.UlterioriAbilitazioni, New TabHelper("UlterioriAbilitazioni", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Settore, New TabHelper("Settore", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.Note, New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcAnagrafTg.TipoDittaAltro, New TabHelper("TipoDittaAltro", VariantType.String, False, False, False))
        mstrJoinedTables = "select * from " & Name & "PLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"
        mblnCondixioniPrecedenti = False


        ' createCols reads the map just filled, so it must follow all the Add calls.
        createCols(eArcDB.Anagrafiche, eArcTable.Gruppi)

        ' When the archive is read-only, the UltimoAggiornamento column is locked as well.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcAnagrafTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If
    End Sub
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objNextRow As DataGridViewRow
        ' Tuple is emptied first, so each call replaces the rows rather than adding to them.
        Tuple.Clear()
        While robjDBReader.Read()
            ' Each record starts from a fresh clone of the template row, so no values carry over
            ' between records.
            objNextRow = mobjRowTemplate.Clone
            For Each obj As Object In mobjCaratterizzazione
                With DirectCast(obj, DictionaryEntry)
                    ' Fields with a negative Position have no grid column; they are skipped and
                    ' their reader column is never read.
                    If DirectCast(.Value, TabHelper).Position >= 0 Then
                        Select Case CInt(.Key)
                            ' Note and PathFileIMG show only Si or No. Si needs a value that is
                            ' neither DBNull nor empty text, so an empty note shows No.
                            Case eArcAnagrafTg.Note, eArcAnagrafTg.PathFileIMG
                                If robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    ' The cell Value keeps the full text behind the Si label, so
                                    ' later code still has the real note or path.
                                    objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo)
                                Else
                                    DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    ' A null or empty field stores an empty string, so the Value
                                    ' is never DBNull.
                                    objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = String.Empty
                                End If

                            ' For the coded fields, the display text comes from creaStrImpieghi
                            ' for that code and number, while the Value keeps the plain integer
                            ' from checkInt.
                            Case eArcAnagrafTg.Settore, eArcAnagrafTg.TipoDitta, eArcAnagrafTg.AbilImpiantiLettere
                                DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Anagrafiche, eArcTable.Gruppi, CInt(.Key), checkInt(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo)))
                                objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo))

                                ' This runs once for each of the three coded fields it meets, so
                                ' up to three times for every row.
                                Call AbilitaCelleGruppoAnagrafiche(Me, objNextRow)

                            Case eArcAnagrafTg.UltimoAggiornamento
                                objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo), DirectCast(.Value, TabHelper).TipoCampo)

                            Case Else
                                objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo), DirectCast(.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                End With
            Next
            ' The row is added only after every positioned field has been filled.
            Tuple.Add(objNextRow)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim intId As Integer
        Dim lstSelected As List(Of Hashtable)
        Dim blnChanged As Boolean
        Dim frmDettagli As frmDettagliGruppo

        ' The record id is the integer in the Pagina cell, found through the column position that
        ' infoTabella returns.
        intId = checkInt(vobjRow.Cells(CInt(infoTabella(eArcAnagrafTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnChanged = False

        ' The filter text puts the field code between @ signs. For a row with Pagina 12 it reads
        ' "@" + the code of Pagina + "@=12".
        lstSelected = FiltraDati("@" & eArcAnagrafTg.Pagina & "@=" & intId, String.Empty)


        ' At least one record must match the page. An empty list makes the index 0 access throw.
        ' The detail mode depends on DataBase.Valvano.
        frmDettagli = New frmDettagliGruppo(eArcDB.Anagrafiche, mobjCaratterizzazione, lstSelected(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' And evaluates both sides, so the dialog always opens. The result is True only for OK on
        ' a writable archive, so a read-only archive reports no change.
        If frmDettagli.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnChanged = True
        End If
        ' The form is disposed only after its result has been read.
        frmDettagli.Dispose()

        Return blnChanged
    End Function
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim frmDettagli As frmDettagliGruppo
        Dim objNewValues As Hashtable
        Dim blnChanged As Boolean

        ' Insertion starts from an empty Hashtable, and the form runs in
        ' eTipoDettaglio.Inserimento mode.
        objNewValues = New Hashtable
        blnChanged = False
        frmDettagli = New frmDettagliGruppo(eArcDB.Anagrafiche, mobjCaratterizzazione, objNewValues, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If frmDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The form's Valori are copied into a new Hashtable before the form is disposed
            ' further down.
            objNewValues = New Hashtable(frmDettagli.Valori)

            ' The same values are saved with InsertDato and then written into the caller's row
            ' with UpdateView. Unlike ShowDetailsForm, this path does not check
            ' DataBase.ArcReadOnly.
            InsertDato(objNewValues, -1, -1)

            UpdateView(vobjRow, objNewValues)

            blnChanged = True

        End If
        frmDettagli.Dispose()

        Return blnChanged
    End Function

    Public Overloads Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
        ' Each clickable field maps to one eViewCommand. The Impieghi fields also pass the title
        ' of their choice list.
        Select Case vintCampo
            Case eArcAnagrafTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, String.Empty)
            Case eArcAnagrafTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, String.Empty)
            Case eArcAnagrafTg.TipoDitta
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, String.Empty, My.Resources.strTipoDitta)
            Case eArcAnagrafTg.Settore
                ' Only Settore passes a list code to the combo, which is eArcAnagrafTi.Settore.
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, String.Empty, My.Resources.strSettore, , eArcAnagrafTi.Settore)
            Case eArcAnagrafTg.AbilImpiantiLettere
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, String.Empty, My.Resources.strAbilImpianti)
            Case eArcAnagrafTg.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, -1, vobjRow, String.Empty)
            ' TipoDittaAltro and the two Albo Artigiani fields match explicitly but run no
            ' command, the same as any unlisted field.
            Case eArcAnagrafTg.TipoDittaAltro, eArcAnagrafTg.LuogoIscrAlboArtigiani, eArcAnagrafTg.NumIscrAlboArtigiani
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' After a value changes, only TipoDitta, Settore and AbilImpiantiLettere need new display
    ''' text, because only they show decoded text instead of their raw number.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
        Select Case checkInt(objCurrent.Key)
            Case eArcAnagrafTg.TipoDitta, eArcAnagrafTg.Settore, eArcAnagrafTg.AbilImpiantiLettere
                DirectCast(vobjRow.Cells(DirectCast(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Anagrafiche, eArcTable.Gruppi, checkInt(objCurrent.Key), checkInt(objCurrent.Value))
        End Select

    End Sub
    ''' <summary>
    ''' Returns Nothing, so this table supplies no tree nodes.
    ''' </summary>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' TipoDitta and Settore must be positive after checkInt: 3 passes, while 0 and -1 fail. Every
    ''' other field passes.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case eArcAnagrafTg.TipoDitta, eArcAnagrafTg.Settore
                If checkInt(vobjValore) > 0 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return True
        End Select
    End Function
End Class
End Namespace

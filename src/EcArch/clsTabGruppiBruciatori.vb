' Defines the table behaviour for burner groups. createHelper registers one TabHelper per
' eArcBrucTg field in mobjCaratterizzazione, builds a query that joins each group to the power
' range of its page and to its company, and creates the grid columns. popolaHashTable and loadData
' then walk those same descriptors to turn reader rows into hashtables or into cloned grid rows,
' so createHelper has to have run before them. ShowDetailsForm and ShowInsertForm open
' frmDettagliGruppo on one record and return True when the caller should refresh the grid.
' CheckDato holds the per-field validation rules.
Imports System.Data.Common
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch

Friend Class clsTabGruppiBruciatori
    Inherits clsGenericTable

#Region "Funzioni Pubbliche"

    ''' <summary>
    ''' The base constructor receives the Bruciatori database and Gruppi table codes plus "PAGINE",
    ''' which ties every inherited operation of this instance to that table.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' tabella base non ha campi linkati a tabelle di collegamento.

        MyBase.New(eArcDB.Bruciatori, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub

    ''' <summary>
    ''' Clears the descriptors before refilling them, so calling it again rebuilds the set instead
    ''' of failing on Add with keys that are already present.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        'E' fondamentale utilizzare il tipo eArcBruc
        'così le funzioni lavorano con valori corretti.
        mobjCaratterizzazione.Clear()
        ' Keys are the eArcBrucTg codes converted to Integer, so every later lookup, such as
        ' mobjCaratterizzazione(CInt(eArcBrucTg.CombustMain)) in loadData, must convert the enum
        ' the same way.
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Aggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.IdxMarca), New TabHelper("IDMarca", VariantType.Long))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))

        ' Ditta is not a column of the Gruppi table; it comes from the company table through the
        ' inner join in mstrJoinedTables.
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Ditta), New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.RangePot), New TabHelper("RangePot", VariantType.String, True))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Combustibile), New TabHelper("strTipoCombustibile", VariantType.String, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.CombustType), New TabHelper("TipoCombustione", VariantType.Integer, False))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.TipoPotenza), New TabHelper("strTipoPotenza", VariantType.String, False))

        ' mi and ma are the aliases computed by the grouped subquery in mstrJoinedTables, so they
        ' exist only in rows read through that query.
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.mi), New TabHelper("mi", VariantType.Single, True))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.ma), New TabHelper("ma", VariantType.Single, True))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Scheda), New TabHelper("Scheda", VariantType.String, False))

        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
        ' NomeCombustibile is displayed together with CombustMain (see loadData and
        ' UpdateFieldDisplayValue), so both descriptors must stay registered.
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.NomeCombustibile), New TabHelper("Combustibile", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.CombustMain), New TabHelper("CombustMain", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcBrucTg.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

        ' Groups are left-joined to a subquery that takes, for each page of the Elementi table,
        ' the largest potmassima as ma and the smallest potminima as mi. For example, a page whose
        ' elements have potminima 20 and 35 and potmassima 60 and 90 gets mi 20 and ma 90. A page
        ' with no elements keeps its group row with null mi and ma. The inner join with the
        ' company table on idmarca = codice then drops any group whose idmarca matches no company
        ' code.
        mstrJoinedTables = "select * from (select * from " & Name & " left join (SELECT pagina as pag, max(potmassima) as ma, min(potminima) as mi FROM " & creaNome(eArcDB.Bruciatori, eArcTable.Elementi) & " GROUP BY pagina)as f on " & Name & ".pagina=f.pag) as " & Name & " inner join (select codice,ditta from " & NomeDitta & ") as " & NomeDitta & " on " & Name & ".idmarca=" & NomeDitta & ".codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

        mblnCondixioniPrecedenti = False

        createCols(eArcDB.Bruciatori, eArcTable.Gruppi)

        ' For a read-only archive the Aggiornamento field is passed to CampoReadOnly with the
        ' row-position item, after createCols has run.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcBrucTg.Aggiornamento, eDatoTabella.PosizioneRiga)
        End If


    End Sub

    ''' <summary>
    ''' Inserisce i valori all'interno dell'Hashtable passato che è una riga di un elemento dell'Archivio
    ''' </summary>
    ''' <param name="vobjDataReader">Riga dell'archivio</param>
    ''' <returns>Valori inseriti</returns>
    ''' <remarks></remarks>
    Public Overrides Function popolaHashTable(ByVal vobjDataReader As System.Data.Common.DbDataReader) As List(Of Hashtable)
        ' One Hashtable per reader row, keyed like mobjCaratterizzazione and kept in reader order;
        ' an empty result gives an empty list.
        Dim vettHash As New List(Of Hashtable)

        While vobjDataReader.Read()
            Dim objHashite As New Hashtable 'Ogni riga creo un nuovo vettore quindi va sta riga
            Dim elemento As DictionaryEntry 'valore letto nel dizionario vedi (Cast vedere documentazione)

            '*************************************************************
            For Each elemento In mobjCaratterizzazione

                ' When the reader has no column with the requested name, its indexer raises
                ' IndexOutOfRangeException, which is swallowed here. The key is then left out of
                ' that row's Hashtable, which is why ShowDetailsForm tests ContainsKey(-1).
                Try 'Se l'elemento non c'è lo mette Nothing
                    If CInt(elemento.Key) = -1 Then
                        ' The entry keyed -1 is not read from one column but concatenated from the
                        ' mi and ma aliases of the joined query; mi 20 and ma 90 give text like
                        ' "20 - 90".
                        objHashite.Add(elemento.Key, checkString(vobjDataReader("mi")) & " - " & checkString(vobjDataReader("ma")))

                    Else
                        ' The column is found by TabHelper.NomeCampo, not by the key, and
                        ' checkNull converts its value according to the descriptor's TipoCampo.
                        objHashite.Add(elemento.Key, checkNull(vobjDataReader(CType(elemento.Value, TabHelper).NomeCampo), CType(elemento.Value, TabHelper).TipoCampo))
                    End If

                Catch ex As IndexOutOfRangeException
                End Try

            Next
            vettHash.Add(objHashite)
        End While

        Return vettHash
    End Function


    ''' <summary>
    ''' Aggiorna il TUPLE in base ai dati passati
    ''' </summary>
    ''' <param name="robjDBReader">Valori che vengono inseriti in Tuple</param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objDGVRow As DataGridViewRow
        Dim strMinMax As String

        ' Tuple is emptied first, so loadData replaces the grid rows rather than appending to
        ' them.
        Tuple.Clear()
        While robjDBReader.Read()
            ' Each row starts as a clone of mobjRowTemplate; the casts to UecTextDataGridViewCell
            ' below require the template cells at those positions to be of that type.
            objDGVRow = mobjRowTemplate.Clone

            For Each Elemento As DictionaryEntry In mobjCaratterizzazione
                'Il tag deve essere riempito con il valore da mettere in confronto e non quello effettivamente visualizzato
                'nella cella()

                If CType(Elemento.Value, TabHelper).Position >= 0 Then
                    Select Case CType(Elemento.Key, eArcBrucTg)
                        Case -1
                            ' Same "mi - ma" text as in popolaHashTable, stored as the cell value.
                            strMinMax = checkString(robjDBReader("mi")) & " - " & checkString(robjDBReader("ma"))

                            CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).Value = strMinMax


                        ' For image, sheet and first-schema references, the cell shows strSi or
                        ' strNo while Value keeps the stored path, or an empty string. Comparisons
                        ' and commands therefore work on the path, and null and empty both count
                        ' as absent.
                        Case eArcBrucTg.PathFileIMG, eArcBrucTg.Scheda, eArcBrucTg.Schema01
                            If Not robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo)
                            Else
                                CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = String.Empty
                            End If
                            '
                        Case eArcBrucTg.CombustType

                            ' The combustion type is written through the typed cell's Value,
                            ' converted by checkNull with the descriptor's TipoCampo.
                            CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo), CType(Elemento.Value, TabHelper).TipoCampo)

                        Case eArcBrucTg.Impiego
                            ' The usage code is shown as the text creaStrImpieghi builds for it,
                            ' while the integer code itself stays in Value.
                            CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Bruciatori, eArcTable.Gruppi, CInt(Elemento.Key), checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo)))
                            objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo))
                        Case eArcBrucTg.NomeCombustibile
                            ' The fuel text depends on two columns of the same reader row: this
                            ' field's code and the CombustMain code, which is read by its field
                            ' name even when CombustMain has no grid column.
                            CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Bruciatori, eArcTable.Gruppi, CInt(Elemento.Key), checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo)), checkInt(robjDBReader(CType(mobjCaratterizzazione(CInt(eArcBrucTg.CombustMain)), TabHelper).NomeCampo)))
                            objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo))
                        Case Else
                            objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo), CType(Elemento.Value, TabHelper).TipoCampo)
                    End Select
                End If
            Next

            Tuple.Add(objDGVRow)
        End While
    End Sub

    ''' <summary>
    ''' Mostra la finestra passando il Tuple e il DictionaryEntry del Tuple al form
    ''' </summary>
    ''' <param name="vobjRow">DataGridRow</param>
    ''' <remarks></remarks>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean
        Dim objForm As frmDettagliGruppo
        Dim objDettagli As List(Of Hashtable)

        Dim intNum As Integer
        Dim blnRefresh As Boolean

        ' infoTabella with PosizioneRiga gives the cell index of the Pagina field. The page number
        ' read from it builds a filter of the form "@" & code & "@=" & page, so page 12 ends in
        ' "@=12"; only the first matching record is used.
        intNum = checkInt(vobjRow.Cells(CInt(infoTabella(eArcBrucTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnRefresh = False

        'si filtra la tabella in base al campo pagina e si ottiene il dizionario consultando la prima posizione del vettore
        objDettagli = FiltraDati("@" & eArcBrucTg.Pagina & "@=" & intNum, "")

        'se "mi" e "ma" non sono nel dizionario ottenuto allora li si aggiunge
        'serve a caricare i dati anche della tabella dati
        If Not objDettagli.Item(0).ContainsKey(-1) Then objDettagli.Item(0).Item(-1) = vobjRow.Cells(CInt(infoTabella(eArcBrucTg.RangePot, eDatoTabella.PosizioneRiga))).Value

        ' If the reloaded record has no -1 entry, the RangePot cell text from the grid row is
        ' stored under -1 first, so the form still receives the range. The detail mode depends on
        ' DataBase.Valvano.
        objForm = New frmDettagliGruppo(eArcDB.Bruciatori, mobjCaratterizzazione, objDettagli(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' An OK on a read-only archive still returns False, so the caller refreshes only when
        ' changes could have been saved.
        If objForm.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnRefresh = True
        End If
        objForm.Dispose()
        Return blnRefresh
    End Function

    ''' <summary>
    ''' funzione di inserimento
    ''' </summary>
    ''' <param name="vobjRow">DataGridRow</param>
    ''' <remarks></remarks>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        ' Opens the form in Inserimento mode on an empty Hashtable. On OK the entered values are
        ' written with InsertDato and shown in the grid through UpdateView, and True is returned;
        ' a cancelled dialog leaves database and grid untouched and returns False.
        Dim objForm As frmDettagliGruppo
        Dim arrValori As Hashtable
        Dim blnRefresh As Boolean

        arrValori = New Hashtable
        blnRefresh = False

        objForm = New frmDettagliGruppo(eArcDB.Bruciatori, mobjCaratterizzazione, arrValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objForm.ShowDialog() = DialogResult.OK Then
            ' The form's values are copied into a new Hashtable before the form is disposed below;
            ' the copy is what gets inserted and displayed.
            arrValori = New Hashtable(objForm.Valori)
            InsertDato(arrValori)

            ' inserisco nel DGV
            UpdateView(vobjRow, arrValori)
            blnRefresh = True
        End If
        objForm.Dispose()

        Return blnRefresh

    End Function

    ''' <summary>
    ''' Dispatches a command on a clicked field to StandardViewCommands. Pagina and IdxMarca are
    ''' listed with no action, and fields not listed at all, such as RangePot or Combustibile, also
    ''' do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        Select Case CType(vintCampo, eArcBrucTg)
            Case eArcBrucTg.Pagina
            Case eArcBrucTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcBrucTg.Aggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcBrucTg.IdxMarca
            Case eArcBrucTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)

            Case eArcBrucTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)


            Case eArcBrucTg.Impiego
                ' Usage and fuel both use the Impieghi command and differ only in the caption text
                ' passed to it.
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameBruc))
            Case eArcBrucTg.NomeCombustibile
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , My.Resources.strCombustibili)
            Case eArcBrucTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the fuel display text after an edit, pairing the new code in objCurrent.Value with
    ''' the CombustMain value currently in the row; edits to any other field leave the display as it
    ''' is.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(vobjRow As DataGridViewRow, objCurrent As DictionaryEntry)
        If checkInt(objCurrent.Key) = eArcBrucTg.NomeCombustibile Then
            CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Bruciatori, eArcTable.Gruppi, checkInt(objCurrent.Key), checkInt(objCurrent.Value), checkInt(CType(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(eArcBrucTg.CombustMain)), TabHelper).Position), UecTextDataGridViewCell).Value))
        End If
    End Sub

#End Region

#Region "Helper Property"
    Public Overrides ReadOnly Property Nodes() As TreeNode()
        Get
            ' The tree nodes are built from the Ditta and IdxMarca fields.
            Return createNode(eArcBrucTg.Ditta, eArcBrucTg.IdxMarca, 0, 0)
        End Get
    End Property


    ''' <summary>
    ''' Returns False for empty Combustibile or TipoPotenza text, for a Nothing CombustType and for
    ''' a NomeCombustibile whose integer value is 0 or less; every other field is accepted. For
    ''' example, "" for TipoPotenza gives False and 3 for NomeCombustibile gives True.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Dim blnRet As Boolean
        Select Case vintcodiceCampo
            Case eArcBrucTg.Combustibile, eArcBrucTg.TipoPotenza
                'Caso particolare, non deve essere stringa vuota
                If checkString(vobjValore).Length > 0 Then
                    blnRet = True
                Else
                    blnRet = False
                End If
            ' Only Nothing is rejected here; DBNull.Value is an object and passes.
            Case eArcBrucTg.CombustType
                'Caso particolare, non deve essere nullo
                If Not vobjValore Is Nothing Then
                    blnRet = True
                Else
                    blnRet = False
                End If
            Case eArcBrucTg.NomeCombustibile
                'Caso particolare, visto che viene passato la classe messa in edit e non direttamente la stringa
                If checkInt(vobjValore) > 0 Then
                    blnRet = True
                Else
                    blnRet = False
                End If
            Case Else
                blnRet = True
        End Select
        Return blnRet
    End Function

#End Region

End Class
End Namespace

' Shows and edits the generator-group table, one grid row per page, on top of the generic table
' base. createHelper must run first: it fills mobjCaratterizzazione, a map from numeric eArcGenTg
' codes to TabHelper column descriptions, and builds the query text that adds each page's minimum
' and maximum potutnom and the brand name. loadData turns reader records into grid rows, and
' popolaHashTable turns them into key/value tables, both driven by that map. The detail and insert
' methods pass the same map to frmDettagliGruppo. ViewExecuteCommand, UpdateFieldDisplayValue and
' CheckDato branch on the same field codes.
Option Explicit On
Imports Valvano
Imports Valvano.ECGrid
Imports ECCommonTypes

Namespace EcArch
Friend Class clsTabGruppiGeneratori
    Inherits clsGenericTable

    ''' <summary>
    ''' Passes the generator database and groups table identifiers and the fixed text "PAGINE" to
    ''' the base constructor; all other setup happens in createHelper.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(EcDitte.eArcDB.Generatori, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub


    'Popola l'oggetto mobjCaratterizzazione
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Emptied first so that calling createHelper again rebuilds the map instead of adding the
        ' same keys a second time.
        mobjCaratterizzazione.Clear()

        'Aggiunge in caratterizzazione tutte le colonne delle tabella
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        ' The UtenteIDMarca entry reads column IDMarca, which is also the join key to the brand
        ' table in the query below and the id key that Nodes passes to createNode.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.UtenteIDMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
        ' No column is read under the name RangePot: loadData and popolaHashTable build this value
        ' from the text of mi, " - " and the text of ma.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.PotNomGruppo), New TabHelper("RangePot", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        ' Each string strTipo* column is paired with an integer Tipo* column added further down;
        ' the TipoApp combo is filled from strTipoApp, not from its integer column.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC1), New TabHelper("strTipo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC2), New TabHelper("strTipoApp", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC4), New TabHelper("strTipoCombRif", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC3), New TabHelper("strTipoCombustibile", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC5), New TabHelper("strTipoCombustione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.strTipoIspesl), New TabHelper("strTipoISPESL", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC6), New TabHelper("strTipoPotenza", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC1), New TabHelper("Tipo", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC2), New TabHelper("TipoApp", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC4), New TabHelper("TipoCombRif", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC3), New TabHelper("TipoCombustibile", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC5), New TabHelper("TipoCombustione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoIspesl), New TabHelper("TipoISPESL", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.GruppoIscrizioneTipoC6), New TabHelper("TipoPotenza", VariantType.Integer, False, False, False))
        ' mi and ma are not stored columns; they are the aggregate aliases produced by the
        ' subquery in mstrJoinedTables.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.PotutnomMin), New TabHelper("mi", VariantType.Single, True, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.PotutnomMassima), New TabHelper("ma", VariantType.Single, True, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Combustibile), New TabHelper("Combustibile", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.CombustMain), New TabHelper("CombustMain", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcGenTg.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

        ' The inner select left-joins each group row to the per-page max and min of potutnom from
        ' the elements DATI table, so a page with no elements keeps its row with null mi and ma.
        ' The result is aliased back to Name so that Name.idmarca still resolves. The inner join
        ' with the brand table then keeps only groups whose idmarca matches a brand codice.
        mstrJoinedTables = "select * from " & _
            "(select * from " & Name & " " & _
            "left join (SELECT pagina as pag, max(potutnom) as ma, min(potutnom) as mi FROM " & creaNome(EcDitte.eArcDB.Generatori, EcDitte.eArcTable.Elementi, "DATI") & " " & _
            "GROUP BY pagina)as f on " & Name & ".pagina=f.pag) as " & Name & " " & _
            "inner join (select codice,ditta from " & NomeDitta & ") as " & NomeDitta & " on " & Name & ".idmarca=" & NomeDitta & ".codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

        mblnCondixioniPrecedenti = False

        'Crea le colonne della grid
        createCols(EcDitte.eArcDB.Generatori, EcDitte.eArcTable.Gruppi)

        ' Only when the archive is read-only is UltimoAggiornamento passed to CampoReadOnly;
        ' otherwise it keeps the setting that createCols gave it.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcGenTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If


    End Sub

    'Carica tabella
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim ObjrigaTabella As DataGridViewRow
        Dim objgruppo As DictionaryEntry

        ' Rows from any earlier load are dropped, so each call replaces the table contents.
        Tuple.Clear()

        ' Each Read advances to the next record and yields one grid row; the reader is consumed to
        ' its end.
        While robjDBReader.Read()

            ' Cloning the template gives each row the template's cell types, which the
            ' UecTextDataGridViewCell casts below depend on.
            ObjrigaTabella = CType(mobjRowTemplate.Clone(), DataGridViewRow)


            ' Every branch below reads only from the reader, never from other cells, so the order
            ' in which map entries are visited does not change the row.
            For Each oggetto As Object In mobjCaratterizzazione

                objgruppo = CType(oggetto, DictionaryEntry)

                With CType(objgruppo.Value, TabHelper)

                    ' Entries with a negative Position have no grid cell and are skipped.
                    If .Position >= 0 Then
                        ' Keys from several enums are matched here by their numeric value, so
                        ' eDatoTabella cases still work under the eArcGenTg
                        ' cast.
                        Select Case CType(objgruppo.Key, EcDitte.eArcGenTg)

                            Case EcDitte.eArcGenTg.PotNomGruppo
                                ' When the page has no elements, the left join leaves mi and ma
                                ' null, and the text is whatever checkString returns for DBNull on
                                ' each side.
                                CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).Value = checkString(robjDBReader.Item("mi")) + " - " + checkString(robjDBReader.Item("ma"))

                            Case EcDitte.eArcGenTg.PathFileIMG, EcDitte.eArcGenTg.Scheda, EcDitte.eArcGenTg.Schema01
                                ' A non-null, non-empty value shows strSi and keeps the raw value.
                                ' A null or empty value shows strNo and stores an empty string.
                                ' Schema02 and Schema03 are not listed here, so they take the Case
                                ' Else path.
                                If robjDBReader.Item(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(.NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).Value = robjDBReader.Item(.NomeCampo)
                                Else
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).Value = String.Empty
                                End If

                            Case EcDitte.eArcGenTg.Impiego
                                ' The cell shows the text from creaStrImpieghi but keeps the
                                ' integer code as its Value.
                                CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Generatori, 0, CType(objgruppo.Key, EcDitte.eArcGenTg), checkInt(robjDBReader.Item(.NomeCampo)))
                                CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader.Item(.NomeCampo))

                            Case EcDitte.eArcGenTg.Combustibile
                                    ' The display text also depends on the main fuel. That value
                                    ' is read from the same record through the CombustMain entry's
                                    ' column name, not from its grid cell.
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Generatori, 0, CType(objgruppo.Key, EcDitte.eArcGenTg), checkInt(robjDBReader.Item(.NomeCampo)), checkInt(robjDBReader.Item(mobjCaratterizzazione(CInt(EcDitte.eArcGenTg.CombustMain)).NomeCampo)))
                                    CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader.Item(.NomeCampo))

                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC6, EcDitte.eArcGenTg.GruppoIscrizioneTipoC5, EcDitte.eArcGenTg.GruppoIscrizioneTipoC4, EcDitte.eArcGenTg.GruppoIscrizioneTipoC3, EcDitte.eArcGenTg.GruppoIscrizioneTipoC1
                                ' These type combos get their selection from the integer column.
                                ' GruppoIscrizioneTipoIspesl is not listed, so it falls to Case
                                ' Else and sets Value instead.
                                CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)

                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC2
                                ' The selection comes from converting the string column of
                                ' GruppoIscrizionePaginaTipoC2, so the integer TipoApp column is
                                ' not used here.
                                CType(ObjrigaTabella.Cells(.Position), UecTextDataGridViewCell).SelectedValue = GetGenTipoAppComboValFromStr(robjDBReader.Item(mobjCaratterizzazione(CInt(EcDitte.eArcGenTg.GruppoIscrizionePaginaTipoC2)).NomeCampo))

                            ' Entries keyed NoVal leave their cell exactly as cloned from the
                            ' template.
                            Case eDatoTabella.NoVal
                            Case Else
                                    ' All other fields store the value converted by checkNull
                                    ' according to the field's declared type.
                                    ObjrigaTabella.Cells(.Position).Value = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)

                            End Select
                        End If


                    End With

            Next

            Tuple.Add(ObjrigaTabella)
            ObjrigaTabella.Dispose()

        End While


    End Sub

    'Completa datatable 
    Public Overrides Function popolaHashTable(ByVal vobjDataReader As Common.DbDataReader) As System.Collections.Generic.List(Of System.Collections.Hashtable)
        ' Returns one Hashtable per record, keyed by the same numeric codes as
        ' mobjCaratterizzazione. Unlike loadData, entries without a grid position are included.
        Dim Lista As New List(Of Hashtable)
        Dim Tabella As Hashtable

        While vobjDataReader.Read()

            Tabella = New Hashtable

            For Each oggetto As Object In mobjCaratterizzazione

                Dim objgruppo As DictionaryEntry = CType(oggetto, DictionaryEntry)

                ' DbDataReader.Item throws IndexOutOfRangeException for a column name that is not
                ' in the result set. Such fields are simply left out of that record's table
                ' instead of stopping the read.
                Try
                    If CType(objgruppo.Key, EcDitte.eArcGenTg) = EcDitte.eArcGenTg.PotNomGruppo Then
                        Tabella.Add(objgruppo.Key, checkString(vobjDataReader.Item("mi")) & " - " & checkString(vobjDataReader.Item("ma")))
                    Else
                        Tabella.Add(objgruppo.Key, checkNull(vobjDataReader.Item(CType(objgruppo.Value, TabHelper).NomeCampo), CType(objgruppo.Value, TabHelper).TipoCampo))
                    End If
                Catch ex As IndexOutOfRangeException
                End Try

            Next

            Lista.Add(Tabella)

        End While

        Return Lista

    End Function

    'Visualizza form di dettaglio
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean

        ' The page number is read from the cell whose index infoTabella gives for Pagina.
        Dim lintPagina As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(EcDitte.eArcGenTg.Pagina, eDatoTabella.PosizioneRiga))).Value)

        Dim dittaRow As Collections.Generic.List(Of Hashtable)

        ShowDetailsForm = False

        ' The filter text puts the numeric Pagina key between @ signs. For page 12 it reads "@",
        ' that number, "@=12". The first match is used without a count check, so the page must be
        ' present in the data FiltraDati searches.
        dittaRow = FiltraDati("@" & CInt(EcDitte.eArcGenTg.Pagina) & "@=" & lintPagina, String.Empty)

        ' If the filtered table has no range entry, for instance because the mi/ma columns were
        ' missing when it was filled, the text is copied from the grid cell instead.
        If Not dittaRow(0).ContainsKey(CInt(EcDitte.eArcGenTg.PotNomGruppo)) Then
            dittaRow(0)(CInt(EcDitte.eArcGenTg.PotNomGruppo)) = vobjRow.Cells(CInt(infoTabella(EcDitte.eArcGenTg.PotNomGruppo, eDatoTabella.PosizioneRiga))).Value
        End If

        ' The form opens in the Valvano or the user detail mode depending on DataBase.Valvano, and
        ' Using disposes it on every exit path.
        Using objDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Generatori, mobjCaratterizzazione, dittaRow(0), CInt(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente)), vobjRow.DataGridView)
            ' Both conditions are evaluated. True is returned only when the dialog ends with OK
            ' and the archive is not read-only.
            If objDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then

                ShowDetailsForm = True

            End If
        End Using


    End Function

    'Visualizza form di inserimento
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim lobjFrm As frmDettagliGruppo
        ' The form starts from an empty table, so every field begins without a value.
        Dim lhshtGruppi As New Hashtable

        ShowInsertForm = False

        lobjFrm = New frmDettagliGruppo(EcDitte.eArcDB.Generatori, mobjCaratterizzazione, lhshtGruppi, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If lobjFrm.ShowDialog() = DialogResult.OK Then

            ' The entered values are copied into a new table before the form is disposed, then
            ' used both to insert the record and to refresh the passed row.
            lhshtGruppi = New Hashtable(lobjFrm.Valori)

            InsertDato(lhshtGruppi)

            UpdateView(vobjRow, lhshtGruppi)

            ShowInsertForm = True

        End If
        lobjFrm.Dispose()

    End Function

    ''' <summary>
    ''' Maps a clicked field code to one of the standard view commands for the row. Codes not
    ''' listed, and the three in the last Case, do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(vintCampo As Integer, vobjRow As System.Windows.Forms.DataGridViewRow, vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional GruppiTbl As IGenericTable = Nothing, Optional ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Select Case CType(vintCampo, EcDitte.eArcGenTg)

            Case EcDitte.eArcGenTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case EcDitte.eArcGenTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case EcDitte.eArcGenTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case EcDitte.eArcGenTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case EcDitte.eArcGenTg.Impiego 'Impiego non gestisce la visualizzazione dei dati
                ' Impiego and Combustibile both open the Impieghi view and differ only in the
                ' title text passed.
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameGen))
            Case EcDitte.eArcGenTg.Combustibile
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , My.Resources.strCombustibili)
            Case EcDitte.eArcGenTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
            Case EcDitte.eArcGenTg.CombustMain, EcDitte.eArcGenTg.PotutnomMin, EcDitte.eArcGenTg.PotutnomMassima 'default

        End Select

    End Sub

    ''' <summary>
    ''' Acts only for Combustibile. It rebuilds the display text from the new value and the
    ''' CombustMain value currently held in the row's cell, so that cell must already be up to date.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(vobjRow As DataGridViewRow, objCurrent As System.Collections.DictionaryEntry)
        If checkInt(objCurrent.Key) = EcDitte.eArcGenTg.Combustibile Then
            CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = _
                                creaStrImpieghi(EcDitte.eArcDB.Generatori, 0, checkInt(objCurrent.Key), checkInt(objCurrent.Value), _
                                                checkInt(CType(vobjRow.Cells(CType(mobjCaratterizzazione(CInt(EcDitte.eArcGenTg.CombustMain)), TabHelper).Position), UecTextDataGridViewCell).Value))
        End If

    End Sub

    ''' <summary>
    ''' Each read of the property calls createNode again with the brand-name, brand-id and Serie
    ''' keys, so the nodes are built fresh every time.
    ''' </summary>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get

            Return createNode(CInt(EcDitte.eArcGenTg.Ditta), CInt(EcDitte.eArcGenTg.UtenteIDMarca), 0, CInt(EcDitte.eArcGenTg.Serie), False)

        End Get
    End Property

    ''' <summary>
    ''' Returns whether a value may be accepted for the given field. Type combos need a non-Nothing
    ''' value, and Combustibile needs checkInt above zero, so 0 or an empty value is rejected.
    ''' GruppoIscrizioneTipoC3 is not listed and passes like every other field.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Select Case CType(vintcodiceCampo, EcDitte.eArcGenTg)
            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC1, EcDitte.eArcGenTg.GruppoIscrizioneTipoC2, EcDitte.eArcGenTg.GruppoIscrizioneTipoIspesl, EcDitte.eArcGenTg.GruppoIscrizioneTipoC4, EcDitte.eArcGenTg.GruppoIscrizioneTipoC5, EcDitte.eArcGenTg.GruppoIscrizioneTipoC6
                If vobjValore IsNot Nothing Then
                    CheckDato = True
                Else
                    CheckDato = False
                End If
            Case EcDitte.eArcGenTg.Combustibile
                If checkInt(vobjValore) > 0 Then
                    CheckDato = True
                Else
                    CheckDato = False
                End If
            Case Else
                CheckDato = True

        End Select

    End Function

End Class
End Namespace

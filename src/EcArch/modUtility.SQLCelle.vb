' Fills grid rows and field-keyed tables from twenty per-type arrays. It also rewrites @-delimited
' field tokens in SQL text into table-qualified column names, converts numbers and text between
' the current culture and SQL notation, and turns dependent grid cells on or off. The two fill
' routines share one lookup: GetCompCentrIdxFromTipopogia turns a type code into an index, and
' each call reads that one index from every Dato and UMDato array. ReplaceSQL calls
' GetNomeTabellaFromNomeCampo for tokens that have no table part. Each AbilitaCelle routine comes
' as a pair: one handles a group or element row whose column positions come from infoTabella, and
' the other handles a two-column details grid keyed by colCodice.
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Module modUtility

    ''' <summary>
    ''' Ten value arrays that run in parallel with the UMDato arrays below: entry i of each array
    ''' belongs to the same type. All twenty arrays must therefore be at least as long as any index
    ''' GetCompCentrIdxFromTipopogia can return. Dato01 to Dato10 land in fields 3 to 12 in both
    ''' fill routines.
    ''' </summary>
    Private mastrCompCentrDato01() As String
    Private mastrCompCentrDato02() As String
    Private mastrCompCentrDato03() As String
    Private mastrCompCentrDato04() As String
    Private mastrCompCentrDato05() As String
    Private mastrCompCentrDato06() As String
    Private mastrCompCentrDato07() As String
    Private mastrCompCentrDato08() As String
    Private mastrCompCentrDato09() As String
    Private mastrCompCentrDato10() As String

    ''' <summary>
    ''' Unit arrays paired with Dato01 to Dato10. UMDato01 to UMDato10 land in fields 13 to 22, so
    ''' UMDatoN always sits ten field numbers after DatoN.
    ''' </summary>
    Private mastrCompCentrUMDato01() As String
    Private mastrCompCentrUMDato02() As String
    Private mastrCompCentrUMDato03() As String
    Private mastrCompCentrUMDato04() As String
    Private mastrCompCentrUMDato05() As String
    Private mastrCompCentrUMDato06() As String
    Private mastrCompCentrUMDato07() As String
    Private mastrCompCentrUMDato08() As String
    Private mastrCompCentrUMDato09() As String
    Private mastrCompCentrUMDato10() As String

    ''' <summary>
    ''' Copies one type's twenty values into a group row, finding each target cell by asking
    ''' TabGruppi for the grid position of a field number. Example: if the type resolves to index 2
    ''' and field 3 sits at position 5, Cells(5) receives mastrCompCentrDato01(2). A negative index
    ''' from the lookup leaves the row as it was.
    ''' </summary>
    Friend Sub UpdateDatiTipologiaCompCentr(ByVal vintTipologia As Integer, _
                                            ByVal vobjRow As DataGridViewRow, _
                                            ByVal vobjArc As clsArchivioCompCentr)

        ' A negative result means the type code was not found, and nothing below runs.
        Dim lintFound As Integer = GetCompCentrIdxFromTipopogia(vintTipologia)
        If lintFound >= 0 Then
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato01(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(4, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato02(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(5, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato03(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(6, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato04(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(7, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato05(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(8, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato06(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(9, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato07(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(10, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato08(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(11, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato09(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(12, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrDato10(lintFound)

            ' Units go to fields 13 to 22, after the ten values in fields 3 to 12.
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(13, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato01(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(14, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato02(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(15, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato03(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(16, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato04(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(17, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato05(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(18, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato06(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(19, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato07(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(20, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato08(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(21, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato09(lintFound)
            vobjRow.Cells(checkInt(vobjArc.TabGruppi.infoTabella(22, eDatoTabella.PosizioneRiga))).Value = mastrCompCentrUMDato10(lintFound)
        End If

    End Sub

    ''' <summary>
    ''' Does the same copy as UpdateDatiTipologiaCompCentr, but into a Hashtable keyed by field
    ''' number. The type code is read from key 26; without that key, or when the lookup gives a
    ''' negative index, the table is left unchanged. Otherwise keys 3 to 22 each end up holding the
    ''' array value, either replacing an existing entry or adding a new one.
    ''' </summary>
    Friend Sub UpdateDatiTipologiaCompCentrDettagli(ByVal vobjDati As Hashtable)

        If vobjDati.ContainsKey(26) = True Then
            Dim lintFound As Integer = GetCompCentrIdxFromTipopogia(checkInt(vobjDati(26)))
            If lintFound >= 0 Then
                ' Each block either overwrites or adds, so after the call keys 3 to 12 always hold
                ' the Dato values and keys 13 to 22 the UMDato values for this type.
                If vobjDati.ContainsKey(3) = True Then
                    vobjDati(3) = mastrCompCentrDato01(lintFound)
                Else
                    vobjDati.Add(3, mastrCompCentrDato01(lintFound))
                End If
                If vobjDati.ContainsKey(4) = True Then
                    vobjDati(4) = mastrCompCentrDato02(lintFound)
                Else
                    vobjDati.Add(4, mastrCompCentrDato02(lintFound))
                End If
                If vobjDati.ContainsKey(5) = True Then
                    vobjDati(5) = mastrCompCentrDato03(lintFound)
                Else
                    vobjDati.Add(5, mastrCompCentrDato03(lintFound))
                End If
                If vobjDati.ContainsKey(6) = True Then
                    vobjDati(6) = mastrCompCentrDato04(lintFound)
                Else
                    vobjDati.Add(6, mastrCompCentrDato04(lintFound))
                End If
                If vobjDati.ContainsKey(7) = True Then
                    vobjDati(7) = mastrCompCentrDato05(lintFound)
                Else
                    vobjDati.Add(7, mastrCompCentrDato05(lintFound))
                End If
                If vobjDati.ContainsKey(8) = True Then
                    vobjDati(8) = mastrCompCentrDato06(lintFound)
                Else
                    vobjDati.Add(8, mastrCompCentrDato06(lintFound))
                End If
                If vobjDati.ContainsKey(9) = True Then
                    vobjDati(9) = mastrCompCentrDato07(lintFound)
                Else
                    vobjDati.Add(9, mastrCompCentrDato07(lintFound))
                End If
                If vobjDati.ContainsKey(10) = True Then
                    vobjDati(10) = mastrCompCentrDato08(lintFound)
                Else
                    vobjDati.Add(10, mastrCompCentrDato08(lintFound))
                End If
                If vobjDati.ContainsKey(11) = True Then
                    vobjDati(11) = mastrCompCentrDato09(lintFound)
                Else
                    vobjDati.Add(11, mastrCompCentrDato09(lintFound))
                End If
                If vobjDati.ContainsKey(12) = True Then
                    vobjDati(12) = mastrCompCentrDato10(lintFound)
                Else
                    vobjDati.Add(12, mastrCompCentrDato10(lintFound))
                End If
                ' From here on, the unit arrays fill keys 13 to 22.
                If vobjDati.ContainsKey(13) = True Then
                    vobjDati(13) = mastrCompCentrUMDato01(lintFound)
                Else
                    vobjDati.Add(13, mastrCompCentrUMDato01(lintFound))
                End If
                If vobjDati.ContainsKey(14) = True Then
                    vobjDati(14) = mastrCompCentrUMDato02(lintFound)
                Else
                    vobjDati.Add(14, mastrCompCentrUMDato02(lintFound))
                End If
                If vobjDati.ContainsKey(15) = True Then
                    vobjDati(15) = mastrCompCentrUMDato03(lintFound)
                Else
                    vobjDati.Add(15, mastrCompCentrUMDato03(lintFound))
                End If
                If vobjDati.ContainsKey(16) = True Then
                    vobjDati(16) = mastrCompCentrUMDato04(lintFound)
                Else
                    vobjDati.Add(16, mastrCompCentrUMDato04(lintFound))
                End If
                If vobjDati.ContainsKey(17) = True Then
                    vobjDati(17) = mastrCompCentrUMDato05(lintFound)
                Else
                    vobjDati.Add(17, mastrCompCentrUMDato05(lintFound))
                End If
                If vobjDati.ContainsKey(18) = True Then
                    vobjDati(18) = mastrCompCentrUMDato06(lintFound)
                Else
                    vobjDati.Add(18, mastrCompCentrUMDato06(lintFound))
                End If
                If vobjDati.ContainsKey(19) = True Then
                    vobjDati(19) = mastrCompCentrUMDato07(lintFound)
                Else
                    vobjDati.Add(19, mastrCompCentrUMDato07(lintFound))
                End If
                If vobjDati.ContainsKey(20) = True Then
                    vobjDati(20) = mastrCompCentrUMDato08(lintFound)
                Else
                    vobjDati.Add(20, mastrCompCentrUMDato08(lintFound))
                End If
                If vobjDati.ContainsKey(21) = True Then
                    vobjDati(21) = mastrCompCentrUMDato09(lintFound)
                Else
                    vobjDati.Add(21, mastrCompCentrUMDato09(lintFound))
                End If
                If vobjDati.ContainsKey(22) = True Then
                    vobjDati(22) = mastrCompCentrUMDato10(lintFound)
                Else
                    vobjDati.Add(22, mastrCompCentrUMDato10(lintFound))
                End If
            End If
        End If

    End Sub

    Friend Function ReplaceSQL(ByVal vstrSource As String, ByVal vobjTable As IGenericTable, ByVal vstrJoinedTables As String) As String
        Dim lstrRet As String = vstrSource
        Dim lstrToken As String
        Dim lintIdxField As Integer
        Dim lintIdxTable As Integer
        Dim lblnHaveTable As Boolean
        ' lintStartIdx marks where the search for the next opening @ begins. It advances past each
        ' inserted name, so inserted text is never scanned again.
        Dim lintStartToken As Integer = -1
        Dim lintEndToken As Integer = -1
        Dim lintStartIdx As Integer = 0
        Dim lintDotIdx As Integer = 0

        ' The loop stops when no opening @ remains, or when the search start reaches the end of
        ' the string. It also stops when an opening @ has no closing partner, and the text from
        ' there on is left as is.
        Do
            lintStartToken = lstrRet.IndexOf("@", lintStartIdx)
            If lintStartToken >= 0 Then
                lintStartIdx = lintStartToken + 1
                lintEndToken = lstrRet.IndexOf("@", lintStartIdx)
                If lintEndToken >= 0 Then
                    ' The token is the text strictly between the two @ signs, e.g. "12.4" for
                    ' "@12.4@".
                    lstrToken = lstrRet.Substring(lintStartToken + 1, lintEndToken - lintStartToken - 1)

                    ' A dot splits the token into a table index before it and a field index after
                    ' it, so "12.4" gives table 12, field 4.
                    If lstrToken.Contains(".") = True Then
                        lblnHaveTable = True
                        lintDotIdx = lstrToken.IndexOf(".")
                        lintIdxTable = Integer.Parse(lstrToken.Substring(0, lintDotIdx))
                        lintIdxField = Integer.Parse(lstrToken.Substring(lintDotIdx + 1))
                    Else
                        lblnHaveTable = False
                        lintIdxField = Integer.Parse(lstrToken)
                    End If
                    ' The token and both @ signs are cut out first, so the name can then be
                    ' inserted at the old @ position.
                    lstrRet = lstrRet.Remove(lintStartToken, lintEndToken - lintStartToken + 1)

                    Dim lstrField As String
                    Dim lstrTable As String
                    If lblnHaveTable = True Then
                        lstrTable = vobjTable.DataBase.TrovaTabella(lintIdxTable).Name
                        lstrField = checkString(vobjTable.DataBase.TrovaTabella(lintIdxTable).infoTabella(lintIdxField, eDatoTabella.NomeCampo))
                    Else
                        lstrField = checkString(vobjTable.infoTabella(lintIdxField, eDatoTabella.NomeCampo))
                        ' Without an explicit table, the qualifier comes from searching the
                        ' joined-tables text for the field name. An empty result means the name is
                        ' inserted unqualified.
                        lstrTable = GetNomeTabellaFromNomeCampo(vstrJoinedTables, lstrField)
                    End If
                    ' Insertion restarts where the opening @ was: the table and dot go in first,
                    ' then the field, and lintStartIdx ends just after the field name.
                    lintStartIdx = lintStartToken
                    If lstrTable.Length > 0 Then
                        lstrRet = lstrRet.Insert(lintStartIdx, lstrTable & ".")
                        lintStartIdx += lstrTable.Length + 1
                    End If
                    lstrRet = lstrRet.Insert(lintStartIdx, lstrField)
                    lintStartIdx += lstrField.Length
                Else
                    Exit Do
                End If
            Else

                Exit Do
            End If
        Loop While lintStartIdx < lstrRet.Length

        Return lstrRet

    End Function

    ''' <summary>
    ''' Returns the table or alias written directly before ".name" in a SQL fragment. It returns ""
    ''' when the fragment has no "from", when the first case-insensitive match of the name is not
    ''' preceded by a dot, or when no space or comma comes before it. Example: in " FROM A a, B b
    ''' WHERE b.Qta &gt; 0" for Qta, the match follows "b." and the last space before it sits just
    ''' ahead of "b", giving "b". Only the first match is examined, so a later qualified occurrence
    ''' is missed when an earlier one is bare.
    ''' </summary>
    Private Function GetNomeTabellaFromNomeCampo(ByVal vstrJoinedTables As String, ByVal vstrNomeCampo As String) As String
        Dim lintIdxCampo As Integer
        Dim lintIdxTable As Integer
        Dim lstrTable As String = ""

        If vstrJoinedTables.ToLower.IndexOf("from") >= 0 Then
            lintIdxCampo = vstrJoinedTables.ToLower.IndexOf(vstrNomeCampo.ToLower)
            ' The check lintIdxCampo > 0 also keeps Chars(lintIdxCampo - 1) inside the string.
            If lintIdxCampo > 0 AndAlso vstrJoinedTables.Chars(lintIdxCampo - 1) = "."c Then
                lintIdxTable = vstrJoinedTables.LastIndexOfAny(New Char() {" "c, ","c}, lintIdxCampo - 1)
                If lintIdxTable >= 0 Then
                    ' The length leaves out both the separator and the dot: it runs from just
                    ' after the space or comma up to, but not including, the dot.
                    lstrTable = vstrJoinedTables.Substring(lintIdxTable + 1, lintIdxCampo - lintIdxTable - 2)
                End If
            End If
        End If

        Return lstrTable
    End Function

    ''' <summary>
    ''' Opens the EC insulation archive on first use, then filters its data on Pagina equal to the
    ''' given code. Returns True when CurrentRecord is Nothing after that filter.
    ''' </summary>
    Friend Function IsSpessoreIsolanteLibero(ByVal vintCodIsol As Integer) As Boolean
        Dim lintKey As Integer = checkArcType(eArcType.EC, eArcDB.Isolanti)
        Dim lobjSpess As clsArchivioIsolanti
        Dim lblnLibero As Boolean
        ' ApriArchivio is called only when the archive is not yet registered under lintKey, so
        ' repeated calls reuse the open archive.
        If TabArchivi.ContainsKey(lintKey) = False Then
            ApriArchivio(eArcDB.Isolanti, eArcType.EC, eCodFinestra.Selezione, False)
        End If
        lobjSpess = CType(TabArchivi(lintKey), clsArchivioIsolanti)

        ' The code goes through SqlFormatField with VariantType.Integer before being placed in the
        ' filter text.
        FiltraDati(eArcDB.Isolanti, 2, eArcType.EC, "Pagina=" & Valvano.EcDataObj.SqlFormatField(vintCodIsol, VariantType.Integer), "")

        lblnLibero = CurrentRecord Is Nothing

        Return lblnLibero
    End Function

    ''' <summary>
    ''' Makes text usable inside a single-quoted SQL literal by doubling each apostrophe, e.g.
    ''' "l'acqua" becomes "l''acqua". Nothing becomes "".
    ''' </summary>
    Public Function Text2SQL(ByVal srcText As String) As String
        Dim lstrRet As String = ""

        If Not srcText Is Nothing Then
            lstrRet = srcText.Replace("'", "''")
        End If

        Return lstrRet
    End Function

    ''' <summary>
    ''' Turns a number typed in the current culture into SQL notation. With Italian settings (group
    ''' ".", decimal ","), "1.234,5" first loses the group mark to become "1234,5" and then becomes
    ''' "1234.5". The order matters: replacing the decimal mark first would, in that culture, yield
    ''' a dot that the group removal then deletes. Nothing gives "".
    ''' </summary>
    Public Function Float2SQL(ByVal srcText As String) As String
        Dim lobjNumInfo As System.Globalization.NumberFormatInfo = System.Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim lstrCommaDecimal As String = lobjNumInfo.NumberDecimalSeparator
        Dim lstrCommaGroup As String = lobjNumInfo.NumberGroupSeparator
        Dim lstrRet As String = ""
        If Not srcText Is Nothing Then
            lstrRet = srcText.Replace(lstrCommaGroup, "")
            lstrRet = lstrRet.Replace(lstrCommaDecimal, ".")
        End If

        Return lstrRet
    End Function
    Public Function Float2SQL(ByVal srcText As String, ByVal Precision As Integer) As String
        Dim lobjNumInfo As System.Globalization.NumberFormatInfo = System.Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim lstrCommaDecimal As String = lobjNumInfo.NumberDecimalSeparator
        Dim lstrCommaGroup As String = lobjNumInfo.NumberGroupSeparator
        Dim lstrRet As String = ""
        If Not srcText Is Nothing Then
            If Precision >= 0 Then
                Try
                    Dim Val As Double = Convert.ToDouble(srcText)
                    srcText = String.Format("{0:F" & Precision.ToString() & "}", Val)
                Catch ex As System.Exception
                End Try
            End If
            ' The F format writes no group separators, so this removal only changes text that was
            ' not reformatted above.
            lstrRet = srcText.Replace(lstrCommaGroup, "")
            lstrRet = lstrRet.Replace(lstrCommaDecimal, ".")
        End If

        Return lstrRet
    End Function
    ''' <summary>
    ''' Reverses Float2SQL: each dot becomes the current decimal separator, e.g. "1234.5" becomes
    ''' "1234,5" under Italian settings. Group separators are neither expected nor added.
    ''' </summary>
    Public Function SQL2Float(ByVal srcText As String) As String
        Dim lstrCommaDecimal As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim lstrRet As String = ""
        If Not srcText Is Nothing Then
            lstrRet = srcText.Replace(".", lstrCommaDecimal)
        End If

        Return lstrRet
    End Function
    Public Function SQL2Float(ByVal srcText As String, ByVal Precision As Integer) As String
        Dim lstrCommaDecimal As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim lstrRet As String = ""
        If Not srcText Is Nothing Then
            lstrRet = srcText.Replace(".", lstrCommaDecimal)
            If Precision >= 0 Then
                Try
                    Dim Val As Double = Convert.ToDouble(lstrRet)
                    lstrRet = String.Format("{0:F" & Precision.ToString() & "}", Val)
                Catch ex As System.Exception
                End Try
            End If
        End If

        Return lstrRet
    End Function


    ''' <summary>
    ''' Pairs each non-empty string with the archive id at the same index in vaintArchivi; e.g.
    ''' {"a", "", "b"} with {10, 20, 30} gives {10: "a", 30: "b"}. A Nothing array gives Nothing.
    ''' vaintArchivi must cover every index of vastrArray, and elements must not be Nothing because
    ''' .Length is read. A repeated id among non-empty entries makes Hashtable.Add throw.
    ''' </summary>
    Friend Function GetHashTableFromStringArray(ByVal vastrArray() As String, ByVal vaintArchivi() As Integer) As Hashtable
        Dim lobjRet As Hashtable = Nothing
        Dim lintIdx As Integer
        Dim lintArcId As Integer

        If vastrArray IsNot Nothing Then
            lobjRet = New Hashtable
            For lintIdx = vastrArray.GetLowerBound(0) To vastrArray.GetUpperBound(0)
                If vastrArray(lintIdx).Length > 0 Then
                    lintArcId = vaintArchivi(lintIdx)
                    lobjRet.Add(lintArcId, vastrArray(lintIdx))
                End If
            Next
        End If

        Return lobjRet
    End Function

    ''' <summary>
    ''' Enables the field-6 cell of a group row only when the field-4 value is nonzero. When
    ''' enabled, the cell also gets the VisualizzaImpiego command and a display text built by
    ''' creaStrImpieghi from its own value and the field-14 value. When disabled, the command is
    ''' cleared but DisplayValue is left as it was.
    ''' </summary>
    Friend Sub AbilitaCelleGruppoPompeCalore(ByVal vobjTabGruppi As clsTabGruppiPompeCalore, _
                                     ByVal vobjRowGruppo As DataGridViewRow)
        If vobjTabGruppi IsNot Nothing AndAlso vobjRowGruppo IsNot Nothing Then
            ' infoTabella gives each field's cell position in the row; the three positions are
            ' looked up once and reused.
            Dim lintCombValPos As Integer = CType(vobjTabGruppi.infoTabella(4, eDatoTabella.PosizioneRiga), Integer)
            Dim lintCombDscPos As Integer = CType(vobjTabGruppi.infoTabella(6, eDatoTabella.PosizioneRiga), Integer)
            Dim lintCombIdxPos As Integer = CType(vobjTabGruppi.infoTabella(14, eDatoTabella.PosizioneRiga), Integer)

            Dim lblnEnable As Boolean = (checkInt(vobjRowGruppo.Cells(lintCombValPos).Value) <> 0)
            EnableUecCell(vobjRowGruppo.Cells(lintCombDscPos), lblnEnable)
            If lblnEnable = True Then
                CType(vobjRowGruppo.Cells(lintCombDscPos), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.VisualizzaImpiego
                CType(vobjRowGruppo.Cells(lintCombDscPos), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(31, 0, 6, checkInt(vobjRowGruppo.Cells(lintCombDscPos).Value), checkInt(vobjRowGruppo.Cells(lintCombIdxPos).Value))
            Else
                CType(vobjRowGruppo.Cells(lintCombDscPos), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.None
            End If
        End If
    End Sub
    ''' <summary>
    ''' Details-grid version of the row routine above: the row whose colCodice is 4 plays the
    ''' field-4 role, and each row with code 6 is the one switched. The last argument to
    ''' creaStrImpieghi comes from vintCombustMain instead of a field-14 cell.
    ''' </summary>
    Friend Sub AbilitaCelleGruppoPompeCalore(ByVal vobjTabGruppi As clsTabGruppiPompeCalore, _
                                             ByVal vobjGridDettagli As DataGridView, _
                                             ByVal vintCombustMain As Integer)

        If vobjTabGruppi IsNot Nothing AndAlso vobjGridDettagli IsNot Nothing Then
            Dim lblnNomExt As Boolean = False

            ' Only the first row with code 4 is read. With no such row, lblnNomExt stays False and
            ' the code-6 rows are disabled.
            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 4 Then
                    lblnNomExt = (checkInt(lobjRow.Cells("colVal").Value) <> 0)
                    Exit For
                End If
            Next

            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 6 Then
                    EnableUecCell(CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell), lblnNomExt)
                    If lblnNomExt = True Then
                        CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.VisualizzaImpiego
                        CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(31, 0, 6, checkInt(lobjRow.Cells("colVal").Value), vintCombustMain)
                    Else
                        CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.None
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Uses the bit with value 2 in the field-2 code to enable fields 14, 15, 21, 22, 23, 24 and 25
    ''' of a group row together. Example: a code of 3 gives 3 And 2 = 2, so all are enabled; a code
    ''' of 1 gives 0, so all are disabled. When enabled, field 23 also gets the VisualizzaImpiego
    ''' command and a creaStrImpieghi text; otherwise it loses the command.
    ''' </summary>
    Friend Sub AbilitaCelleGruppoAnagrafiche(ByVal vobjTabGruppi As clsTabGruppiAnagraf, _
                                 ByVal vobjRowGruppo As DataGridViewRow)
        If vobjTabGruppi IsNot Nothing AndAlso vobjRowGruppo IsNot Nothing Then
            Dim lintIdPosValo As Integer = CType(vobjTabGruppi.infoTabella(2, eDatoTabella.PosizioneRiga), Integer)
            Dim lintIdPosMin As Integer = CType(vobjTabGruppi.infoTabella(14, eDatoTabella.PosizioneRiga), Integer)
            Dim lintIdPosMax As Integer = CType(vobjTabGruppi.infoTabella(15, eDatoTabella.PosizioneRiga), Integer)

            Dim lintdPosAlbe As Integer = CType(vobjTabGruppi.infoTabella(21, eDatoTabella.PosizioneRiga), Integer)
            Dim lintdPosUnALb As Integer = CType(vobjTabGruppi.infoTabella(22, eDatoTabella.PosizioneRiga), Integer)
            Dim lintAngoloZenitale As Integer = CType(vobjTabGruppi.infoTabella(23, eDatoTabella.PosizioneRiga), Integer)
            Dim lintdPosCapTermInt As Integer = CType(vobjTabGruppi.infoTabella(24, eDatoTabella.PosizioneRiga), Integer)
            Dim lintdPosCapTermInt1m As Integer = CType(vobjTabGruppi.infoTabella(25, eDatoTabella.PosizioneRiga), Integer)

            ' Only the bit with value 2 matters; all other bits of the code are ignored.
            Dim llngCodTpOmbr As Long = checkLong(vobjRowGruppo.Cells(lintIdPosValo).Value)
            Dim ablilitati As Boolean = (llngCodTpOmbr And 2L) <> 0L

            EnableUecCell(vobjRowGruppo.Cells(lintIdPosMin), ablilitati)
            EnableUecCell(vobjRowGruppo.Cells(lintIdPosMax), ablilitati)
            EnableUecCell(vobjRowGruppo.Cells(lintdPosAlbe), ablilitati)
            EnableUecCell(vobjRowGruppo.Cells(lintdPosUnALb), ablilitati)

            EnableUecCell(vobjRowGruppo.Cells(lintAngoloZenitale), ablilitati)


            If ablilitati Then
                CType(vobjRowGruppo.Cells(lintAngoloZenitale), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.VisualizzaImpiego
                CType(vobjRowGruppo.Cells(lintAngoloZenitale), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(29, 0, 23, _
                                                                                                                           checkInt(vobjRowGruppo.Cells(lintAngoloZenitale).Value))
            Else
                CType(vobjRowGruppo.Cells(lintAngoloZenitale), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.None
            End If


            EnableUecCell(vobjRowGruppo.Cells(lintdPosCapTermInt), ablilitati)
            EnableUecCell(vobjRowGruppo.Cells(lintdPosCapTermInt1m), ablilitati)

        End If
    End Sub

    ''' <summary>
    ''' Details-grid version of the routine above: the first row with colCodice 2 supplies the bit,
    ''' and every row coded 14, 15 or 21 to 25 is switched. With no code-2 row, all of them stay
    ''' disabled.
    ''' </summary>
    Friend Sub AbilitaCelleGruppoAnagrafiche(ByVal vobjTabGruppi As clsTabGruppiAnagraf, _
                                             ByVal vobjGridDettagli As DataGridView)

        If vobjTabGruppi IsNot Nothing AndAlso vobjGridDettagli IsNot Nothing Then


            Dim ablilitati As Boolean = False
            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 2 Then
                    Dim llngCodTpOmbr As Long = checkLong(lobjRow.Cells("colVal").Value)
                    ablilitati = ((llngCodTpOmbr And 2L) <> 0L)
                    Exit For
                End If
            Next

            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 14 OrElse
                   checkInt(lobjRow.Cells("colCodice").Value) = 15 OrElse
                    checkInt(lobjRow.Cells("colCodice").Value) = 21 OrElse
                    checkInt(lobjRow.Cells("colCodice").Value) = 22 OrElse
                   checkInt(lobjRow.Cells("colCodice").Value) = 23 OrElse
                    checkInt(lobjRow.Cells("colCodice").Value) = 24 OrElse
                    checkInt(lobjRow.Cells("colCodice").Value) = 25 Then
                    EnableUecCell(lobjRow.Cells("colVal"), ablilitati)
                    ' Code 23 is the only one that also gets a command and display text.
                    If checkInt(lobjRow.Cells("colCodice").Value) = 23 Then

                        If ablilitati Then
                            CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.VisualizzaImpiego
                            CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(29, 0, 23, _
                                                                                                                                  checkInt(lobjRow.Cells("colVal").Value))
                        Else
                            CType(lobjRow.Cells("colVal"), Valvano.ECGrid.UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.None
                        End If
                    End If

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Enables the field-19 cell of an element row when the field-18 code has the bit with value 1
    ''' set: 5 And 1 = 1 enables it, while 4 And 1 = 0 disables it. No command or display text is
    ''' set here.
    ''' </summary>
    Friend Sub AbilitaCelleElementoAnagrafiche(ByVal vobjTabElementi As clsTabElementiAnagraf, _
                                     ByVal vobjRowElemento As DataGridViewRow)
        If vobjTabElementi IsNot Nothing AndAlso vobjRowElemento IsNot Nothing Then
            Dim lintIdComEnter As Integer = CType(vobjTabElementi.infoTabella(18, eDatoTabella.PosizioneRiga), Integer)

            Dim lintIdxIncidSumin As Integer = CType(vobjTabElementi.infoTabella(19, eDatoTabella.PosizioneRiga), Integer)

            Dim llngCodTpOmbr As Long = checkLong(vobjRowElemento.Cells(lintIdComEnter).Value)
            Dim ablilitati As Boolean = (llngCodTpOmbr And 1L) <> 0L

            EnableUecCell(vobjRowElemento.Cells(lintIdxIncidSumin), ablilitati)

        End If
    End Sub

    ''' <summary>
    ''' Details-grid version: the first row coded 18 supplies the bit, and only the first row coded
    ''' 19 is switched, because both loops stop at their first match. Without a code-18 row, the
    ''' code-19 cell is disabled.
    ''' </summary>
    Friend Sub AbilitaCelleElementoAnagrafiche(ByVal vobjTabElementi As clsTabElementiAnagraf, _
                                               ByVal vobjGridDettagli As DataGridView)

        If vobjTabElementi IsNot Nothing AndAlso vobjGridDettagli IsNot Nothing Then
            Dim ablilitati As Boolean = False
            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 18 Then
                    Dim llngCodTpOmbr As Long = checkLong(lobjRow.Cells("colVal").Value)
                    ablilitati = (llngCodTpOmbr And 1L) <> 0L
                    Exit For
                End If
            Next

            For Each lobjRow As DataGridViewRow In vobjGridDettagli.Rows
                If checkInt(lobjRow.Cells("colCodice").Value) = 19 Then
                    EnableUecCell(lobjRow.Cells("colVal"), ablilitati)
                    Exit For
                End If
            Next

        End If
    End Sub
End Module
End Namespace

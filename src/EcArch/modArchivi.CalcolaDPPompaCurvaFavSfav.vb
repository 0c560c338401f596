' Fills combo-box rows from an archive list, and evaluates one stored pump curve against two sets
' of operating data. LeggiValoriCombo turns the list returned by GetComboListValues into
' three-string rows. CalcolaDPPompaCurvaFavSfav first makes sure the Pompe archive is open in the
' shared TabArchivi cache. It then confirms through a join that the pump with the given code
' belongs to the EC archive, and runs two passes, one per row of DatiCurve. Each pass evaluates
' the polynomial of the selected curve and intersects that curve with the row's data through
' clsPompaCompatibile. Results reach the caller only through ByRef arguments and a 0/1 status.
Imports System.Data.Common
Imports Valvano

Namespace EcArch
Partial Public Module modArchivi

#Region "Funzioni di inserimento dati in arrays per Combo BOX"
    ''' <summary>
    ''' Each row of Dati is a String(0 To 2) holding a 1-based position, Field02 and Field01, in
    ''' that order, so the first item becomes {"1", Field02, Field01}. When the list is empty, Dati
    ''' is left exactly as the caller passed it. The return value is always 0, so callers learn the
    ''' item count only from the size of Dati.
    ''' </summary>
    Public Function LeggiValoriCombo(ByVal vshtArchivio As EcDitte.eArcDB,
                                     ByVal vobjTabella As EcDitte.eArcTable,
                                     ByVal CampoNUM As Long,
                                     ByRef Dati() As Object) As Long

        Dim col As List(Of clsGenericComboItem) = GetComboListValues(vshtArchivio, vobjTabella, CampoNUM)
        If (col.Count > 0) Then
            ' ReDim without Preserve discards any previous contents of Dati and sizes it to
            ' exactly one slot per item.
            ReDim Dati(0 To (col.Count) - 1)
            ' i starts at 1 because it is written out as the visible position; the array slot is i
            ' - 1.
            Dim i As Integer = 1
            For Each k In col
                Dim SubArray(0 To 2) As String
                SubArray(0) = i.ToString
                SubArray(1) = k.Field02.ToString
                SubArray(2) = k.Field01.ToString
                Dati(i - 1) = SubArray
                i += 1
            Next
        End If

        Return 0

    End Function

#End Region

#Region " Calcolo DP - Cliente "

    ''' <summary>
    ''' Returns 1 unless at least one of the two passes completes its curve selection, in which case
    ''' it returns 0. DatiCurve must have rows 0 and 1 and columns 0 to 5, and dblNewW and dblNewDp
    ''' need at least two elements because they are zeroed up front. Within each pass, only the
    ''' NumCurva-th row (1-based) of the pump's curve query is evaluated.
    ''' </summary>
    Function CalcolaDPPompaCurvaFavSfav(ByVal CodicePompa As Long,
                                        ByVal vobjECArch As EcDitte.eArcType,
                                        ByVal NumCurva As Long,
                                        ByVal DatiCurve(,) As Double,
                                        ByRef dblNewW() As Double,
                                        ByRef dblNewDp() As Double,
                                        ByRef dblDpIntersez1 As Double,
                                        ByRef dblDpIntersez2 As Double) As Long

        ' The failure status and zeroed outputs are set first. Every early exit then leaves the
        ' caller with 1 and zeros: archive not opened, pump not found, non-EC pump, or a swallowed
        ' exception.
        CalcolaDPPompaCurvaFavSfav = 1
        dblNewW(0) = 0 : dblNewW(1) = 0
        dblNewDp(0) = 0 : dblNewDp(1) = 0
        dblDpIntersez1 = 0 : dblDpIntersez2 = 0

        ' Done only turns False when an archive open is attempted and fails; an archive that is
        ' already cached leaves it True.
        Dim Done As Boolean = True

        Dim TabCurve As clsTabCurvePompe = Nothing
        Dim TabElem As clsGenericElementsTable = Nothing
        Dim TabPompe As clsGenericTable = Nothing
        Dim TabCoeff As clsTabCoefficientiPompe = Nothing

        ' Separate open flags are kept for the pump, curve and coefficient readers. Each flag is
        ' passed both to eseguiQuery and to the matching chiudiDataReader call, so a reader is
        ' always closed with the same flag it was opened with.
        Dim Aperto As Boolean = False
        Dim ApertoC As Boolean = False
        Dim ApertoPC As Boolean = False

        ARCHIVIOInit(False, True)

        'Verifica Dati Presenti
        If vobjECArch = 0 Then
            ' vobjECArch = 0 selects the EC archive and any other value the US archive. The
            ' archive is opened only when it is not already in TabArchivi.
            If Not TabArchivi.ContainsKey(modUtility.checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Pompe)) Then
                Done = Done And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        Else
            If Not TabArchivi.ContainsKey(modUtility.checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Pompe)) Then
                Done = Done And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If

        If Done Then

            ' The archive is fetched by the key vobjECArch * 100 + Pompe. Tables 0, 1, 2 and 4 of
            ' that archive are cast to the pump, element, curve and coefficient table types used
            ' by the queries below.
            TabPompe = CType(CType(TabArchivi(vobjECArch * 100 + EcDitte.eArcDB.Pompe), clsGenericArchive).TrovaTabella(0), clsGenericTable)
            TabElem = CType(CType(TabArchivi(vobjECArch * 100 + EcDitte.eArcDB.Pompe), clsGenericArchive).TrovaTabella(1), clsGenericElementsTable)
            TabCurve = CType(CType(TabArchivi(vobjECArch * 100 + EcDitte.eArcDB.Pompe), clsGenericArchive).TrovaTabella(2), clsTabCurvePompe)
            TabCoeff = CType(CType(TabArchivi(vobjECArch * 100 + EcDitte.eArcDB.Pompe), clsGenericArchive).TrovaTabella(4), clsTabCoefficientiPompe)

            ' DatiCurve is read one row per case: row 0 feeds pass CntPortate = 0 and row 1 feeds
            ' pass 1. Columns 0 to 5 hold the W, Dp, WMaxP, DpMaxP, WMinNonAss and DpMinNonAss
            ' values of that case.
            Dim dblSingoloW() As Double = {DatiCurve(0, 0), DatiCurve(1, 0)}
            Dim dblSingoloDp() As Double = {DatiCurve(0, 1), DatiCurve(1, 1)}

            Dim dblSingoloWMaxP() As Double = {DatiCurve(0, 2), DatiCurve(1, 2)}
            Dim dblSingoloDpMaxP() As Double = {DatiCurve(0, 3), DatiCurve(1, 3)}

            Dim dblSingoloWMinNonAss() As Double = {DatiCurve(0, 4), DatiCurve(1, 4)}
            Dim dblSingoloDpMinNonAss() As Double = {DatiCurve(0, 5), DatiCurve(1, 5)}

            ' Column names come from infoTabella by field position, so the SQL below depends on
            ' each table's field order. For the element table, field 0 is the key and field 8 the
            ' pump link; for the pump table, field 0 is the pump ID and field 2 the archive ID.
            Dim strID As String = TabElem.infoTabella(1, eDatoTabella.NomeCampo).ToString
            Dim strArchivID As String = TabPompe.infoTabella(2, eDatoTabella.NomeCampo).ToString
            Dim strTabPompeIDPompa As String = TabPompe.infoTabella(0, eDatoTabella.NomeCampo).ToString

            Dim strTabElemIDPompa As String = TabElem.infoTabella(8, eDatoTabella.NomeCampo).ToString
            Dim strTabElemPKEY As String = TabElem.infoTabella(0, eDatoTabella.NomeCampo).ToString

            ' The join maps the element key (CodicePompa) to the archive ID stored on its pump
            ' row. CodicePompa is a Long, so the text appended to the query is always numeric.
            Dim strSQL As String = "SELECT " & TabPompe.Name & ".[" & strArchivID & "], " & TabElem.Name & ".[" & strTabElemPKEY & "]" _
                & " FROM " & TabPompe.Name & " INNER JOIN " & TabElem.Name _
                & " ON " & TabPompe.Name & ".[" & strTabPompeIDPompa & "]" _
                & "=" & TabElem.Name & ".[" & strTabElemIDPompa & "]" _
                & " WHERE " & TabElem.Name & ".[" & strTabElemPKEY & "] = " & CodicePompa.ToString

            Dim rec As DbDataReader = Nothing

            rec = eseguiQuery(strSQL, TabElem.DataBase.DBConnection, Aperto)

            If rec IsNot Nothing Then

                Try

                    If rec.Read Then

                        ' Only the first matching row is used; any further rows are ignored.
                        Dim ArchivID As Integer = Convert.ToInt32(rec.Item(strArchivID))

                        ' The reader is closed and set to Nothing right away, so the Finally at
                        ' the end does not close it a second time.
                        chiudiDataReader(rec, TabElem.DataBase.DBConnection, Aperto)
                        rec = Nothing

                        ' Pumps from any archive other than EC skip the calculation, leaving
                        ' status 1 and zeroed outputs.
                        If ArchivID = EcDitte.eArcType.EC Then

                            ' These per-pass working arrays use index 0 and 1 to match CntPortate.
                            ' Valid records which passes finished their selection, and dblIntersez
                            ' keeps the chosen curve number for each pass.
                            Dim dblIntersez() As Integer = {-1, -1}, dblNewWApp(1) As Double, dblNewDpApp(1) As Double
                            Dim Valid(1) As Boolean
                            Dim NumCurve As Integer = 0
                            'ciclo sulle prestazioni richieste

                            Dim strTabCurveFieldIdCurva As String = TabCurve.infoTabella(0, eDatoTabella.NomeCampo).ToString
                            ' In the curve table, field 0 is the curve ID, 1 the pump link, 2 the
                            ' curve number, 4 and 5 the minimum and maximum flow, and 6 the number
                            ' of points.
                            Dim strTabCurveFieldNumCurva As String = TabCurve.infoTabella(2, eDatoTabella.NomeCampo).ToString
                            Dim strTabCurveFieldIdPompa As String = TabCurve.infoTabella(1, eDatoTabella.NomeCampo).ToString
                            Dim strTabCurveFieldNumPuntiCurva As String = TabCurve.infoTabella(6, eDatoTabella.NomeCampo).ToString
                            Dim strTabCurveFieldMinPortata As String = TabCurve.infoTabella(4, eDatoTabella.NomeCampo).ToString
                            Dim strTabCurveFieldMaxPortata As String = TabCurve.infoTabella(5, eDatoTabella.NomeCampo).ToString

                            'conteggio delle curve
                            Dim strSQLsel1 As String = "SELECT Count(" & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "]) AS NumCurve"
                            Dim strSQLsel2 As String = "SELECT " & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldNumCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldNumPuntiCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldMinPortata & "], " & TabCurve.Name & ".[" & strTabCurveFieldMaxPortata & "] "

                            Dim strSQLfrom As String = " FROM " & TabElem.Name & " INNER JOIN " & TabCurve.Name _
                            & " ON " & TabElem.Name & ".[" & strTabElemPKEY & "]=" & TabCurve.Name & ".[" & strTabCurveFieldIdPompa & "]"

                            Dim strSQLwhere As String = " WHERE " & TabElem.Name & ".[" & strTabElemPKEY & "] = " & CodicePompa.ToString
                            Dim recC As DbDataReader = Nothing

                            ' This count runs once before the passes. Its result seeds NumCurve,
                            ' which each pass then raises to the larger of itself and a fresh
                            ' count.
                            strSQL = strSQLsel1 & strSQLfrom & strSQLwhere

                            recC = eseguiQuery(strSQL, TabCurve.DataBase.DBConnection, ApertoC)

                            If recC IsNot Nothing Then

                                Try

                                    If recC.Read Then

                                        NumCurve = Convert.ToInt32(recC.Item("NumCurve"))

                                    End If

                                    chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                    recC = Nothing

                                Catch ex As Exception

                                Finally
                                    If Not IsNothing(recC) Then
                                        chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                    End If
                                End Try

                            End If

                            ' There are two passes, one per row of DatiCurve. Each pass re-runs
                            ' the count and curve queries, because its readers are closed before
                            ' the pass ends.
                            For CntPortate = 0 To 1

                                Dim dblMaxPortata As Double = 0, dblMaxPortataL As Double = 0
                                ' The reference value comes from whichever flow case has the
                                ' larger WMaxP, and it does not depend on CntPortate, so both
                                ' passes compare against the same number. For example, WMaxP
                                ' values 3.2 and 2.5 give dblMaxPortata = 3.2 and
                                ' dblMaxPortataL = 192.
                                If dblSingoloWMaxP(0) >= dblSingoloWMaxP(1) Then
                                    dblMaxPortata = dblSingoloWMaxP(0)
                                    dblMaxPortataL = dblSingoloWMaxP(0) * 60
                                Else
                                    dblMaxPortata = dblSingoloWMaxP(1)
                                    dblMaxPortataL = dblSingoloWMaxP(1) * 60
                                End If

                                ' The SQL strings are rebuilt the same way as above, except that
                                ' the WHERE clause is now in parentheses.
                                strSQLsel1 = "SELECT Count(" & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "]) AS NumCurve"
                                strSQLsel2 = "SELECT " & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldNumCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldNumPuntiCurva & "], " & TabCurve.Name & ".[" & strTabCurveFieldMinPortata & "], " & TabCurve.Name & ".[" & strTabCurveFieldMaxPortata & "] "
                                strSQLfrom = " FROM " & TabElem.Name & " INNER JOIN " & TabCurve.Name _
                                & " ON " & TabElem.Name & ".[" & strTabElemPKEY & "]=" & TabCurve.Name & ".[" & strTabCurveFieldIdPompa & "]"
                                strSQLwhere = " WHERE (" & TabElem.Name & ".[" & strTabElemPKEY & "] = " & CodicePompa.ToString & ")"

                                strSQL = strSQLsel1 & strSQLfrom & strSQLwhere
                                recC = eseguiQuery(strSQL, TabCurve.DataBase.DBConnection, ApertoC)

                                If recC IsNot Nothing Then

                                    Dim NumCurveP As Integer = 0

                                    Try

                                        If recC.Read Then

                                            NumCurveP = Convert.ToInt32(recC.Item("NumCurve"))
                                            ' NumCurveP takes the larger of the earlier and
                                            ' current counts, so the arrays below are never
                                            ' smaller than any count seen so far. If Read returns
                                            ' no row, NumCurveP stays 0 and the pass is marked not
                                            ' valid.
                                            NumCurve = Math.Max(NumCurve, NumCurveP)
                                            NumCurveP = NumCurve

                                        End If

                                        chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                        recC = Nothing

                                    Catch ex As Exception

                                    Finally
                                        If Not IsNothing(recC) Then
                                            chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                        End If
                                    End Try

                                    'calcolo le perdite di carico per ciascuna curva ....

                                    If NumCurveP > 0 Then
                                        ' strSQLsel2 returns one row per curve of the pump, with
                                        ' its ID, number, point count and flow limits.
                                        strSQL = strSQLsel2 & strSQLfrom & strSQLwhere
                                        recC = eseguiQuery(strSQL, TabCurve.DataBase.DBConnection, ApertoC)
                                        If recC IsNot Nothing Then

                                            Try

                                                ' The trackers start at +1E20 and -1E20 so that the
                                                ' first evaluated curve sets both. intMaxMinDP holds
                                                ' indexes into the per-curve arrays, while
                                                ' intIDCurva holds curve numbers.
                                                Dim dblmaxMinDP() As Double = {1.0E+20, -1.0E+20}
                                                Dim intIDCurva() As Integer = {-1, -1}
                                                ' The per-curve arrays are indexed by row position
                                                ' minus one. Entries for rows that are not evaluated
                                                ' keep their default 0 or Nothing.
                                                Dim dblDPmedio() As Double = New Double(NumCurveP - 1) {}
                                                Dim dblDPmedioPort() As Double = New Double(NumCurveP - 1) {}
                                                Dim dblDPmedioDpL() As Double = New Double(NumCurveP - 1) {}
                                                Dim strDPNumPompa() As String = New String(NumCurveP - 1) {}
                                                Dim intMaxMinDP() As Integer = {-1, -1}

                                                ' Every row up to NumCurveP is read, which advances
                                                ' the reader. Only the row at the 1-based position
                                                ' NumCurva is evaluated, so at most one curve per
                                                ' pass fills the arrays.
                                                For i = 1 To NumCurveP

                                                    recC.Read()

                                                    If i = NumCurva Then

                                                        Dim dblW0 As Double = Convert.ToDouble(recC.Item(strTabCurveFieldMinPortata))
                                                        Dim dblW1 As Double = Convert.ToDouble(recC.Item(strTabCurveFieldMaxPortata))
                                                        Dim IDCurva As Integer = Convert.ToInt32(recC.Item(strTabCurveFieldIdCurva))
                                                        ' The curve number is kept as text and later
                                                        ' converted with CInt to report which curve was
                                                        ' chosen.
                                                        strDPNumPompa(i - 1) = CType(recC(strTabCurveFieldNumCurva).ToString, String)
                                                        Dim Nppts As Integer = Convert.ToInt32(recC.Item(strTabCurveFieldNumPuntiCurva))

                                                        '############################################
                                                        Dim strTabCurvePolinomFieldDGW As String = TabCoeff.infoTabella(0, eDatoTabella.NomeCampo).ToString
                                                        Dim strTabCurvePolinomFieldPOLCF As String = TabCoeff.infoTabella(1, eDatoTabella.NomeCampo).ToString
                                                        Dim strTabCurvePolinomFieldID As String = TabCoeff.infoTabella(2, eDatoTabella.NomeCampo).ToString

                                                        'read the coefficients of the polynomial
                                                        Dim strSQLsel1b As String = "SELECT " & TabCoeff.Name & ".[" & strTabCurvePolinomFieldID & "]"
                                                        ' Coefficient rows are selected for this pump and
                                                        ' this curve ID, joined through coefficient field 1
                                                        ' (the curve link). They are ordered by that link
                                                        ' and then by field 0, and the code treats the
                                                        ' resulting order as coefficients of ascending
                                                        ' powers.
                                                        Dim strSQLfromb As String = " FROM " & TabElem.Name & " INNER JOIN (" & TabCurve.Name & " INNER JOIN " & TabCoeff.Name _
                                                            & " ON " & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "] = " & TabCoeff.Name & ".[" & strTabCurvePolinomFieldPOLCF & "]) ON " _
                                                            & TabElem.Name & ".[" & strTabElemPKEY & "]=" & TabCurve.Name & ".[" & strTabCurveFieldIdPompa & "]"
                                                        Dim strSQLwhereb As String = " WHERE ((" & TabElem.Name & ".[" _
                                                            & strTabElemPKEY & "] = " & CodicePompa.ToString & ") AND (" _
                                                            & TabCurve.Name & ".[" & strTabCurveFieldIdCurva & "] = " & IDCurva.ToString & "))"
                                                        Dim strSQLorderb As String = " ORDER BY " & TabCoeff.Name & ".[" _
                                                            & strTabCurvePolinomFieldPOLCF & "], " & TabCoeff.Name & ".[" _
                                                            & strTabCurvePolinomFieldDGW & "]"

                                                        strSQL = strSQLsel1b & strSQLfromb & strSQLwhereb & strSQLorderb
                                                        '############################################

                                                        Dim recCb As DbDataReader = Nothing

                                                        recCb = eseguiQuery(strSQL, TabCoeff.DataBase.DBConnection, ApertoPC)

                                                        If recCb IsNot Nothing Then

                                                            Try

                                                                Dim Valori() As Double = Nothing

                                                                ' Nppts + 1 coefficients are read, at indexes 0 to
                                                                ' Nppts. For example, Nppts = 3 reads four rows and
                                                                ' gives a cubic.
                                                                ReDim Valori(0 To Nppts)

                                                                For DataIn = 0 To Nppts

                                                                    recCb.Read()

                                                                    Valori(DataIn) = Convert.ToDouble(recCb.Item(strTabCurvePolinomFieldID))

                                                                Next

                                                                chiudiDataReader(recCb, TabCoeff.DataBase.DBConnection, ApertoPC)
                                                                recCb = Nothing

                                                                If Not Valori Is Nothing Then

                                                                    ' The evaluation point is the larger of
                                                                    ' dblMaxPortataL (WMaxP times 60) and the curve's
                                                                    ' minimum flow dblW0, so the polynomial is never
                                                                    ' evaluated below the curve's lower limit.
                                                                    Dim dblSingoloW2 As Double = dblMaxPortataL
                                                                    If dblSingoloW2 < dblW0 Then dblSingoloW2 = dblW0

                                                                    ' This is a power-series sum in which dbxx holds
                                                                    ' x^DataIn, so the result is Valori(0) + Valori(1)·x
                                                                    ' + Valori(2)·x² + and so on. With Valori = {100,
                                                                    ' -2, 0.01} and x = 192, the sum is 100 - 384 +
                                                                    ' 368.64 = 84.64.
                                                                    Dim dblSingoloDp2 As Double = Valori(0)
                                                                    Dim dbxx As Double = dblSingoloW2
                                                                    For DataIn = 1 To UBound(Valori)
                                                                        dblSingoloDp2 = dblSingoloDp2 + Valori(DataIn) * dbxx
                                                                        dbxx = dbxx * dblSingoloW2
                                                                    Next

                                                                    ' The sum is scaled by 10^-4, so 84.64 becomes
                                                                    ' 0.008464. This scaled value is what the curve
                                                                    ' choice below compares against dblMaxPortata.
                                                                    dblDPmedio(i - 1) = dblSingoloDp2 * (10 ^ -4)

                                                                    ' A new clsPompaCompatibile is built from the same
                                                                    ' coefficients and the curve's flow limits.
                                                                    ' ConvertValues is passed 1/60 and 1/10^4, the
                                                                    ' inverses of the factors used for dblMaxPortataL
                                                                    ' and dblDPmedio above.
                                                                    Dim objPompa = New clsPompaCompatibile
                                                                    objPompa.blnElettronica = False
                                                                    objPompa.lngCodice = CodicePompa
                                                                    objPompa.CalcolaCurva(Valori, dblW0, dblW1, False)
                                                                    objPompa.ConvertValues(1 / 60, 1 / (10 ^ 4))

                                                                    ' The five inputs to IntersecaCurva come from the
                                                                    ' current pass's row of DatiCurve: W, Dp, WMaxP,
                                                                    ' DpMaxP and WMinNonAss, in that order.
                                                                    Dim dblAnalisiDP As Double = 0, dblAnalisiF As Double = 0,
                                                                        dblAnalisiW() As Double = {dblSingoloW(CntPortate),
                                                                                                   dblSingoloDp(CntPortate),
                                                                                                   dblSingoloWMaxP(CntPortate),
                                                                                                   dblSingoloDpMaxP(CntPortate),
                                                                                                   dblSingoloWMinNonAss(CntPortate)}

                                                                    ' When IntersecaCurva returns False, the two result
                                                                    ' arrays keep 0 for this curve, and those zeros are
                                                                    ' what the selection below copies out.
                                                                    If objPompa.IntersecaCurva(dblAnalisiW, dblAnalisiDP, dblAnalisiF) Then

                                                                        dblDPmedioPort(i - 1) = dblAnalisiF
                                                                        dblDPmedioDpL(i - 1) = dblAnalisiDP

                                                                    End If

                                                                    ' The minimum and maximum trackers are both updated
                                                                    ' from the same value, so with the single evaluated
                                                                    ' curve the two point at the same index.
                                                                    If dblDPmedio(i - 1) < dblmaxMinDP(0) Then
                                                                        dblmaxMinDP(0) = dblDPmedio(i - 1)
                                                                        intIDCurva(0) = CInt(strDPNumPompa(i - 1))
                                                                        intMaxMinDP(0) = i - 1
                                                                    End If

                                                                    If dblDPmedio(i - 1) > dblmaxMinDP(1) Then
                                                                        dblmaxMinDP(1) = dblDPmedio(i - 1)
                                                                        intIDCurva(1) = CInt(strDPNumPompa(i - 1))
                                                                        intMaxMinDP(1) = i - 1
                                                                    End If

                                                                End If

                                                            Catch ex As Exception

                                                            Finally
                                                                If Not IsNothing(recCb) Then
                                                                    chiudiDataReader(recCb, TabCoeff.DataBase.DBConnection, ApertoPC)
                                                                End If
                                                            End Try

                                                        End If

                                                    End If

                                                Next
                                                '#############################################################################

                                                If dblMaxPortata >= dblmaxMinDP(1) Then
                                                    ' The choice is made against dblMaxPortata. A value
                                                    ' at or above the largest curve value uses that
                                                    ' curve, and a value at or below the smallest uses
                                                    ' the smallest one. dblNewDpApp receives the F
                                                    ' output of IntersecaCurva and dblNewWApp receives
                                                    ' the DP output. If no curve was evaluated,
                                                    ' intMaxMinDP(1) is still -1, so the first branch is
                                                    ' taken, the index access throws, and the Catch
                                                    ' leaves Valid for this pass False.
                                                    dblNewDpApp(CntPortate) = dblDPmedioPort(intMaxMinDP(1))
                                                    dblNewWApp(CntPortate) = dblDPmedioDpL(intMaxMinDP(1))
                                                    dblIntersez(CntPortate) = intIDCurva(1)
                                                ElseIf dblMaxPortata <= dblmaxMinDP(0) Then
                                                    dblNewDpApp(CntPortate) = dblDPmedioPort(intMaxMinDP(0))
                                                    dblNewWApp(CntPortate) = dblDPmedioDpL(intMaxMinDP(0))
                                                    dblIntersez(CntPortate) = intIDCurva(0)
                                                Else

                                                    '#############################################################################
                                                    Dim maxDP = dblmaxMinDP(0)
                                                    Dim maxIDp = intIDCurva(0)
                                                    Dim NwPmax = 0.0
                                                    Dim NwLmax = 0.0

                                                    ' This scan handles values between the extremes.
                                                    ' Starting from the minimum, it finds the largest
                                                    ' curve value not above dblMaxPortata, and
                                                    ' unevaluated entries holding 0 take part in the
                                                    ' comparisons. For values {0.5, 1.2, 2.0} and
                                                    ' dblMaxPortata 1.5, it ends on 1.2.
                                                    For i = 0 To NumCurveP - 1
                                                        If dblDPmedio(i) >= maxDP And dblDPmedio(i) <= dblMaxPortata Then
                                                            maxDP = dblDPmedio(i)
                                                            maxIDp = CInt(strDPNumPompa(i))
                                                            NwPmax = dblDPmedioDpL(i)
                                                            NwLmax = dblDPmedioPort(i)
                                                        End If
                                                    Next
                                                    Dim minDP = dblmaxMinDP(1)
                                                    Dim midIDp = intIDCurva(1)

                                                    ' The second scan finds the smallest value not below
                                                    ' dblMaxPortata, which is 2.0 in the example above.
                                                    ' When it matches, it overwrites NwPmax and NwLmax
                                                    ' from the first scan, and its curve number is the
                                                    ' one recorded in dblIntersez.
                                                    For i = 0 To NumCurveP - 1
                                                        If dblDPmedio(i) <= minDP And dblDPmedio(i) >= dblMaxPortata Then
                                                            minDP = dblDPmedio(i)
                                                            midIDp = CInt(strDPNumPompa(i))
                                                            NwPmax = dblDPmedioDpL(i)
                                                            NwLmax = dblDPmedioPort(i)
                                                        End If
                                                    Next
                                                    ' NwLmax (taken from dblDPmedioPort) goes to the Dp
                                                    ' output and NwPmax (taken from dblDPmedioDpL) to
                                                    ' the W output, the same pairing as in the two
                                                    ' branches above.
                                                    dblNewDpApp(CntPortate) = NwLmax
                                                    dblNewWApp(CntPortate) = NwPmax
                                                    dblIntersez(CntPortate) = midIDp

                                                End If

                                                ' This line is reached only when the selection
                                                ' raised no exception; an exception skips it and
                                                ' leaves the pass not valid.
                                                Valid(CntPortate) = True

                                                ' Closing the reader here and clearing recC stops
                                                ' the Finally from closing it twice. The next pass
                                                ' opens a new reader with the same ApertoC flag.
                                                chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                                recC = Nothing

                                            Catch ex As Exception

                                            Finally

                                                If Not IsNothing(recC) Then
                                                    chiudiDataReader(recC, TabCurve.DataBase.DBConnection, ApertoC)
                                                End If

                                            End Try

                                        End If


                                    Else
                                        ' A zero curve count marks the pass not valid and skips
                                        ' all evaluation, so its outputs stay 0.
                                        Valid(CntPortate) = False
                                    End If


                                    '#############################################################################

                                End If

                            Next

                            ' Both passes' results are copied out even if one pass failed, so an
                            ' invalid pass reports 0.
                            dblNewDp(0) = dblNewDpApp(0) : dblNewW(0) = dblNewWApp(0)
                            dblDpIntersez1 = dblNewDpApp(0)

                            ' dblDpIntersez1 and dblDpIntersez2 repeat the Dp outputs of pass 0
                            ' and pass 1. The status that follows is 0 when either pass is valid,
                            ' and 1 only when both failed.
                            dblNewDp(1) = dblNewDpApp(1) : dblNewW(1) = dblNewWApp(1)
                            dblDpIntersez2 = dblNewDpApp(1)

                            'se ho calcolato delle perdite di carico in ritorno allora riporto un risultato positivo..
                            CalcolaDPPompaCurvaFavSfav = CType(IIf(Valid(0) Or Valid(1), 0, 1), Long)

                        End If

                    End If

                Catch ex As Exception
                Finally
                    ' Any exception in the pump lookup or the calculation is swallowed here. The
                    ' reader is closed only if it was not already closed and cleared above.
                    If Not IsNothing(rec) Then
                        chiudiDataReader(rec, TabElem.DataBase.DBConnection, Aperto)
                    End If
                End Try

            End If

        End If

    End Function


#End Region

End Module
End Namespace

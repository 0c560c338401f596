Imports System.Data.Common
Imports Valvano.EcDitte
Imports Valvano.EcBase
Imports Valvano.EcGlobals
Imports EcArch.modLocalUtils
Imports EcArch.modConstants
Imports EcArch.modUtility
Imports EcArch.modDBManagement

Namespace EcArch
Partial Public Module modArchivi

    ''' <summary>
    ''' Calcola i coefficienti di dP interpolando i dati forniti con i dati della pompa richiesta.
    ''' </summary>
    ''' <param name="CodicePompa">Codice della pompa</param>
    ''' <param name="vobjECArch">Indica la tipologia dell'archivio ECArch da trattare</param>
    ''' <param name="dblNewW">Gestito dalla funzione all'interno,serve da ritorno dei valori calcolati (array)</param>
    ''' <param name="dblNewDp">Gestito dalla funzione all'interno,serve da ritorno dei valori calcolati (array)</param>
    ''' <param name="dblDpIntersez1">Se si entra in curva compensata ritorna i Dp</param>
    ''' <param name="dblDpIntersez2">Se si entra in curva compensata ritorna i Dp</param>
    ''' <param name="shtNumCurva">Se si entra in curva compensata ritorna il numero della curva</param>
    ''' <param name="shtNumCurve">Se si entra in curva compensata ritorna il numero totale delle curve</param>
    Public Function CalcolaDPPompaFavSfav(ByVal CodicePompa As Long,
                                          ByVal vobjECArch As eArcType,
                                          ByVal DatiCurve(,) As Double,
                                          ByRef dblNewW() As Double,
                                          ByRef dblNewDp() As Double,
                                          ByRef dblDpIntersez1 As Double,
                                          ByRef dblDpIntersez2 As Double,
                                          ByRef shtNumCurva() As Short,
                                          ByRef shtNumCurve As Short) As Long

        'Calcola i coefficienti di dP della pompa per interpolazione dei dati forniti.


        Dim lngRit As Long
        ' Becomes False if the pump archive cannot be opened, and in that case the body is skipped
        ' and 1 is returned.
        Dim blnStatus As Boolean
        Dim tabCVP As clsTabCurvePompe
        Dim tabEP As clsGenericElementsTable
        Dim tabGP As clsGenericTable
        Dim tabCoeffPompe As clsTabCoefficientiPompe

        ' Status flags passed to eseguiQuery and chiudiDataReader together with their readers;
        ' each reader family has its own flag.
        Dim blnOk As Boolean
        Dim flgCur As Boolean
        Dim flgCoeff As Boolean
        Dim flgCalcolo As Boolean
        Dim flgCalcoloP As Boolean
        Dim i As Integer

        ' Starts at 1, so any path that exits early returns 1: archive not opened, null reader,
        ' missing row or swallowed exception.
        lngRit = 1
        blnStatus = True

        tabCVP = Nothing
        tabEP = Nothing
        tabGP = Nothing
        tabCoeffPompe = Nothing

        blnOk = False
        flgCur = False
        flgCoeff = False
        flgCalcolo = False
        flgCalcoloP = False

        ' All outputs are reset before any work, so a point that is never resolved comes back as
        ' zeros. The caller must supply dblNewW, dblNewDp and shtNumCurva with at least two
        ' elements each.
        dblNewW(0) = 0
        dblNewW(1) = 0
        dblNewDp(0) = 0
        dblNewDp(1) = 0

        shtNumCurva(0) = 0
        shtNumCurva(1) = 0
        shtNumCurve = 0

        dblDpIntersez1 = 0
        dblDpIntersez2 = 0

        ' Called before TabArchivi is read below.
        Call ARCHIVIOInit(False, True)

        ' Only eArcType.EC is treated specially; every other value opens the US pump archive. The
        ' archive is opened only when TabArchivi does not already hold it, and the result is ANDed
        ' into blnStatus.
        If vobjECArch = eArcType.EC Then
            If TabArchivi.ContainsKey(checkArcType(eArcType.EC, eArcDB.Pompe)) = False Then
                blnStatus = blnStatus And ApriArchivio(eArcDB.Pompe, eArcType.EC, eCodFinestra.Selezione, True)
            End If
        Else
            If TabArchivi.ContainsKey(checkArcType(eArcType.US, eArcDB.Pompe)) = False Then
                blnStatus = blnStatus And ApriArchivio(eArcDB.Pompe, eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If

        If blnStatus = True Then
            ' Tables 0, 1, 2 and 4 of the pump archive are used. The archive key is vobjECArch *
            ' 100 + eArcDB.Pompe.
            tabGP = CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(0)
            tabEP = CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(1)
            tabCVP = CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(2)
            tabCoeffPompe = CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(4)

            ' DatiCurve must have at least two rows and six columns. Row 0 and row 1 are the two
            ' operating points, and each column becomes a two-element array indexed by point.
            Dim NumV() As Double = {DatiCurve(0, 0), DatiCurve(1, 0)}
            Dim W() As Double = {DatiCurve(0, 1), DatiCurve(1, 1)}
            Dim DP() As Double = {DatiCurve(0, 2), DatiCurve(1, 2)}
            Dim PrevUso() As Double = {DatiCurve(0, 3), DatiCurve(1, 3)}
            Dim CodPrev() As Double = {DatiCurve(0, 4), DatiCurve(1, 4)}
            Dim Extra() As Double = {DatiCurve(0, 5), DatiCurve(1, 5)}

            ' Column names come from the table metadata by position, so these queries depend on
            ' the field order of tables 0 and 1 and not on fixed names.
            Dim strCT As String = tabEP.infoTabella(1, eDatoTabella.NomeCampo).ToString
            Dim strIC As String = tabGP.infoTabella(2, eDatoTabella.NomeCampo).ToString
            Dim strLK As String = tabGP.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim strCC As String = tabEP.infoTabella(8, eDatoTabella.NomeCampo).ToString
            Dim strLF As String = tabEP.infoTabella(0, eDatoTabella.NomeCampo).ToString
            ' Reads the flag column of the general table for the pump whose key equals
            ' CodicePompa, joining the general table to the elements table. CodicePompa is a Long,
            ' so it enters the SQL as a bare numeric literal.
            Dim strSQL As String = "SELECT " & tabGP.Name & ".[" & strIC & "], " & tabEP.Name & ".[" & strCT & "] " & _
                                      "FROM " & tabGP.Name & " " & _
                                      "INNER JOIN " & tabEP.Name & " " & _
                                      "ON " & tabGP.Name & ".[" & strLK & "]=" & tabEP.Name & ".[" & strCC & "] " & _
                                      "WHERE " & tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString

            Dim rstGenericP As DbDataReader = Nothing

            ' blnOk goes to both eseguiQuery and the matching chiudiDataReader calls, which pairs
            ' opening and closing on the same connection.
            rstGenericP = eseguiQuery(strSQL, tabEP.DataBase.DBConnection, blnOk)
            If rstGenericP IsNot Nothing Then
                Try
                    ' If no row matches the pump code, nothing else runs and the return value
                    ' stays 1.
                    If rstGenericP.Read Then
                        Dim IC As Integer = Convert.ToInt32(rstGenericP(strIC))
                        ' The reader is closed and set to Nothing right after the flag is read, so
                        ' the Finally block below does not close it a second time. Every reader in
                        ' this function follows the same pattern.
                        chiudiDataReader(rstGenericP, tabEP.DataBase.DBConnection, blnOk)
                        rstGenericP = Nothing
                        ' A flag of 1 selects the ControllaPunto path. Any other value, including
                        ' 0, falls through to the curve-by-curve compensated search.
                        If IC = 1 Then

                            ' Caso pompe ad velocita variabile
                            ' ================================

                            'AGGIUNTA VARIABILE CON DP SULLA CURVA
                            shtNumCurva(0) = -1
                            ' The -1 values mark results from this branch; nothing later in the
                            ' branch replaces them.
                            shtNumCurva(1) = -1
                            shtNumCurve = -1

                            ' Per point i: blnPtTrovato records success, dblncxncCoeffPompe(i, 0)
                            ' holds the flow and (i, 1) the head, and dblDpIntersez(i, *) holds
                            ' the two heads that ControllaPunto returns in dblRisultatoCosP.
                            Dim blnPtTrovato(1) As Boolean
                            Dim dblncxncCoeffPompe(1, 1) As Double
                            Dim dblDpIntersez(1, 1) As Double


                            ' In this branch the curve table's fields are read at positions 0, 1,
                            ' 6, 4 and 5. The other branch uses a different mapping of the same
                            ' positions.
                            Dim strIDC As String = tabCVP.infoTabella(0, eDatoTabella.NomeCampo).ToString
                            Dim strID As String = tabCVP.infoTabella(1, eDatoTabella.NomeCampo).ToString
                            Dim strVel As String = tabCVP.infoTabella(6, eDatoTabella.NomeCampo).ToString
                            Dim strCOST As String = tabCVP.infoTabella(4, eDatoTabella.NomeCampo).ToString
                            Dim strCOSP As String = tabCVP.infoTabella(5, eDatoTabella.NomeCampo).ToString

                            ' Both queries in this loop depend only on CodicePompa, so both
                            ' iterations read the same curves and coefficients; only the operating
                            ' point W(i), DP(i) passed to ControllaPunto differs.
                            For i = 0 To 1

                                ' Reads every curve row of the pump, ordered by curve id, so the
                                ' parallel arrays built below line up with the coefficient order
                                ' produced by the next query.
                                strSQL = "SELECT " & tabEP.Name & ".[" & strLF & "], " & tabCVP.Name & ".[" & strIDC & "] AS ID, " & tabCVP.Name & ".[" & strVel & "], " & _
                                                    tabCVP.Name & ".[" & strCOST & "], " & tabCVP.Name & ".[" & strCOSP & "] "
                                Dim strSQLInner As String = " FROM " & tabEP.Name & " INNER JOIN " & tabCVP.Name & " " & _
                                             "ON " & tabEP.Name & ".[" & strLF & "]=" & tabCVP.Name & ".[" & strID & "]"
                                Dim strSQLWhere As String = " WHERE " & tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString
                                Dim strSQLOrder As String = " ORDER BY " & tabCVP.Name & ".[" & strIDC & "]"

                                Dim rstCurvePompa As DbDataReader = Nothing
                                rstCurvePompa = eseguiQuery(strSQL & strSQLInner & strSQLWhere & strSQLOrder,
                                                            tabCVP.DataBase.DBConnection, flgCur)

                                If rstCurvePompa IsNot Nothing Then

                                    'Calcolo occ max
                                    Dim intOccMax As Double = 0

                                    Try
                                        Dim intIdCurva() As Integer = Nothing ' (numero curva)
                                        Dim dblCOS() As Double = Nothing ' (cost e cosp per le varie velocita')
                                        Dim dblNC() As Double = Nothing ' Vel >= (giri variabili)

                                        ' The three arrays grow by one element per row and stay
                                        ' index-aligned: element k of each belongs to the k-th
                                        ' curve in id order. If the pump has no curves, they
                                        ' remain Nothing and are passed that way.
                                        Do While rstCurvePompa.Read
                                            If IsNothing(intIdCurva) = True Then
                                                ReDim intIdCurva(0)
                                                ReDim dblCOS(0)
                                                ReDim dblNC(0)
                                            Else
                                                ReDim Preserve intIdCurva(0 To UBound(intIdCurva) + 1)
                                                ReDim Preserve dblCOS(0 To UBound(dblCOS) + 1)
                                                ReDim Preserve dblNC(0 To UBound(dblNC) + 1)
                                            End If

                                            ' intIdCurva takes the column at position 6, dblCOS
                                            ' position 4 and dblNC position 5, all converted from
                                            ' the reader's field values.
                                            intIdCurva(UBound(intIdCurva)) = CInt(rstCurvePompa(strVel))
                                            dblCOS(UBound(dblCOS)) = CDbl(rstCurvePompa(strCOST))
                                            dblNC(UBound(dblNC)) = CDbl(rstCurvePompa(strCOSP))

                                            'Calcolo occ max
                                            intOccMax = Math.Max(intOccMax, dblNC(UBound(dblNC)))
                                        Loop

                                        Call chiudiDataReader(rstCurvePompa, tabCVP.DataBase.DBConnection, flgCur)
                                        rstCurvePompa = Nothing

                                        Dim strCIDC As String = tabCoeffPompe.infoTabella(0, eDatoTabella.NomeCampo).ToString
                                        Dim strCID As String = tabCoeffPompe.infoTabella(1, eDatoTabella.NomeCampo).ToString
                                        Dim strCCoeff As String = tabCoeffPompe.infoTabella(2, eDatoTabella.NomeCampo).ToString

                                        ' Coefficients are joined through the curve table to the
                                        ' pump and ordered by curve id, then by coefficient index.
                                        ' As a result, dblCC holds every curve's coefficients one
                                        ' after another in the same curve order as intIdCurva.
                                        strSQL = "SELECT " & tabCoeffPompe.Name & ".[" & strCIDC & "], " & tabCoeffPompe.Name & ".[" & strCID & "], " & tabCoeffPompe.Name & ".[" & strCCoeff & "] "
                                        strSQLInner = " FROM (" & tabEP.Name & " INNER JOIN " & tabCVP.Name & " " & _
                                                      "ON " & tabEP.Name & ".[" & strLF & "]=" & tabCVP.Name & ".[" & strID & "]) " & _
                                                 "INNER JOIN " & tabCoeffPompe.Name & " " & _
                                             "ON " & tabCVP.Name & ".[" & strIDC & "]=" & tabCoeffPompe.Name & ".[" & strCID & "]"
                                        strSQLWhere = " WHERE " & tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString
                                        strSQLOrder = " ORDER BY " & tabCoeffPompe.Name & ".[" & strCID & "], " & tabCoeffPompe.Name & ".[" & strCIDC & "]"

                                        Dim rstCoeffPompe As DbDataReader = Nothing
                                        rstCoeffPompe = eseguiQuery(strSQL & strSQLInner & strSQLWhere & strSQLOrder,
                                                                    tabCoeffPompe.DataBase.DBConnection, flgCoeff)

                                        If rstCoeffPompe IsNot Nothing Then
                                            Try

                                                Dim dblCC() As Double = Nothing

                                                ' dblCC grows one element per row. It has no
                                                ' per-curve boundaries, so ControllaPunto must split
                                                ' it using the curve arrays.
                                                Do While rstCoeffPompe.Read
                                                    If IsNothing(dblCC) = True Then
                                                        ReDim dblCC(0)
                                                    Else
                                                        ReDim Preserve dblCC(0 To UBound(dblCC) + 1)
                                                    End If

                                                    dblCC(UBound(dblCC)) = CDbl(rstCoeffPompe(strCCoeff))
                                                Loop

                                                Call chiudiDataReader(rstCoeffPompe, tabCoeffPompe.DataBase.DBConnection, flgCoeff)
                                                rstCoeffPompe = Nothing

                                                Dim CurvRip As Boolean = False
                                                Dim intNumCurvPres As Integer(), intColonnaSx As Integer()
                                                Dim intColonnaDx As Integer(), dblValSx As Double
                                                Dim dblValDx As Double
                                                Dim dblRisultatoCosP() As Double

                                                ' Two-element holders for values that ControllaPunto
                                                ' reports for the pair of curves around the point;
                                                ' this method reads back only dblValSx, dblValDx and
                                                ' dblRisultatoCosP.
                                                ReDim intNumCurvPres(0 To 1)
                                                ReDim intColonnaSx(0 To 1)
                                                ReDim intColonnaDx(0 To 1)

                                                dblValSx = 0
                                                dblValDx = 0
                                                ReDim dblRisultatoCosP(0 To 1)

                                                ' The operating point is scaled into archive units
                                                ' before the call: flow times 60 and head times
                                                ' 10000. For example, W(i) = 1.5 becomes 90 and
                                                ' DP(i) = 0.25 becomes 2500.
                                                blnPtTrovato(i) = ControllaPunto(dblCC, intIdCurva, dblCOS, dblNC,
                                                                                 intNumCurvPres(0), intNumCurvPres(1), intColonnaSx(0), intColonnaSx(1),
                                                                                 intColonnaDx(0), intColonnaDx(1), CurvRip, dblValSx, dblValDx,
                                                                                 dblRisultatoCosP, W(i) * 60, DP(i) * 10000)

                                                If blnPtTrovato(i) = True Then
                                                    ' Results are scaled back with the inverse factors.
                                                    ' For example, dblValSx = 90 gives a flow of 1.5,
                                                    ' and dblValDx = 2500 gives a head of 0.25.
                                                    dblncxncCoeffPompe(i, 0) = dblValSx / 60
                                                    dblncxncCoeffPompe(i, 1) = dblValDx * 10 ^ -4
                                                    dblDpIntersez(i, 0) = dblRisultatoCosP(0) * 10 ^ -4
                                                    dblDpIntersez(i, 1) = dblRisultatoCosP(1) * 10 ^ -4
                                                End If
                                            Catch ex As Exception

                                            Finally
                                                ' Reached only when an exception was thrown before
                                                ' the normal close, because the normal path sets the
                                                ' reader to Nothing.
                                                If IsNothing(rstCoeffPompe) = False Then
                                                    Call chiudiDataReader(rstCoeffPompe, tabCoeffPompe.DataBase.DBConnection, flgCoeff)
                                                End If
                                            End Try
                                        End If
                                    Catch ex As Exception

                                    Finally
                                        If IsNothing(rstCurvePompa) = False Then
                                            Call chiudiDataReader(rstCurvePompa, tabCVP.DataBase.DBConnection, flgCur)
                                        End If
                                    End Try
                                End If
                            Next

                            ' A point that ControllaPunto did not find keeps its zero-initialised
                            ' entries, so its outputs come back as 0.
                            dblNewW(0) = dblncxncCoeffPompe(0, 0)
                            dblNewDp(0) = dblncxncCoeffPompe(0, 1)
                            dblNewW(1) = dblncxncCoeffPompe(1, 0)
                            dblNewDp(1) = dblncxncCoeffPompe(1, 1)
                            ' Each intersection output is the larger of the two heads returned for
                            ' that point.
                            dblDpIntersez1 = Max(dblDpIntersez(0, 0), dblDpIntersez(0, 1))
                            dblDpIntersez2 = Max(dblDpIntersez(1, 0), dblDpIntersez(1, 1))

                            ' Returns 0 if either point was found and 1 only when both failed.
                            lngRit = IIf(blnPtTrovato(0) Or blnPtTrovato(1), 0, 1)

                        Else

                            ' Caso pompe a velocita' fissa
                            ' ============================
                            Dim ShortNumCurve() As Integer = {-1, -1}
                            ' ShortNumCurve holds the chosen curve number per point and stays -1
                            ' for a point with no chosen curve; blnCurvaTrovata records per point
                            ' whether a curve was evaluated.
                            Dim dblW(1) As Double
                            Dim DblDP(1) As Double, blnCurvaTrovata(1) As Boolean
                            Dim ShortnumCurv As Integer = 0

                            ' In this branch position 0 is the curve id, 1 the pump key, 2 the
                            ' curve label, and 6 the column read as the highest coefficient index.
                            ' Position 4 is the curve's starting flow and position 5 its limit
                            ' flow used in the filter.
                            Dim strCID As String = tabCVP.infoTabella(0, eDatoTabella.NomeCampo).ToString
                            Dim strVel As String = tabCVP.infoTabella(2, eDatoTabella.NomeCampo).ToString
                            Dim strCK As String = tabCVP.infoTabella(1, eDatoTabella.NomeCampo).ToString
                            Dim strCOST As String = tabCVP.infoTabella(6, eDatoTabella.NomeCampo).ToString
                            Dim strCOSP As String = tabCVP.infoTabella(4, eDatoTabella.NomeCampo).ToString
                            Dim strCOSS As String = tabCVP.infoTabella(5, eDatoTabella.NomeCampo).ToString

                            'Conto numero curve
                            strSQL = "SELECT Count(" & tabCVP.Name & ".[" & strCID & "]) AS NumCurve"
                            ' strSQL2 lists the curve fields read later; the first query only
                            ' counts all curves of the pump. That count seeds ShortnumCurv.
                            Dim strSQL2 As String = "SELECT " & tabCVP.Name & ".[" & strCID & "], " & tabCVP.Name & ".[" & strVel & "], " & tabCVP.Name & ".[" & strCOST & "], " & _
                                        tabCVP.Name & ".[" & strCOSP & "], " & tabCVP.Name & ".[" & strCOSS & "] "
                            Dim strSQLInner As String = " FROM " & tabEP.Name & " INNER JOIN " & tabCVP.Name & " " & _
                                                         "ON " & tabEP.Name & ".[" & strLF & "]=" & tabCVP.Name & ".[" & strCK & "]"
                            Dim strSQLWhere As String = " WHERE " & tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString

                            Dim rstCounter As DbDataReader = Nothing
                            ' If this count fails or returns no row, ShortnumCurv stays 0 and only
                            ' the filtered counts below can raise it.
                            rstCounter = eseguiQuery(strSQL & strSQLInner & strSQLWhere, tabCVP.DataBase.DBConnection, flgCalcolo)

                            If rstCounter IsNot Nothing Then
                                Try

                                    If rstCounter.Read Then
                                        ShortnumCurv = CInt(rstCounter("NumCurve"))
                                    End If

                                    Call chiudiDataReader(rstCounter, tabCVP.DataBase.DBConnection, flgCalcolo)
                                    rstCounter = Nothing
                                Catch ex As Exception

                                Finally
                                    If IsNothing(rstCounter) = False Then
                                        Call chiudiDataReader(rstCounter, tabCVP.DataBase.DBConnection, flgCalcolo)
                                    End If
                                End Try
                            End If

                            ' Each pass handles point i, but the compensated target depends only
                            ' on both points together, so the same curves are selected in both
                            ' passes.
                            For i = 0 To 1

                                Dim dblDato As Double = 0
                                Dim dblDatoCom As Double = 0

                                'Dato compensato
                                If DP(0) >= DP(1) Then
                                    ' The point with the larger head gives the target head dblDato
                                    ' and the compensated flow dblDatoCom, in archive units. Ties
                                    ' go to point 0. For example, DP = {0.3, 0.5} gives dblDato =
                                    ' 0.5 and dblDatoCom = W(1) * 60.
                                    dblDato = DP(0)
                                    dblDatoCom = W(0) * 60
                                Else
                                    dblDato = DP(1)
                                    dblDatoCom = W(1) * 60
                                End If

                                strSQL = "SELECT Count(" & tabCVP.Name & ".[" & strCID & "]) AS NumCurve"
                                strSQL2 = "SELECT " & tabCVP.Name & ".[" & strCID & "], " & tabCVP.Name & ".[" & strVel & "], " & tabCVP.Name & ".[" & strCOST & "], " & _
                                            tabCVP.Name & ".[" & strCOSP & "], " & tabCVP.Name & ".[" & strCOSS & "] "
                                strSQLInner = " FROM " & tabEP.Name & " INNER JOIN " & tabCVP.Name & " " & _
                                                 "ON " & tabEP.Name & ".[" & strLF & "]=" & tabCVP.Name & ".[" & strCK & "]"
                                ' Keeps only curves whose position-5 field is at least the
                                ' compensated flow. Float2SQL formats the number for the SQL text,
                                ' and the same WHERE clause is reused for the row query, so the
                                ' count and the rows match.
                                strSQLWhere = " WHERE ((" & tabCVP.Name & ".[" & strCOSS & "] >= " & Float2SQL(dblDatoCom.ToString) & ") AND (" & _
                                                          tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString & "))"

                                rstCounter = eseguiQuery(strSQL & strSQLInner & strSQLWhere, tabCVP.DataBase.DBConnection, flgCalcolo)

                                If rstCounter IsNot Nothing Then
                                    Dim numcurv As Integer = 0

                                    Try
                                        If rstCounter.Read Then
                                            numcurv = CInt(rstCounter("NumCurve"))
                                            ' The filtered count comes from the same join with an
                                            ' extra condition, so it cannot exceed the unfiltered
                                            ' count. The maximum therefore only matters when the
                                            ' first count gave nothing.
                                            ShortnumCurv = Math.Max(ShortnumCurv, numcurv)
                                        End If

                                        Call chiudiDataReader(rstCounter, tabCVP.DataBase.DBConnection, flgCalcolo)
                                        rstCounter = Nothing
                                    Catch ex As Exception

                                    Finally
                                        If IsNothing(rstCounter) = False Then
                                            Call chiudiDataReader(rstCounter, tabCVP.DataBase.DBConnection, flgCalcolo)
                                        End If
                                    End Try

                                    ' With no qualifying curve, this point is marked not found and
                                    ' its outputs stay 0.
                                    If numcurv > 0 Then
                                        strSQL = strSQL2 & strSQLInner & strSQLWhere
                                        Dim rsCurve As DbDataReader = Nothing
                                        rsCurve = eseguiQuery(strSQL, tabCVP.DataBase.DBConnection, flgCalcolo)
                                        If rsCurve IsNot Nothing Then
                                            Try

                                                'Gestione curva compensata
                                                Dim dblDPComp(1) As Double
                                                ' Per curve k: dblW1(k) is the head at the
                                                ' compensated flow, dblDP1(k) the intersection flow
                                                ' and dblW2(k) the intersection head. The latter two
                                                ' stay 0 when clsPompaCompatibile finds no
                                                ' intersection.
                                                Dim intnumcurva(1) As Integer
                                                Dim dblW1(), dblDP1(), dblW2() As Double
                                                Dim CUR() As String, j As Integer
                                                Dim intPosCur(1) As Integer

                                                ' The sentinels make the first evaluated curve set
                                                ' both the lowest head (index 0) and the highest
                                                ' head (index 1), together with their curve number
                                                ' and position.
                                                dblDPComp(0) = 10 ^ 20
                                                dblDPComp(1) = -10 ^ 20
                                                intnumcurva(0) = -1
                                                intnumcurva(1) = -1
                                                ReDim dblW1(0 To numcurv - 1)
                                                ReDim dblW2(0 To numcurv - 1)
                                                ReDim dblDP1(0 To numcurv - 1)
                                                ReDim CUR(0 To numcurv - 1)

                                                intPosCur(0) = -1
                                                intPosCur(1) = -1

                                                ' Reads exactly numcurv rows and does not check
                                                ' Read's return value; it relies on the count query
                                                ' above having the same FROM and WHERE.
                                                For j = 1 To numcurv
                                                    rsCurve.Read()
                                                    Dim dblWCurva As Double = CDbl(rsCurve(strCOSP))
                                                    Dim dblDPCurva As Double = CDbl(rsCurve(strCOSS))
                                                    Dim intNumberV As Integer = CInt(rsCurve(strCID))
                                                    ' CUR keeps the position-2 field as text. It is
                                                    ' converted to Integer whenever it is stored as a
                                                    ' curve number.
                                                    CUR(j - 1) = rsCurve(strVel).ToString
                                                    ' The highest coefficient index of this curve;
                                                    ' intPrev + 1 coefficient rows are read next.
                                                    Dim intPrev As Integer = CInt(rsCurve(strCOST))

                                                    Dim strCPIDC As String = tabCoeffPompe.infoTabella(0, eDatoTabella.NomeCampo).ToString
                                                    Dim strCPID As String = tabCoeffPompe.infoTabella(1, eDatoTabella.NomeCampo).ToString
                                                    Dim strCPCC As String = tabCoeffPompe.infoTabella(2, eDatoTabella.NomeCampo).ToString

                                                    strSQL = "SELECT " & tabCoeffPompe.Name & ".[" & strCPCC & "]"
                                                    ' Coefficients for one curve only, selected by curve
                                                    ' id and pump code and ordered by coefficient index.
                                                    ' CC(k) is therefore the coefficient of power k.
                                                    strSQLInner = " FROM " & tabEP.Name & " INNER JOIN (" & tabCVP.Name & " INNER JOIN " & tabCoeffPompe.Name & " ON " & _
                                                                     tabCVP.Name & ".[" & strCID & "] = " & tabCoeffPompe.Name & ".[" & strCPID & "]) ON " & _
                                                                     tabEP.Name & ".[" & strLF & "]=" & tabCVP.Name & ".[" & strCK & "]"
                                                    strSQLWhere = " WHERE ((" & tabEP.Name & ".[" & strLF & "] = " & CodicePompa.ToString & ") AND (" & _
                                                                        tabCVP.Name & ".[" & strCID & "] = " & intNumberV.ToString & "))"
                                                    Dim strSQLOrder As String = " ORDER BY " & tabCoeffPompe.Name & ".[" & strCPID & "], " & tabCoeffPompe.Name & ".[" & strCPIDC & "]"

                                                    Dim rsCoeffpompa As DbDataReader = Nothing
                                                    rsCoeffpompa = eseguiQuery(strSQL & strSQLInner & strSQLWhere & strSQLOrder, tabCoeffPompe.DataBase.DBConnection, flgCalcoloP)

                                                    Dim CC() As Double
                                                    Dim intcc As Integer
                                                    Dim dblPress As Double

                                                    If rsCoeffpompa IsNot Nothing Then
                                                        Try

                                                            ' Reads intPrev + 1 rows without checking Read, so
                                                            ' the coefficient table must hold at least that many
                                                            ' rows for the curve.
                                                            ReDim CC(0 To intPrev)
                                                            For intcc = 0 To intPrev
                                                                rsCoeffpompa.Read()
                                                                CC(intcc) = CDbl(rsCoeffpompa(strCPCC))
                                                            Next

                                                            Call chiudiDataReader(rsCoeffpompa, tabCoeffPompe.DataBase.DBConnection, flgCalcoloP)
                                                            rsCoeffpompa = Nothing

                                                            If CC IsNot Nothing Then

                                                                Dim dblWC As Double

                                                                dblWC = dblDatoCom

                                                                ' The evaluation flow is clamped to the curve's
                                                                ' starting flow. For example, dblDatoCom = 30 with
                                                                ' dblWCurva = 45 evaluates at 45.
                                                                If dblWC < dblWCurva Then
                                                                    dblWC = dblWCurva
                                                                End If

                                                                ' Evaluates the polynomial sum of CC(k) * dblWC^k by
                                                                ' keeping a running power in wtemp. For example, CC
                                                                ' = {100, -2, 0.01} at dblWC = 10 gives 100 - 20 + 1
                                                                ' = 81.
                                                                dblPress = CC(0)

                                                                Dim wtemp As Double = dblWC
                                                                Dim loop_ As Integer

                                                                For loop_ = 1 To UBound(CC)
                                                                    dblPress = dblPress + CC(loop_) * wtemp
                                                                    wtemp = wtemp * dblWC
                                                                Next

                                                                ' Scales the head back by 10^-4 so it can be
                                                                ' compared directly with dblDato, which is in input
                                                                ' units.
                                                                dblW1(j - 1) = dblPress * 10 ^ -4

                                                                Dim cpump As New clsPompaCompatibile
                                                                cpump.blnElettronica = False
                                                                cpump.lngCodice = CodicePompa
                                                                ' Builds the curve from its coefficients and flow
                                                                ' limits in archive units, then ConvertValues
                                                                ' rescales it by 1/60 for flow and 10^-4 for head,
                                                                ' matching the input units of dpvoo.
                                                                cpump.CalcolaCurva(CC, dblWCurva, dblDPCurva, False)
                                                                cpump.ConvertValues(1 / 60, 10 ^ -4)
                                                                Dim myW As Double = 0
                                                                Dim myDP As Double = 0

                                                                ' Point i's own data is intersected with this curve,
                                                                ' even though the curve set was chosen from the
                                                                ' point with the larger head.
                                                                Dim dpvoo() As Double = {NumV(i), W(i), DP(i), PrevUso(i), CodPrev(i)}

                                                                If (cpump.IntersecaCurva(dpvoo, myW, myDP) = True) Then
                                                                    ' The intersection head goes into dblW2 and the flow
                                                                    ' into dblDP1, despite the names.
                                                                    dblW2(j - 1) = myDP
                                                                    dblDP1(j - 1) = myW
                                                                End If

                                                                ' Keeps the running lowest and highest head at the
                                                                ' compensated flow, along with the curve number and
                                                                ' array position of each.
                                                                If dblW1(j - 1) < dblDPComp(0) Then
                                                                    dblDPComp(0) = dblW1(j - 1)
                                                                    intnumcurva(0) = CUR(j - 1)
                                                                    intPosCur(0) = j - 1
                                                                End If

                                                                'if dblw1(j-1) is greater then dblDpComp(1)
                                                                If dblW1(j - 1) > dblDPComp(1) Then
                                                                    dblDPComp(1) = dblW1(j - 1)
                                                                    intnumcurva(1) = CUR(j - 1)
                                                                    intPosCur(1) = j - 1
                                                                End If

                                                                ' This selection runs after every curve, so only the
                                                                ' pass after the last curve of the j loop determines
                                                                ' the result. At or above the highest head, the
                                                                ' highest curve's intersection is used; at or below
                                                                ' the lowest head, the lowest curve's is used.
                                                                If dblDato >= dblDPComp(1) Then
                                                                    'Estrapolazione
                                                                    DblDP(i) = dblW2(intPosCur(1))
                                                                    dblW(i) = dblDP1(intPosCur(1))
                                                                    ShortNumCurve(i) = intnumcurva(1)
                                                                ElseIf dblDato <= dblDPComp(0) Then
                                                                    DblDP(i) = dblW2(intPosCur(0))
                                                                    dblW(i) = dblDP1(intPosCur(0))
                                                                    ShortNumCurve(i) = intnumcurva(0)
                                                                Else
                                                                    'Interpolazione
                                                                    Dim sogliaDxFromSx As Double = dblDPComp(0)
                                                                    ' Between the extremes, the first scan tracks the
                                                                    ' highest head that does not exceed dblDato, and the
                                                                    ' second scan tracks the lowest head that is not
                                                                    ' below it.
                                                                    Dim curDxFromSx As Integer
                                                                    Dim dblWFinal As Double = 0
                                                                    Dim dblDpFinal As Double = 0
                                                                    curDxFromSx = intnumcurva(0)

                                                                    'Controllo i dati minori dell'Occ compensata
                                                                    For L = 0 To numcurv - 1

                                                                        ' Moves the threshold up to each head that lies
                                                                        ' between it and dblDato, remembering that curve's
                                                                        ' intersection. With equal heads, the later entry
                                                                        ' wins.
                                                                        If dblW1(L) >= sogliaDxFromSx And dblW1(L) <= dblDato Then
                                                                            sogliaDxFromSx = dblW1(L)
                                                                            curDxFromSx = CInt(CUR(L))
                                                                            dblWFinal = dblDP1(L)
                                                                            dblDpFinal = dblW2(L)
                                                                        End If

                                                                    Next

                                                                    'Controllo i dati maggiori dell'Occ compensata
                                                                    Dim sogliasx As Double = dblDPComp(1)
                                                                    ' The highest curve always satisfies the second
                                                                    ' scan's condition in this branch, because dblDato
                                                                    ' is below the highest head. So the second scan
                                                                    ' always overwrites dblWFinal and dblDpFinal.
                                                                    Dim numcurasx As Integer = intnumcurva(1)

                                                                    For L = 0 To numcurv - 1

                                                                        ' Moves the threshold down to each head at or above
                                                                        ' dblDato. For example, heads 0.2, 0.35 and 0.5 for
                                                                        ' curves 1, 2 and 3 with dblDato = 0.4: the first
                                                                        ' scan stops at curve 2, the second at curve 3.
                                                                        If dblW1(L) <= sogliasx And dblW1(L) >= dblDato Then
                                                                            sogliasx = dblW1(L)
                                                                            numcurasx = CInt(CUR(L))
                                                                            dblWFinal = dblDP1(L)
                                                                            dblDpFinal = dblW2(L)
                                                                        End If

                                                                    Next

                                                                    ' The result and curve number come from the upper
                                                                    ' bracketing curve found by the second scan;
                                                                    ' curDxFromSx is not used for the output.
                                                                    DblDP(i) = dblDpFinal
                                                                    dblW(i) = dblWFinal
                                                                    ShortNumCurve(i) = numcurasx

                                                                End If

                                                                ' Set whenever a curve's coefficients were read,
                                                                ' whether or not clsPompaCompatibile found an
                                                                ' intersection.
                                                                blnCurvaTrovata(i) = True

                                                            End If

                                                        Catch ex As Exception

                                                        Finally
                                                            If IsNothing(rsCoeffpompa) = False Then
                                                                Call chiudiDataReader(rsCoeffpompa, tabCoeffPompe.DataBase.DBConnection, flgCalcoloP)
                                                            End If
                                                        End Try
                                                    End If
                                                Next j

                                                Call chiudiDataReader(rsCurve, tabCVP.DataBase.DBConnection, flgCalcolo)
                                                rsCurve = Nothing
                                            Catch ex As Exception

                                            Finally
                                                If IsNothing(rsCurve) = False Then
                                                    Call chiudiDataReader(rsCurve, tabCVP.DataBase.DBConnection, flgCalcolo)
                                                End If
                                            End Try
                                        End If
                                    Else
                                        ' Reached only when the filtered count is 0 or did not
                                        ' return a row.
                                        blnCurvaTrovata(i) = False
                                    End If
                                End If
                            Next

                            dblNewDp(0) = DblDP(0)
                            dblNewW(0) = dblW(0)
                            shtNumCurva(0) = ShortNumCurve(0)
                            ' The curve count reported is the largest count seen, from either the
                            ' unfiltered query or the filtered ones.
                            shtNumCurve = ShortnumCurv
                            dblDpIntersez1 = DblDP(0)
                            dblDpIntersez2 = DblDP(0)

                            dblNewDp(1) = DblDP(1)
                            dblNewW(1) = dblW(1)
                            shtNumCurva(1) = ShortNumCurve(1)
                            shtNumCurve = ShortnumCurv
                            ' The first intersection output keeps point 0's head and the second
                            ' takes point 1's head.
                            dblDpIntersez1 = DblDP(0)
                            dblDpIntersez2 = DblDP(1)

                            ' As in the other branch, 0 means at least one point was marked found.
                            lngRit = IIf(blnCurvaTrovata(0) Or blnCurvaTrovata(1), 0, 1)

                        End If

                    End If

                Catch ex As Exception

                Finally
                    ' Closes the flag reader only if an exception was thrown before the normal
                    ' close, because the normal path sets it to Nothing.
                    If IsNothing(rstGenericP) = False Then
                        Call chiudiDataReader(rstGenericP, tabEP.DataBase.DBConnection, blnOk)
                    End If
                End Try
            End If
        End If

        ' 0 means at least one point was resolved; 1 means none was resolved or the lookup could
        ' not run.
        Return lngRit

    End Function
End Module
End Namespace

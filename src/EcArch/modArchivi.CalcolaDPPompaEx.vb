' Computes flow and pressure-drop values for a pump code by reading its curves and polynomial
' coefficients from the Pompe archive and testing two candidate conditions supplied by the caller.
' CalcolaDPPompaEx opens the US or EC archive on demand and reads one value for the pump that
' selects between two paths. When that value is 1, it loads all the pump's curves and their
' coefficients and lets ControllaPunto decide whether the requested pressure lies between the
' lowest and highest curve. Otherwise it evaluates each curve that reaches the required flow and
' intersects it through clsPompaCompatibile. Both paths try the two rows of DatiCurve and report
' the row with the larger flow through the ByRef arguments, returning 0 when at least one row
' passes and 1 otherwise.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Xml.XPath
Imports Valvano.EcDitte
Imports Valvano.EcBase

Namespace EcArch
Partial Public Module modArchivi

#Region "Curve pompe"
    ''' <summary>
    ''' DatiCurve holds two candidate rows (index 0 and 1) whose columns 0 to 5 are unpacked below
    ''' as W1 limit, W2 limit, Dp1 limit, Dp2 limit, an extra coefficient and a mean flow. The
    ''' result is 0 when at least one row yields an admissible point and 1 in every other case,
    ''' including archive, query and exception failures. All output arguments are reset first, so on
    ''' failure the caller reads zeros, apart from the curve counters, which the single-angle path
    ''' sets to -1.
    ''' </summary>
    Public Function CalcolaDPPompaEx(ByVal CodicePompa As Long, ByVal vobjECArch As eArcType, ByVal DatiCurve(,) As Double, ByRef dblNewW As Double, ByRef dblNewDp As Double, ByRef dblDpIntersez1 As Double, ByRef dblDpIntersez2 As Double, ByRef shtNumCurva As Short, ByRef shtNumCurve As Short) As Long
        ' Starts as failure; it is only set at the very end of each path, so any early exit or
        ' swallowed exception returns 1.
        Dim lngErrore As Long = 1
        Dim blnRet As Boolean = True

        Dim mobjTabCurvePompe As clsTabCurvePompe = Nothing
        Dim mobjTabCoeffPompe As clsTabCoefficientiPompe = Nothing
        Dim mobjTabAngCoeffPompa As clsGenericElementsTable = Nothing
        Dim mobjTabPropPompa As clsGenericTable = Nothing

        Dim blnDBErr As Boolean = False
        Dim blnDBErr1 As Boolean = False
        Dim blnDBErr2 As Boolean = False
        Dim blnDBErr3 As Boolean = False
        Dim blnDBErr4 As Boolean = False

        ' Outputs are cleared before any work so a failed or partial run never hands back values
        ' from an earlier call.
        dblNewW = 0.0#
        dblNewDp = 0.0#

        shtNumCurva = 0
        shtNumCurve = 0
        dblDpIntersez1 = 0
        dblDpIntersez2 = 0


        'Verifica la presenza degli archivi per il calcolo delle pompe
        ARCHIVIOInit(False, True)
        Dim intTipoTabella As Integer
        ' Any archive type other than US is treated as EC, both for the lookup key and for opening
        ' the archive.
        If vobjECArch = eArcType.US Then
            intTipoTabella = modUtility.checkArcType(eArcType.US, eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intTipoTabella) Then
                ' The archive is opened only when its key is missing from TabArchivi; if the open
                ' fails, blnRet becomes False and the whole calculation is skipped, returning 1
                ' with zeroed outputs.
                blnRet = blnRet And ApriArchivio(eArcDB.Pompe, eArcType.US, modConstants.eCodFinestra.Selezione, True)
            End If
        Else
            intTipoTabella = modUtility.checkArcType(eArcType.EC, eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intTipoTabella) Then
                blnRet = blnRet And ApriArchivio(eArcDB.Pompe, eArcType.EC, modConstants.eCodFinestra.Selezione, True)
            End If
        End If

        If blnRet Then
            ' TabArchivi is keyed by vobjECArch * 100 + eArcDB.Pompe. These lookups sit
            ' outside the Try below, so any exception they raise reaches the caller.
            mobjTabPropPompa = CType(DirectCast(TabArchivi.Item(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Gruppi), clsGenericTable)
            mobjTabAngCoeffPompa = CType(DirectCast(TabArchivi.Item(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Elementi), clsGenericElementsTable)
            mobjTabCurvePompe = CType(DirectCast(TabArchivi.Item(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Dettagli), clsTabCurvePompe)
            mobjTabCoeffPompe = CType(DirectCast(TabArchivi.Item(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Coefficienti), clsTabCoefficientiPompe)

            ' Each pair takes one column of DatiCurve for rows 0 and 1, so index j in the loops
            ' below always refers to the same candidate row.
            Dim mdblLimW1() As Double = {DatiCurve(0, 0), DatiCurve(1, 0)}
            Dim mdblLimW2() As Double = {DatiCurve(0, 1), DatiCurve(1, 1)}
            Dim mdblLimDp1() As Double = {DatiCurve(0, 2), DatiCurve(1, 2)}
            Dim mdblLimDp2() As Double = {DatiCurve(0, 3), DatiCurve(1, 3)}
            Dim mdblAmbCoeff() As Double = {DatiCurve(0, 4), DatiCurve(1, 4)}
            Dim mdblPortataMedia() As Double = {DatiCurve(0, 5), DatiCurve(1, 5)}

            ' Column names come from each table's metadata rather than being fixed in code, so the
            ' SQL below follows whatever field names the archive defines.
            Dim strCampoAngCoeff As String = mobjTabAngCoeffPompa.infoTabella(eArcPompeTi.Motore, eDatoTabella.NomeCampo).ToString
            Dim strCampoModelloPompa As String = mobjTabPropPompa.infoTabella(eArcPompeTg.Elettronica, eDatoTabella.NomeCampo).ToString
            Dim strCampoCodice As String = mobjTabPropPompa.infoTabella(eArcPompeTg.Pagina, eDatoTabella.NomeCampo).ToString
            Dim strCampoAngolo As String = mobjTabAngCoeffPompa.infoTabella(eArcPompeTi.Pagina, eDatoTabella.NomeCampo).ToString
            Dim strCampoFK_CodicePompa As String = mobjTabAngCoeffPompa.infoTabella(eArcPompeTi.Chiave, eDatoTabella.NomeCampo).ToString

            ' Joins the group table to the element table and keeps the rows whose foreign key
            ' equals CodicePompa; the value of the first row in the selected column decides which
            ' path runs.
            Dim mstrSQL As String = "SELECT " & mobjTabPropPompa.Name & ".[" & strCampoModelloPompa & "]" & ", " & mobjTabAngCoeffPompa.Name & ".[" & strCampoAngCoeff & "]" & _
                                    " FROM " & mobjTabPropPompa.Name & " INNER JOIN " & mobjTabAngCoeffPompa.Name & " ON " & mobjTabPropPompa.Name & ".[" & strCampoCodice & "]" & "=" & mobjTabAngCoeffPompa.Name & ".[" & strCampoAngolo & "]" & _
                                    " WHERE " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString
            Dim DBReader1 As DbDataReader = Nothing

            ' If no reader is returned, nothing further happens and the function returns 1.
            DBReader1 = eseguiQuery(mstrSQL, mobjTabAngCoeffPompa.DataBase.DBConnection, blnDBErr)

            If Not DBReader1 Is Nothing Then
                Try
                    Dim lngNumeroAngolo As Integer
                    ' Only the first row is read; when the join matches no row, lngErrore stays 1
                    ' and the outputs stay zero.
                    If DBReader1.Read Then
                        lngNumeroAngolo = Convert.ToInt32(DBReader1.Item(strCampoModelloPompa))
                        ' The reader is closed and set to Nothing as soon as it is consumed, so
                        ' the Finally block closes it only when an exception struck before this
                        ' point.
                        chiudiDataReader(DBReader1, mobjTabAngCoeffPompa.DataBase.DBConnection, blnDBErr)
                        DBReader1 = Nothing

                        ' A value of 1 selects the single-angle path; every other value, including
                        ' 0 or negatives, falls into the multi-angle path.
                        If lngNumeroAngolo = 1 Then
                            'La POMPA AI CONDENSATORI HA SOLO UN ANGOLO
                            shtNumCurva = -1
                            shtNumCurve = -1

                            ' Per-row results; a row whose test fails or throws keeps zeros here,
                            ' which feeds directly into the comparison after the loop.
                            Dim intIsRipetibile(1) As Boolean
                            Dim mdblUCWMN(1, 1) As Double
                            Dim mdblUCDeltaP(1, 1) As Double

                            Dim strCampoNumCurva1 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.CodCurva, eDatoTabella.NomeCampo).ToString
                            Dim strCampoAngoloCoeff1 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.Pagina, eDatoTabella.NomeCampo).ToString
                            Dim strCampoNumCoeff As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.Punti, eDatoTabella.NomeCampo).ToString
                            Dim strCampoLimiteW1 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.LimitiW1, eDatoTabella.NomeCampo).ToString
                            Dim strCampoLimiteW2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.LimitiW2, eDatoTabella.NomeCampo).ToString

                            ' Neither query in this loop depends on j, so both passes read the
                            ' same curves and coefficients; only the flow and pressure taken from
                            ' row j differ when ControllaPunto is called.
                            For j As Integer = 0 To 1
                                Dim DBReader2 As DbDataReader = Nothing

                                ' Curves are ordered by their ID so that their order matches the
                                ' order of the coefficient blocks loaded next.
                                Dim strSQL2 As String = "SELECT " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva1 & "]" & " AS ID" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumCoeff & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoLimiteW1 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoLimiteW2 & "]" & " "
                                Dim strJoin2 As String = " FROM " & mobjTabAngCoeffPompa.Name & " INNER JOIN " & mobjTabCurvePompe.Name & " ON " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & "=" & mobjTabCurvePompe.Name & ".[" & strCampoAngoloCoeff1 & "]"
                                Dim strWhere2 As String = " WHERE " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString
                                Dim strOrderBy2 As String = " ORDER BY " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva1 & "]"

                                DBReader2 = eseguiQuery(strSQL2 & strJoin2 & strWhere2 & strOrderBy2, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr1)
                                If Not DBReader2 Is Nothing Then
                                    Dim mdblMaxW As Double = 0
                                    Try
                                        Dim lngNumCurva() As Integer = Nothing
                                        Dim mdblLW1() As Double = Nothing
                                        Dim mdblLW2() As Double = Nothing

                                        ' Arrays grow by one slot per row with ReDim Preserve; if
                                        ' the pump has no curves they stay Nothing, and the later
                                        ' call to ControllaPunto throws on them and is caught,
                                        ' leaving row j not admissible.
                                        Do While DBReader2.Read
                                            If IsNothing(lngNumCurva) Then
                                                ReDim lngNumCurva(0)
                                                ReDim mdblLW1(0)
                                                ReDim mdblLW2(0)
                                            Else
                                                ReDim Preserve lngNumCurva(UBound(lngNumCurva) + 1)
                                                ReDim Preserve mdblLW1(UBound(mdblLW1) + 1)
                                                ReDim Preserve mdblLW2(UBound(mdblLW2) + 1)
                                            End If
                                            ' The Punti field gives how many coefficients belong
                                            ' to this curve; ControllaPunto uses it to step
                                            ' through the flat coefficient array.
                                            lngNumCurva(UBound(lngNumCurva)) = Convert.ToInt32(DBReader2.Item(strCampoNumCoeff))
                                            mdblLW1(UBound(mdblLW1)) = Convert.ToDouble(DBReader2.Item(strCampoLimiteW1))
                                            mdblLW2(UBound(mdblLW2)) = Convert.ToDouble(DBReader2.Item(strCampoLimiteW2))

                                            mdblMaxW = System.Math.Max(mdblMaxW, mdblLW2(UBound(mdblLW2)))
                                        Loop
                                        chiudiDataReader(DBReader2, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr1)
                                        DBReader2 = Nothing

                                        Dim strCampoAmbCoeff As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Id, eDatoTabella.NomeCampo).ToString
                                        Dim strCampoCoeffNumCurva As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Pagina, eDatoTabella.NomeCampo).ToString
                                        Dim strCampoCoeffore As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Valore, eDatoTabella.NomeCampo).ToString

                                        ' Coefficients are sorted by curve number and then by
                                        ' coefficient Id, which lays each curve's coefficients out
                                        ' in one consecutive block in the same curve order as the
                                        ' query above; ControllaPunto depends on that alignment.
                                        strSQL2 = "SELECT " & mobjTabCoeffPompe.Name & ".[" & strCampoAmbCoeff & "]" & ", " & mobjTabCoeffPompe.Name & ".[" & strCampoCoeffNumCurva & "]" & ", " & mobjTabCoeffPompe.Name & ".[" & strCampoCoeffore & "]" & " "
                                        strJoin2 = " FROM (" & mobjTabAngCoeffPompa.Name & " INNER JOIN " & mobjTabCurvePompe.Name & " ON " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & "=" & mobjTabCurvePompe.Name & ".[" & strCampoAngoloCoeff1 & "]" & ") INNER JOIN " & mobjTabCoeffPompe.Name & " ON " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva1 & "]" & "=" & mobjTabCoeffPompe.Name & ".[" & strCampoCoeffNumCurva & "]"
                                        strWhere2 = " WHERE " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString
                                        strOrderBy2 = " ORDER BY " & mobjTabCoeffPompe.Name & ".[" & strCampoCoeffNumCurva & "]" & ", " & mobjTabCoeffPompe.Name & ".[" & strCampoAmbCoeff & "]"
                                        Dim DBReader3 As DbDataReader = Nothing
                                        DBReader3 = eseguiQuery(strSQL2 & strJoin2 & strWhere2 & strOrderBy2, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr3)
                                        If Not DBReader3 Is Nothing Then
                                            Try
                                                Dim dblCoeffPompa() As Double = Nothing
                                                ' All coefficients of all curves end up in one flat
                                                ' array, the lowest-order term of each curve first.
                                                Do While DBReader3.Read
                                                    If IsNothing(dblCoeffPompa) Then
                                                        ReDim dblCoeffPompa(0)
                                                    Else
                                                        ReDim Preserve dblCoeffPompa(UBound(dblCoeffPompa) + 1)
                                                    End If
                                                    dblCoeffPompa(UBound(dblCoeffPompa)) = Convert.ToDouble(DBReader3.Item(strCampoCoeffore))
                                                Loop
                                                chiudiDataReader(DBReader3, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr3)
                                                DBReader3 = Nothing

                                                Dim mblnInEstremoSup As Boolean
                                                Dim mintNumCurva(1) As Integer
                                                Dim mintFirstCoeffPos(1) As Integer
                                                Dim mintNumCoeff(1) As Integer
                                                Dim mdblWInters As Double
                                                Dim mdblDpInters As Double
                                                Dim mdblPuntiCurva2(1) As Double

                                                ' Flow is scaled by 60 and pressure by 10000 before
                                                ' the test, and the results below are divided back
                                                ' by the same factors. For example, a W2 limit of
                                                ' 2.5 passes 150 and returns WInters 150, which
                                                ' becomes 150 / 60 = 2.5.
                                                intIsRipetibile(j) = ControllaPunto(dblCoeffPompa, lngNumCurva, mdblLW1, mdblLW2, mintNumCurva(0), mintNumCurva(1), mintFirstCoeffPos(0), mintFirstCoeffPos(1), mintNumCoeff(0), mintNumCoeff(1), mblnInEstremoSup, mdblWInters, mdblDpInters, mdblPuntiCurva2, mdblLimW2(j) * 60, mdblLimDp1(j) * 10000)
                                                ' Values are stored only for an admissible row; a
                                                ' non-admissible row keeps zeros even though
                                                ' ControllaPunto still returned clamped values.
                                                If intIsRipetibile(j) Then
                                                    mdblUCWMN(j, 0) = (mdblWInters) / 60 '[kg/min]
                                                    mdblUCWMN(j, 1) = mdblDpInters * 0.0001
                                                    ' The two bracketing curve values from
                                                    ' ControllaPunto, taken back to the caller's
                                                    ' pressure scale.
                                                    mdblUCDeltaP(j, 0) = mdblPuntiCurva2(0) * 0.0001
                                                    mdblUCDeltaP(j, 1) = mdblPuntiCurva2(1) * 0.0001
                                                End If
                                            Catch ex As Exception
                                            Finally
                                                If Not IsNothing(DBReader3) Then
                                                    chiudiDataReader(DBReader3, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr3)
                                                End If
                                            End Try
                                        End If
                                    Catch ex As Exception
                                    Finally
                                        If Not IsNothing(DBReader2) Then chiudiDataReader(DBReader2, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr1)
                                    End Try
                                End If
                            Next j

                            ' The row with the larger flow wins; on a tie, row 1 is reported. A
                            ' failed row has 0 here, so a single admissible row with positive flow
                            ' is always the one chosen.
                            If mdblUCWMN(0, 0) > mdblUCWMN(1, 0) Then
                                dblNewW = mdblUCWMN(0, 0)
                                dblNewDp = mdblUCWMN(0, 1)
                            Else
                                dblNewW = mdblUCWMN(1, 0)
                                dblNewDp = mdblUCWMN(1, 1)
                            End If

                            ' Each row reports the larger of its two bracketing values; rows that
                            ' failed give 0.
                            dblDpIntersez1 = Max(mdblUCDeltaP(0, 0), mdblUCDeltaP(0, 1))
                            dblDpIntersez2 = Max(mdblUCDeltaP(1, 0), mdblUCDeltaP(1, 1))

                            ' IIf evaluates both branches and returns an Object, which Option
                            ' Strict Off converts implicitly to Long; one admissible row is enough
                            ' for success.
                            lngErrore = IIf(intIsRipetibile(0) Or intIsRipetibile(1), 0, 1) ' Se un punto è ammissibile il test è OK.
                        Else
                            'GLI EVAPORATORI hanno ALMENO 2 angoli

                            Dim shtNumCurve_Local(1) As Integer
                            ' -1 stays as the curve label for any row that never reaches a curve
                            ' evaluation.
                            shtNumCurve_Local(0) = -1
                            shtNumCurve_Local(1) = -1
                            Dim mdblUCW(1) As Double
                            Dim mdblPuntoMinimoCoeffAngolare(1) As Double
                            Dim mblnOK(1) As Boolean

                            ' NumCurve first receives the total number of curves joined to this
                            ' pump; the filtered counts below can only raise it through Max.
                            Dim NumCurve As Integer = 0
                            Dim strCampoNumCurva2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.CodCurva, eDatoTabella.NomeCampo).ToString
                            Dim strCampoNumDiPunti As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.Descrizione, eDatoTabella.NomeCampo).ToString
                            Dim strCampoAngCurva2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.Pagina, eDatoTabella.NomeCampo).ToString
                            Dim strCampoNumCoeff2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.Punti, eDatoTabella.NomeCampo).ToString
                            Dim strw1Curva2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.LimitiW1, eDatoTabella.NomeCampo).ToString
                            Dim strw2Curva2 As String = mobjTabCurvePompe.infoTabella(eArcCurvePompeColl.LimitiW2, eDatoTabella.NomeCampo).ToString

                            Dim DBReader2a As DbDataReader = Nothing

                            ' The select-list text built here is rebuilt inside the loop; only the
                            ' count query is run before the loop.
                            Dim strSQL2b As String = "SELECT Count(" & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "]) AS NumCurve"
                            Dim strSQL2c As String = "SELECT " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumDiPunti & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumCoeff2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strw1Curva2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strw2Curva2 & "]" & " "
                            Dim strJoin2b As String = " FROM " & mobjTabAngCoeffPompa.Name & " INNER JOIN " & mobjTabCurvePompe.Name & " ON " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & "=" & mobjTabCurvePompe.Name & ".[" & strCampoAngCurva2 & "]"
                            Dim strWhere2b As String = " WHERE " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString

                            DBReader2a = eseguiQuery(strSQL2b & strJoin2b & strWhere2b, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)

                            If Not DBReader2a Is Nothing Then
                                Try
                                    If DBReader2a.Read Then
                                        NumCurve = Convert.ToInt32(DBReader2a.Item("NumCurve"))
                                    End If

                                    chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                    DBReader2a = Nothing
                                Catch ex As Exception
                                Finally
                                    If Not IsNothing(DBReader2a) Then chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                End Try
                            End If

                            For j As Integer = 0 To 1
                                Dim w1 As Double = 0.0#
                                Dim w2 As Double = 0.0#
                                ' w1 and w2 come from the row with the larger Dp1 limit (row 0 on
                                ' a tie) and do not depend on j, so both passes use the same
                                ' target and differ only in the conditions in vntAmb.
                                If mdblLimDp1(0) >= mdblLimDp1(1) Then
                                    w1 = mdblLimDp1(0)
                                    w2 = mdblLimW2(0) * 60
                                Else
                                    w1 = mdblLimDp1(1)
                                    w2 = mdblLimW2(1) * 60
                                End If

                                strSQL2b = "SELECT Count(" & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "]) AS NumCurve"
                                strSQL2c = "SELECT " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumDiPunti & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strCampoNumCoeff2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strw1Curva2 & "]" & ", " & mobjTabCurvePompe.Name & ".[" & strw2Curva2 & "]" & " "
                                strJoin2b = " FROM " & mobjTabAngCoeffPompa.Name & " INNER JOIN " & mobjTabCurvePompe.Name & " ON " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & "=" & mobjTabCurvePompe.Name & ".[" & strCampoAngCurva2 & "]"
                                ' Keeps only the curves whose W2 limit reaches the required flow
                                ' w2; Float2SQL formats the number for the SQL text.
                                strWhere2b = " WHERE ((" & mobjTabCurvePompe.Name & ".[" & strw2Curva2 & "] >= " & modUtility.Float2SQL(w2.ToString) & ") AND (" & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString & "))"

                                DBReader2a = eseguiQuery(strSQL2b & strJoin2b & strWhere2b, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)

                                If Not DBReader2a Is Nothing Then
                                    Dim mintU As Integer = 0
                                    Try
                                        If DBReader2a.Read Then
                                            ' mintU is the number of qualifying curves and fixes
                                            ' the size of every per-curve array below.
                                            mintU = Convert.ToInt32(DBReader2a.Item("NumCurve"))
                                            NumCurve = System.Math.Max(NumCurve, mintU)
                                        End If

                                        chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                        DBReader2a = Nothing
                                    Catch ex As Exception
                                    Finally
                                        If Not IsNothing(DBReader2a) Then chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                    End Try

                                    ' With no curve reaching w2, this row is marked as failed and
                                    ' its result slots keep their zero defaults.
                                    If mintU > 0 Then
                                        DBReader2a = eseguiQuery(strSQL2c & strJoin2b & strWhere2b, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)

                                        If Not DBReader2a Is Nothing Then
                                            Try
                                                Dim mdblMN(1) As Double
                                                Dim mlngMN(1) As Integer
                                                ' Sentinels that any real curve value replaces;
                                                ' mlngMN and mIntIndex stay -1 until a curve is
                                                ' fully evaluated.
                                                mdblMN(0) = 1.0E+20
                                                mdblMN(1) = -1.0E+20
                                                mlngMN(0) = -1
                                                mlngMN(1) = -1

                                                Dim mdblWPoint() As Double
                                                ReDim mdblWPoint(mintU - 1)
                                                Dim mdbl_WMN(mintU - 1) As Double
                                                Dim mdblDP_Point(mintU - 1) As Double

                                                Dim mlngWPw(mintU - 1) As String
                                                Dim mIntIndex(1) As Integer
                                                mIntIndex(0) = -1
                                                mIntIndex(1) = -1
                                                ' Exactly mintU rows are read, the count from the
                                                ' query just run; the Read result is not checked and
                                                ' the query has no ORDER BY, so the row order is
                                                ' whatever the database returns.
                                                For a As Integer = 1 To mintU
                                                    DBReader2a.Read()
                                                    Dim mdblW1 As Double = Convert.ToDouble(DBReader2a.Item(strw1Curva2))
                                                    Dim mdblW2 As Double = Convert.ToDouble(DBReader2a.Item(strw2Curva2))
                                                    Dim mintAngCoeff As Integer = Convert.ToInt32(DBReader2a.Item(strCampoNumCurva2))
                                                    ' The curve label is kept as text and later copied
                                                    ' into the Integer slots used for the reported curve
                                                    ' number.
                                                    mlngWPw(a - 1) = DBReader2a.Item(strCampoNumDiPunti).ToString

                                                    Dim intNumCoeff As Integer = Convert.ToInt32(DBReader2a.Item(strCampoNumCoeff2))
                                                    Dim strCampoAngoloCoeff As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Id, eDatoTabella.NomeCampo).ToString
                                                    Dim strCampoNumCoeff1 As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Pagina, eDatoTabella.NomeCampo).ToString
                                                    Dim strCampoValCoeff As String = mobjTabCoeffPompe.infoTabella(eArcCoeffPompeColl.Valore, eDatoTabella.NomeCampo).ToString

                                                    strSQL2c = "SELECT " & mobjTabCoeffPompe.Name & ".[" & strCampoValCoeff & "]"
                                                    ' Loads the coefficients of the current curve only,
                                                    ' joined back to the pump so that a curve ID
                                                    ' belonging to another pump cannot match.
                                                    strJoin2b = " FROM " & mobjTabAngCoeffPompa.Name & " INNER JOIN (" & mobjTabCurvePompe.Name & " INNER JOIN " & mobjTabCoeffPompe.Name & " ON " & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "] = " & mobjTabCoeffPompe.Name & ".[" & strCampoNumCoeff1 & "]" & ") ON " & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & "=" & mobjTabCurvePompe.Name & ".[" & strCampoAngCurva2 & "]"
                                                    strWhere2b = " WHERE ((" & mobjTabAngCoeffPompa.Name & ".[" & strCampoFK_CodicePompa & "]" & " = " & CodicePompa.ToString & ") AND (" & mobjTabCurvePompe.Name & ".[" & strCampoNumCurva2 & "]" & " = " & mintAngCoeff.ToString & "))"
                                                    Dim strOrderBy As String = " ORDER BY " & mobjTabCoeffPompe.Name & ".[" & strCampoNumCoeff1 & "]" & ", " & mobjTabCoeffPompe.Name & ".[" & strCampoAngoloCoeff & "]"

                                                    Dim DBReader4 As DbDataReader = Nothing
                                                    DBReader4 = eseguiQuery(strSQL2c & strJoin2b & strWhere2b & strOrderBy, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr4)
                                                    If Not DBReader4 Is Nothing Then
                                                        Try
                                                            Dim mdblP() As Double = Nothing

                                                            ' intNumCoeff + 1 values are read, so here the
                                                            ' stored count is taken as the highest power of the
                                                            ' polynomial; if fewer rows exist, the failing read
                                                            ' goes to the Catch below and this curve is skipped.
                                                            ReDim mdblP(intNumCoeff)
                                                            For b As Integer = 0 To intNumCoeff
                                                                DBReader4.Read()
                                                                mdblP(b) = Convert.ToDouble(DBReader4.Item(strCampoValCoeff))
                                                            Next b

                                                            chiudiDataReader(DBReader4, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr4)
                                                            DBReader4 = Nothing

                                                            If Not mdblP Is Nothing Then
                                                                Dim mdblW As Double = w2
                                                                ' Flows below the curve's own W1 limit are raised to
                                                                ' that limit before evaluation, so the curve is
                                                                ' never evaluated to the left of its range.
                                                                If mdblW < mdblW1 Then mdblW = mdblW1

                                                                ' Evaluates P0 + P1*W + P2*W^2 + ... by carrying the
                                                                ' running power in dblWM. For example, P = {5000,
                                                                ' -20, 0.1} at W = 100 gives 5000 - 2000 + 1000 =
                                                                ' 4000, stored as 0.4 after scaling by 0.0001.
                                                                Dim dblDP As Double = mdblP(0)
                                                                Dim dblWM As Double = mdblW
                                                                For k As Integer = 1 To UBound(mdblP)
                                                                    dblDP += mdblP(k) * dblWM
                                                                    dblWM = dblWM * mdblW
                                                                Next
                                                                mdblWPoint(a - 1) = dblDP * 0.0001

                                                                Dim curPompa As New clsPompaCompatibile
                                                                curPompa.blnElettronica = False
                                                                curPompa.lngCodice = CodicePompa
                                                                ' The curve object is built from the raw
                                                                ' coefficients and limits, then converted with the
                                                                ' same 1/60 and 0.0001 factors used elsewhere, so
                                                                ' its intersection comes out in the caller's units.
                                                                curPompa.CalcolaCurva(mdblP, mdblW1, mdblW2, False)
                                                                curPompa.ConvertValues(1 / 60, 0.0001)

                                                                Dim mdblIntersezWNew As Double = 0.0#
                                                                Dim mdblIntersezDPNew As Double = 0.0#
                                                                Dim vntAmb() As Double = {mdblLimW1(j), mdblLimW2(j), mdblLimDp1(j), mdblLimDp2(j), mdblAmbCoeff(j)}
                                                                ' The intersection uses the conditions of row j; its
                                                                ' pressure goes to mdbl_WMN and its flow to
                                                                ' mdblDP_Point, and both stay 0 when there is no
                                                                ' intersection.
                                                                If curPompa.IntersecaCurva(vntAmb, mdblIntersezWNew, mdblIntersezDPNew) Then
                                                                    mdbl_WMN(a - 1) = mdblIntersezDPNew
                                                                    mdblDP_Point(a - 1) = mdblIntersezWNew
                                                                End If

                                                                ' Strict comparisons keep the first curve when two
                                                                ' curves give the same value.
                                                                If mdblWPoint(a - 1) < mdblMN(0) Then
                                                                    mdblMN(0) = mdblWPoint(a - 1)
                                                                    mlngMN(0) = mlngWPw(a - 1)
                                                                    mIntIndex(0) = a - 1
                                                                End If
                                                                If mdblWPoint(a - 1) > mdblMN(1) Then
                                                                    mdblMN(1) = mdblWPoint(a - 1)
                                                                    mlngMN(1) = mlngWPw(a - 1)
                                                                    mIntIndex(1) = a - 1
                                                                End If

                                                                '(a)
                                                                'Sono pronti:
                                                                '- il minimo e il massimo:
                                                                '                                                      mdblMN(0)
                                                                '                                                      mdblMN(1)
                                                                'il loro angolo:
                                                                '                                                      mIntIndex(0)
                                                                '                                                      mIntIndex(1)
                                                                'il punto di ognuno di essi sulla propria curva:
                                                                '                                                      mdblDP_Point(mIntIndex(0)), mdbl_WMN(mIntIndex(0))
                                                                '                                                      mdblDP_Point(mIntIndex(1)), mdbl_WMN(mIntIndex(1))

                                                                If w1 >= mdblMN(1) Then
                                                                    '   se la portata di progetto è maggiore di TUTTI i punti max fra le
                                                                    '   varie curve di un angolo

                                                                    mdblPuntoMinimoCoeffAngolare(j) = mdbl_WMN(mIntIndex(1))
                                                                    ' This block runs after every curve, not once after
                                                                    ' the loop, so the stored result is recomputed from
                                                                    ' the minimum and maximum found so far, and the last
                                                                    ' curve evaluated decides the final values.
                                                                    mdblUCW(j) = mdblDP_Point(mIntIndex(1)) '[kg/min]

                                                                    shtNumCurve_Local(j) = mlngMN(1)
                                                                ElseIf w1 <= mdblMN(0) Then
                                                                    '   se la portata di progetto è minore di TUTTI i punti min fra le
                                                                    '   varie curve di un angolo
                                                                    mdblPuntoMinimoCoeffAngolare(j) = mdbl_WMN(mIntIndex(0))
                                                                    mdblUCW(j) = mdblDP_Point(mIntIndex(0)) '[kg/min]

                                                                    shtNumCurve_Local(j) = mlngMN(0)
                                                                Else

                                                                    'trova i punti delle curve che contengono il punto cercato
                                                                    '(sx e dx)
                                                                    Dim mdblMin As Double = mdblMN(0)
                                                                    ' The first scan moves to the largest value at or
                                                                    ' below w1, and the second to the smallest value at
                                                                    ' or above w1. Because w1 lies strictly between the
                                                                    ' minimum and the maximum, the second scan always
                                                                    ' matches and overwrites the values from the first.
                                                                    ' For example, curve values {0.3, 0.5, 0.8} with w1
                                                                    ' = 0.6 leave 0.5 as mdblMin and take the point and
                                                                    ' label of the 0.8 curve.
                                                                    Dim mlngMin As Integer = mlngMN(0)
                                                                    Dim mdblOldUCW As Double = 0.0#
                                                                    Dim mdblOldUCWmn As Double = 0.0#
                                                                    ' Both scans cover all mintU slots, including slots
                                                                    ' of curves not yet reached, which still hold 0.
                                                                    For k As Integer = 0 To mintU - 1
                                                                        If mdblWPoint(k) >= mdblMin And mdblWPoint(k) <= w1 Then
                                                                            mdblMin = mdblWPoint(k)
                                                                            mlngMin = mlngWPw(k)
                                                                            mdblOldUCW = mdblDP_Point(k)
                                                                            mdblOldUCWmn = mdbl_WMN(k)
                                                                        End If
                                                                    Next
                                                                    Dim mdblMax As Double = mdblMN(1)
                                                                    Dim mlngMax As Integer = mlngMN(1)
                                                                    For k As Integer = 0 To mintU - 1
                                                                        If mdblWPoint(k) <= mdblMax And mdblWPoint(k) >= w1 Then
                                                                            mdblMax = mdblWPoint(k)
                                                                            mlngMax = mlngWPw(k)
                                                                            mdblOldUCW = mdblDP_Point(k)
                                                                            mdblOldUCWmn = mdbl_WMN(k)
                                                                        End If
                                                                    Next
                                                                    mdblPuntoMinimoCoeffAngolare(j) = mdblOldUCWmn
                                                                    mdblUCW(j) = mdblOldUCW '[kg/min]

                                                                    ' The reported curve is the one found by the upper
                                                                    ' scan.
                                                                    shtNumCurve_Local(j) = mlngMax
                                                                End If
                                                                ' The row counts as successful once any curve has
                                                                ' been evaluated, whether or not its intersection
                                                                ' succeeded.
                                                                mblnOK(j) = True
                                                            End If
                                                        Catch ex As Exception
                                                        Finally
                                                            If Not IsNothing(DBReader4) Then chiudiDataReader(DBReader4, mobjTabCoeffPompe.DataBase.DBConnection, blnDBErr4)
                                                        End Try
                                                    End If

                                                Next

                                                ' The curve reader stays open during the per-curve
                                                ' coefficient queries and is closed only after all
                                                ' mintU curves have been read.
                                                chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                                DBReader2a = Nothing
                                            Catch ex As Exception
                                            Finally
                                                If Not IsNothing(DBReader2a) Then chiudiDataReader(DBReader2a, mobjTabCurvePompe.DataBase.DBConnection, blnDBErr2)
                                            End Try
                                        End If
                                    Else
                                        ' Reached only when the filtered count is zero; if the
                                        ' count query returns no reader, the row keeps its default
                                        ' of False.
                                        mblnOK(j) = False
                                    End If
                                End If
                            Next j

                            ' The row with the larger flow is reported, with row 0 winning a tie;
                            ' both intersection outputs receive the same pressure in this path.
                            If mdblUCW(0) >= mdblUCW(1) Then
                                dblNewDp = mdblPuntoMinimoCoeffAngolare(0)
                                dblNewW = mdblUCW(0) '[kg/min]
                                ' CShort throws if the label or count is above 32767; the outer
                                ' Catch then swallows the exception and lngErrore stays 1, with
                                ' the outputs assigned so far left in place.
                                shtNumCurva = CShort(shtNumCurve_Local(0))
                                shtNumCurve = CShort(NumCurve)
                                dblDpIntersez1 = mdblPuntoMinimoCoeffAngolare(0)
                                dblDpIntersez2 = mdblPuntoMinimoCoeffAngolare(0)
                            Else
                                dblNewDp = mdblPuntoMinimoCoeffAngolare(1)
                                dblNewW = mdblUCW(1) '[kg/min]
                                shtNumCurva = CShort(shtNumCurve_Local(1))
                                shtNumCurve = CShort(NumCurve)
                                dblDpIntersez1 = mdblPuntoMinimoCoeffAngolare(1)
                                dblDpIntersez2 = mdblPuntoMinimoCoeffAngolare(1)
                            End If
                            ' One successful row is enough for a return value of 0.
                            lngErrore = IIf(mblnOK(0) Or mblnOK(1), 0, 1)


                        End If
                    End If

                Catch ex As Exception
                Finally
                    ' Closes the first reader only when an exception interrupted the normal close
                    ' above.
                    If Not IsNothing(DBReader1) Then
                        chiudiDataReader(DBReader1, mobjTabAngCoeffPompa.DataBase.DBConnection, blnDBErr)
                    End If
                End Try
            End If
        End If
        ' 0 means at least one candidate row produced a usable point; 1 covers every failure path.
        Return lngErrore
    End Function

    ''' <summary>
    ''' Evaluates every curve at the given flow, picks the lowest and highest curve, computes a
    ''' value for each of the two, and reports whether the given pressure lies between them. Only
    ''' PuntiCurva, WInters, DpInters and InEstremoSup are written; the other ByRef arguments are
    ''' left as passed. The coefficient array must hold each curve's NumCoeff(j) coefficients
    ''' consecutively, in the same order as the limit arrays.
    ''' </summary>
    Private Function ControllaPunto(ByVal dblCurvaCoeff() As Double, ByVal NumCoeff() As Integer, ByVal LimitiW1() As Double, ByVal LimitiW2() As Double, ByRef NumCurvaMin As Integer, ByRef NumCurvaMax As Integer, ByRef FirstCoeffPosMin As Integer, ByRef FirstCoeffPosMax As Integer, ByRef NumCoefficientiMin As Integer, ByRef NumCoefficientiMax As Integer, ByRef InEstremoSup As Boolean, ByRef WInters As Double, ByRef DpInters As Double, ByRef PuntiCurva() As Double, ByVal mdblPortata As Double, ByVal mdblDeltaP As Double) As Boolean

        ' The result stays False unless the pressure falls inside the bracket at the end.
        ControllaPunto = False

        WInters = 0
        DpInters = 0

        Dim mintNumCurvaPM(1) As Integer
        Dim mintFirstCoeffPosPM(1) As Integer
        Dim mintNumCoeffPM(1) As Integer
        '--- Trova il minimo e il massimo dei punti di interesezione delle curve:
        Dim MN(1) As Double
        ' Sentinels that any finite curve value replaces; if every value were NaN, both picks
        ' would stay at curve 0.
        MN(0) = 1.0E+20
        MN(1) = -1.0E+20
        Dim CoeffPos As Integer = 0
        Dim mdblY As Double
        Dim mdblX As Double
        ' The loop count comes from LimitiW1, so NumCoeff and the coefficient array must have an
        ' entry for every curve; a Nothing array throws here, and the caller catches it.
        For j As Integer = 0 To UBound(LimitiW1)
            '--- Calcola la coordinata Y per il punto attuale:
            mdblY = dblCurvaCoeff(CoeffPos)
            mdblX = mdblPortata
            ' Computes c0 + c1*x + c2*x^2 + ... using NumCoeff(j) coefficients. For example, {5,
            ' -0.5, 0.01} at x = 10 gives 5 - 5 + 1 = 1.
            For k As Integer = 1 To NumCoeff(j) - 1
                mdblY += dblCurvaCoeff(CoeffPos + k) * mdblX
                mdblX *= mdblPortata
            Next

            '--- Se la coordinata Y è la minima trovata fino ad ora...:
            If mdblY < MN(0) Then
                '--- ... memorizzala assieme ai relativi parametri:
                mintNumCurvaPM(0) = j
                ' Stores where this curve's coefficients start and how many there are, so the
                ' chosen curve can be evaluated again below without rescanning.
                mintFirstCoeffPosPM(0) = CoeffPos
                mintNumCoeffPM(0) = NumCoeff(j)
                MN(0) = mdblY
            End If
            '--- Se la coordinata Y è la massima trovata fino ad ora...:
            If mdblY > MN(1) Then
                '--- ... memorizzala assieme ai relativi parametri:
                mintNumCurvaPM(1) = j
                mintFirstCoeffPosPM(1) = CoeffPos
                mintNumCoeffPM(1) = NumCoeff(j)
                MN(1) = mdblY
            End If

            ' Advances past this curve's block; the blocks are consecutive, so a wrong count
            ' shifts every later curve.
            CoeffPos += NumCoeff(j)
        Next

        '--- Controllo dei massimi e dei minimi estremi:
        Dim mdblEstremi(1) As Double
        ' The usable flow range runs from the smaller limit of the lowest curve to the larger
        ' limit of the highest curve.
        mdblEstremi(0) = Min(LimitiW1(mintNumCurvaPM(0)), LimitiW2(mintNumCurvaPM(0)))
        mdblEstremi(1) = Max(LimitiW1(mintNumCurvaPM(1)), LimitiW2(mintNumCurvaPM(1)))

        Dim mdblTmp(1) As Double
        For i As Integer = 0 To 1
            ' Inside the range, the value is computed at the given flow; below the range, at the
            ' lower bound; above the range, it is 0. Negative results are raised to 0 in every
            ' case.
            If mdblPortata >= mdblEstremi(0) AndAlso mdblPortata <= mdblEstremi(1) Then
                mdblTmp(i) = dblCurvaCoeff(mintFirstCoeffPosPM(i))
                mdblY = mdblPortata
                For j As Integer = 1 To mintNumCoeffPM(i) - 1
                    mdblTmp(i) += Convert.ToDouble(i) * dblCurvaCoeff(mintFirstCoeffPosPM(i) + j) * mdblY
                    mdblY *= mdblPortata
                Next
                mdblTmp(i) = Max(mdblTmp(i), 0)
            ElseIf mdblPortata < mdblEstremi(0) Then
                mdblTmp(i) = dblCurvaCoeff(mintFirstCoeffPosPM(i))
                mdblY = mdblEstremi(0)
                For j As Integer = 1 To mintNumCoeffPM(i) - 1
                    mdblTmp(i) += Convert.ToDouble(i) * dblCurvaCoeff(mintFirstCoeffPosPM(i) + j) * mdblY
                    mdblY *= mdblEstremi(0)
                Next
                mdblTmp(i) = Max(mdblTmp(i), 0)
            ElseIf mdblPortata > mdblEstremi(1) Then
                mdblTmp(i) = 0

            End If
            '--- Restituisci le coordinate dei punti appena calcolati:
            PuntiCurva(i) = mdblTmp(i)
        Next

        ' Always set to True, whichever branch is taken.
        InEstremoSup = True

        '--- Controllo se esiste l'intersezione fra il punto cercato e le curve:
        WInters = mdblPortata
        '--- Se l'intersezione coincide cn uno degli estremi, questi
        '--- vengono modificati fissando la Y al puntoInters:
        If mdblDeltaP >= mdblTmp(0) AndAlso mdblDeltaP <= mdblTmp(1) Then
            ' Success only when the pressure lies between the two values. For example, with values
            ' {2000, 6000}, a pressure of 4500 returns True with 4500, while 7000 returns False
            ' with 6000.
            DpInters = mdblDeltaP
            ControllaPunto = True
        ElseIf mdblDeltaP < mdblTmp(0) Then
            ' Outside the bracket, the pressure is clamped to the nearer value and the result
            ' stays False.
            DpInters = mdblTmp(0)
        ElseIf mdblDeltaP > mdblTmp(1) Then
            DpInters = mdblTmp(1)
        End If
    End Function
#End Region

End Module
End Namespace

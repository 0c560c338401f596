Imports System.Drawing
Imports System.IO
Imports EcArch
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.Stratigrafia

''' <summary>
''' The calculation jobs on the sample archives (pump duty point, heat-pump COP/GUE and Pu, valve
''' setting, structure U-value and drawing), with results checked by hand.
''' Sample pumps: 101 electronic, curves dp = c0 + c1 W; 201 three speeds, dp[daPa] = c0 - 0.000638 W^2
''' (W [kg/h]), c0 = 1800, 3200, 5000 for the speeds 1, 2, 3.
''' </summary>
Public Class CalcTests

    ' The first curve whose head at the flow reaches the request: speed 2 gives
    ' 3200 - 0.000638 * 720^2 = 2869.26 daPa (speed 1 only 1469.26).
    <Fact>
    Public Sub GetDpPompa_PicksTheLowestCurveThatReachesTheHead()
        Dim strRun As String = TestData.RunFolder
        Dim dblDp As Double, strCurva As String = ""
        Assert.Equal(0, New clsEcArch().GetDpPompa(eArcType.EC, 201, 720, 1500, dblDp, strCurva))
        Assert.Equal(3200 - 0.000638 * 720 ^ 2, dblDp, 6)
        Assert.Equal("2", strCurva)
    End Sub

    ' Asked for more head than any curve gives, the pump answers with its highest curve.
    <Fact>
    Public Sub GetDpPompa_HeadAboveEveryCurveGivesTheHighestCurve()
        Dim strRun As String = TestData.RunFolder
        Dim dblDp As Double, strCurva As String = ""
        Assert.Equal(0, New clsEcArch().GetDpPompa(eArcType.EC, 201, 720, 9000, dblDp, strCurva))
        Assert.Equal(5000 - 0.000638 * 720 ^ 2, dblDp, 6)
        Assert.Equal("3", strCurva)
    End Sub

    ' An electronic pump regulates itself to the requested head.
    <Fact>
    Public Sub GetDpPompa_ElectronicPumpGivesTheRequestedHead()
        Dim strRun As String = TestData.RunFolder
        Dim dblDp As Double, strCurva As String = ""
        Assert.Equal(0, New clsEcArch().GetDpPompa(eArcType.EC, 101, 720, 1500, dblDp, strCurva))
        Assert.Equal(1500, dblDp)
        Assert.Equal("Elettronica", strCurva)
    End Sub

    ' The duty point where the circuit dp = 0.2/144 W^2 [bar, kg/min] meets the speed-2 curve
    ' (the lowest reaching 0.2 bar at 12 kg/min): 0.32 - 0.000638 (60 W)^2 1E-4 = 0.2/144 W^2 gives
    ' W = 14.06 kg/min; the result is the lower end of the 0.01 bracket, on the circuit curve.
    <Fact>
    Public Sub CalcolaDPPompaEx_IntersectsTheCircuitWithThePumpCurve()
        Dim strRun As String = TestData.RunFolder
        Dim dblCurve(,) As Double = {{0, 12, 0.2, 0.2 / 144, 0, 12}, {0, 10, 0.15, 0.15 / 100, 0, 10}}
        Dim dblW, dblDp, dblDp1, dblDp2 As Double, shtCurva, shtCurve As Short
        Assert.Equal(0L, modArchivi.CalcolaDPPompaEx(201, eArcType.EC, dblCurve, dblW, dblDp, dblDp1, dblDp2, shtCurva, shtCurve))
        Dim dblWEsatta As Double = Math.Sqrt(0.32 / (0.2 / 144 + 0.000638 * 3600 * 0.0001))
        Assert.InRange(dblW, dblWEsatta - 0.01, dblWEsatta)
        Assert.Equal(0.2 / 144 * dblW ^ 2, dblDp, 9)
        Assert.Equal(2S, shtCurva)
    End Sub

    ' An electronic pump (group flag Elettronica, a bit) takes the variable-speed branch: the point
    ' 12 kg/min, 0.2 bar lies between its lowest curve's 0.1512 and its highest curve's
    ' (4200 - 0.875 * 720) 1E-4 = 0.357 bar, so it is served as asked.
    <Fact>
    Public Sub CalcolaDPPompaFavSfav_ServesAPointInsideTheElectronicPumpRange()
        Dim strRun As String = TestData.RunFolder
        Dim dblCurve(,) As Double = {{0, 12, 0.2, 0, 0, 0}, {0, 10, 0.15, 0, 0, 0}}
        Dim dblW(1), dblDp(1), dblDp1, dblDp2 As Double, shtCurva(1) As Short, shtCurve As Short
        Assert.Equal(0L, modArchivi.CalcolaDPPompaFavSfav(101, eArcType.EC, dblCurve, dblW, dblDp, dblDp1, dblDp2, shtCurva, shtCurve))
        Assert.Equal(12, dblW(0))
        Assert.Equal(0.2, dblDp(0))
        Assert.Equal(0.357, dblDp1, 9)
    End Sub

    ' Fixed-speed pump 201: both points fall on the speed-2 curve (the lowest reaching 0.2 bar at
    ' 12 kg/min); each point's head on its own circuit k W^2 comes back in its own output:
    ' 0.32 k / (k + 0.000638 * 3600 * 1E-4) = 0.2746 for k = 0.2/144 and 0.2775 for k = 0.15/100.
    <Fact>
    Public Sub CalcolaDPPompaFavSfav_FixedSpeedPumpReturnsEachPointsHead()
        Dim strRun As String = TestData.RunFolder
        Dim dblCurve(,) As Double = {{0, 12, 0.2, 0.2 / 144, 0, 12}, {0, 10, 0.15, 0.15 / 100, 0, 10}}
        Dim dblW(1), dblDp(1), dblDp1, dblDp2 As Double, shtCurva(1) As Short, shtCurve As Short
        Assert.Equal(0L, modArchivi.CalcolaDPPompaFavSfav(201, eArcType.EC, dblCurve, dblW, dblDp, dblDp1, dblDp2, shtCurva, shtCurve))
        Dim a As Double = 0.000638 * 3600 * 0.0001
        Assert.InRange(dblDp1, 0.32 * (0.2 / 144) / (0.2 / 144 + a) - 0.001, 0.32 * (0.2 / 144) / (0.2 / 144 + a))
        Assert.InRange(dblDp2, 0.32 * 0.0015 / (0.0015 + a) - 0.001, 0.32 * 0.0015 / (0.0015 + a))
    End Sub

    ' Heat pump 101 is rated at (2 °C, 35 °C) COP 3.4, Pu 6.97 and at (7, 35) COP
    ' 4.1, Pu 8.2; at (4, 35) the analytic method interpolates: COP 3.68, Pu 7.462.
    <Fact>
    Public Sub GetPompaCaloreCopGuePu_InterpolatesBetweenRatingPoints()
        Dim strRun As String = TestData.RunFolder
        Dim dblCop, dblPu As Double
        Assert.Equal(0, New clsEcArch().GetPompaCaloreCopGuePu(eArcType.EC, 101, 4, 35, dblCop, dblPu))
        Assert.Equal(3.4 + (4.1 - 3.4) * 2 / 5, dblCop, 9)
        Assert.Equal(6.97 + (8.2 - 6.97) * 2 / 5, dblPu, 9)
    End Sub

    ' The simplified method starts from the test point of the element (102: 7 °C, 35 °C, COP 4.05).
    <Fact>
    Public Sub GetPompaCaloreCopGuePu_SimplifiedMethodGivesTheTestPoint()
        Dim strRun As String = TestData.RunFolder
        Dim dblCop, dblPu As Double
        Assert.Equal(0, New clsEcArch().GetPompaCaloreCopGuePu(eArcType.EC, 102, 7, 35, dblCop, dblPu))
        Assert.Equal(4.05, dblCop, 9)
        Assert.Equal(12.1, dblPu, 9)
    End Sub

    ' A source temperature outside the calculated range (cold source from -25 °C) gives no value,
    ' while the call still succeeds.
    <Fact>
    Public Sub GetPompaCaloreCopGuePu_OutsideTheRangeGivesZero()
        Dim strRun As String = TestData.RunFolder
        Dim dblCop As Double = -1, dblPu As Double = -1
        Assert.Equal(0, New clsEcArch().GetPompaCaloreCopGuePu(eArcType.EC, 101, -30, 35, dblCop, dblPu))
        Assert.Equal(0, dblCop)
        Assert.Equal(0, dblPu)
    End Sub

    ' The ranges of the rating points as text for a host.
    <Fact>
    Public Sub GetPompaCaloreCopGuePuRange_GivesTheRatedRanges()
        Dim strRun As String = TestData.RunFolder
        Dim strCop As String = "", strPu As String = ""
        Assert.Equal(0L, modArchivi.GetPompaCaloreCopGuePuRange(eArcType.EC, 101, strCop, strPu))
        Assert.Equal(String.Format("{0} - {1}", 2.79, 4.1), strCop)
        Assert.Equal(String.Format("{0} - {1}", 5.74, 8.2), strPu)
    End Sub

    ' The balancing valve of page 1 whose Kv range holds 1.5 (BIL 15: Kv 1.05 at setting 2,
    ' 1.8 at 3), set to 2 + 0.45 / 0.75 = 2.60.
    <Fact>
    Public Sub CercaValvolaBil_FindsTheValveAndItsSetting()
        Dim strRun As String = TestData.RunFolder
        Dim intValvola As Integer, strPosizione As String = ""
        Assert.Equal(0, New clsEcArch().CercaValvolaBil(eArcType.EC, 1, 1.5, intValvola, strPosizione))
        Assert.Equal(101, intValvola)
        Assert.Equal(String.Format("{0:F2}", 2.6), strPosizione)
    End Sub

    ' No valve of the page reaches the Kv: nothing is chosen.
    <Fact>
    Public Sub CercaValvolaBil_KvBeyondEveryValveFindsNone()
        Dim strRun As String = TestData.RunFolder
        Dim intValvola As Integer, strPosizione As String = "x"
        Assert.Equal(1, New clsEcArch().CercaValvolaBil(eArcType.EC, 1, 20, intValvola, strPosizione))
        Assert.Equal(-1, intValvola)
        Assert.Equal("", strPosizione)
    End Sub

    ' A valve without settings (ball valve 201) cannot be set to a Kv.
    <Fact>
    Public Sub TrovaPosizioneValvola_ValveWithoutSettingsIsRefused()
        Dim strRun As String = TestData.RunFolder
        Dim strPosizione As String = ""
        Assert.Equal(1, New clsEcArch().TrovaPosizioneValvola(eArcType.EC, 201, 5, strPosizione))
        Assert.StartsWith("Non ci sono posizioni", strPosizione)
    End Sub

    ' A floor covering that takes 20 dB off every band (EN ISO 717-2): the reference floor drops from 78 to 58,
    ' so the reduction index is 20 and its spectrum term is the reference floor's own, -11 - (-11) = 0.
    <Fact>
    Public Sub CalcolaLnw_FlatCoveringReductionGivesItsIndexAndNoSpectrumTerm()
        Dim dblLnw As Double, dblCI As Double
        modCalcoli.CalcolaLnw(Enumerable.Repeat(20.0, 16).ToArray(), dblLnw, dblCI, True)
        Assert.Equal(20.0, dblLnw)
        Assert.Equal(0.0, dblCI)
    End Sub

    ' A window 100 x 150 cm, 110 cm below a 40 cm top light (EN ISO 10077-1), frames 10 cm, top-light frame 5 cm,
    ' Ug 1.0, Uf 2.0, psi 0.1: glass 0.72 + 0.27 m2, frame 1.5 - 0.99 = 0.51 m2, edge 2 x (80 + 90) cm = 3.4 m below
    ' and 2 x (90 + 30) cm = 2.4 m above, so Uw = (0.99 + 1.02 + 0.58) / 1.5.
    <Fact>
    Public Sub Uw_WindowWithTopLightTakesTheLowerPartAtItsOwnHeight()
        Dim objDati As New Hashtable From {{eFinestreSerr.dblFinestraTelaio_L, 100.0}, {eFinestreSerr.dblFinestraTelaio_H, 150.0},
            {eFinestreSerr.dblFinestraTelaio_H_f, 110.0}, {eFinestreSerr.blnFinestraTelaioModulare, True}, {eFinestreSerr.dblFinestraTelaio_H_sop, 40.0},
            {eFinestreSerr.dblFinestraTelaio_in_G, 5.0}, {eFinestreSerr.blnUgNoSerr, True}, {eFinestreSerr.Ug_val_user, 1.0},
            {eFinestreSerr.dblFinestraTelaio_in_uf_user, 2.0}, {eFinestreSerr.dblFinestraTelaio_in_psi_user, 0.1}}
        For Each intLato As Integer In {eFinestreSerr.dblFinestraTelaio_in_A, eFinestreSerr.dblFinestraTelaio_in_B, eFinestreSerr.dblFinestraTelaio_in_C, eFinestreSerr.dblFinestraTelaio_in_D}
            objDati(intLato) = 10.0
        Next
        Assert.Equal(3.4, modCalcoli.Lg_f(objDati, True), 6)
        Assert.Equal(2.59 / 1.5, modCalcoli.Uw(objDati), 6)
    End Sub

    ' U of the sample wall 101 from its four layers (EN ISO 6946: Rsi 0.13, Rse 0.04).
    <Fact>
    Public Sub Trasmittanza_OfAWallFromItsLayers()
        Dim strRun As String = TestData.RunFolder
        Dim dblU As Double = -1, dblUSoff As Double = -1, dblUPav As Double = -1
        modStratigrafia.Trasmittanza(101, eArcType.EC, modConstants.eFamStrutture.Pareti, CalcoliStratigrafia.eTipoTrasm.Generico, dblU, dblUSoff, dblUPav)
        Assert.Equal(1 / (0.13 + 0.015 / 0.7 + 0.3 / 0.21 + 0.1 / 0.036 + 0.01 / 0.7 + 0.04), dblU, 5)
        Assert.Equal(-1, dblUSoff)
    End Sub

    ' A two-layer wall (block 300 mm, EPS 100 mm) saved to the user archive and computed
    ' again from the layers read back.
    <Fact>
    Public Sub SaveStrutturaSuArchivi_TwoLayerWallKeepsItsUValue()
        Dim strRun As String = TestData.RunFolder
        Dim lstStrati As New EcBindingList(Of Strato)
        For Each objStrato As Strato In modStratigrafia.creaListaStrati(101, eArcType.EC)
            If objStrato.NumStrato = 2 OrElse objStrato.NumStrato = 3 Then lstStrati.Add(objStrato)
        Next
        Assert.True(modArchivi.InsertDato(eArcDB.Strutture, eArcTable.Gruppi, New Hashtable From {{0, 1}, {-1, 1}, {2, "Pareti utente"}, {3, 1}}))
        Dim hstStruttura As New Hashtable From {{1, 1}, {2, "Parete a due strati"}}
        Assert.True(modStratigrafia.SaveStrutturaSuArchivi(1, hstStruttura, CalcoliStratigrafia.eTipoElem.Parete, 400, lstStrati))
        Dim dblU, dblUSoff, dblUPav As Double
        modStratigrafia.Trasmittanza(CInt(hstStruttura(0)), eArcType.US, modConstants.eFamStrutture.Pareti, CalcoliStratigrafia.eTipoTrasm.Generico, dblU, dblUSoff, dblUPav)
        Assert.Equal(1 / (0.13 + 0.3 / 0.21 + 0.1 / 0.036 + 0.04), dblU, 5)
    End Sub

    ' A slab is computed twice, as a ceiling (flow up, Rsi 0.10) and as a floor (flow down, Rsi
    ' 0.17), with the inner resistance on both sides.
    <Fact>
    Public Sub Trasmittanza_OfASlabGivesCeilingAndFloorValues()
        Dim strRun As String = TestData.RunFolder
        Dim dblU As Double = -1, dblUSoff, dblUPav As Double
        modStratigrafia.Trasmittanza(201, eArcType.EC, modConstants.eFamStrutture.Solette, CalcoliStratigrafia.eTipoTrasm.Generico, dblU, dblUSoff, dblUPav)
        Dim dblStrati As Double = 0.06 / 1.4 + 0.08 / 0.026 + 0.2 / 2.3
        Assert.Equal(1 / (0.2 + dblStrati), dblUSoff, 5)
        Assert.Equal(1 / (0.34 + dblStrati), dblUPav, 5)
        Assert.Equal(-1, dblU)
    End Sub

End Class

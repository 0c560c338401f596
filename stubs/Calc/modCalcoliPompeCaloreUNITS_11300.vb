' Stand-in for the outside heat-pump calculation module that the code uses as
' Valvano.modCalcoliPompeCaloreUNITS_11300 (UNI/TS 11300-4): the COP/GUE and power matrix over the
' cold- and hot-source temperatures built from the reference conditions (CONDRIF rows), the
' reference temperatures of the analytic method, and the part-load factors.

Namespace Valvano

    Public NotInheritable Class modCalcoliPompeCaloreUNITS_11300
        Private Sub New()
        End Sub

#Region " Tipi "
        ''' <summary>Kind of heat pump (group field TipoPompaCalore, 0-2). Several names per kind.</summary>
        Public Enum eTipoPompaCalore11300
            ''' <summary>Electric compressor: COP.</summary>
            ePompaCaloreElettrica = 0
            eElettricoACx = 0
            MotoreElettrico = 0
            ariaFredda = 0
            ''' <summary>Absorption, heat-driven: GUE.</summary>
            ePompaCaloreAssorbimento = 1
            eAssorbimento = 1
            MotoreTermico = 1
            ariaAcqua = 1
            ''' <summary>Compressor driven by a combustion engine: GUE.</summary>
            ePompaCaloreEndotermica = 2
            eEndotermico = 2
            MotoreEndotermico = 2
            endotermica = 2
        End Enum

        ''' <summary>Operating mode (group field ModoFunz): 1 reversible.</summary>
        Public Enum eModFunzPompaCalore11300
            eReversibile = 1
        End Enum

        ''' <summary>Cold source (group field TipoSorgenteFredda, 0-7).</summary>
        Public Enum eTipoSorgenteFredda11300
            eAriaEsterna = 0
            eAriaEstrazione = 1
            eAcquaFalda = 2
            eAcquaSuperficiale = 3
            eAcquaReflua = 4
            eTerrenoSondeOrizzontali = 5
            eTerrenoSondeVerticali = 6
            eAcquaGlicolata = 7
        End Enum

        ''' <summary>Hot side used for the reference temperatures.</summary>
        Public Enum eTipoSorgenteCalda11300
            eAria = 0
            eAria20 = 1
            eAcqua = 2
            eAcqua35 = 3
            eAcqua45 = 4
            eRete = 5
        End Enum

        ''' <summary>Group field TipoSorgenteCalda: 0 outdoor/air side, 1 internal water side.</summary>
        Public Enum eTipoSorgenteEsternaInterna
            eEsterna = 0
            eSorgenteInterna = 1
        End Enum

        <Flags()> _
        Public Enum eSupportedServices
            Heating = 1
            DomHotWaterProd = 2
        End Enum

        ''' <summary>One reference condition: source temperatures [°C], COP or GUE, power Pu [kW].</summary>
        Public Class clsCondRif
            Public Property TempSorgFredda As Integer
            Public Property TempSorgCalda As Integer
            Public Property CopeGue As Double
            Public Property Pu As Double
            Public Property EditPotAssorbita As Boolean
        End Class
#End Region

#Region " Matrice COP/GUE - Pu "
        ' m(θf - TEMP_FREDDA_MIN, θc - TEMP_CALDA_MIN, k), 1 °C steps; k = 0 COP/GUE, 1 Pu, 2 other uses
        Private Const TEMP_FREDDA_MIN As Integer = -25
        Private Const TEMP_FREDDA_MAX As Integer = 40
        Private Const TEMP_CALDA_MIN As Integer = 15
        Private Const TEMP_CALDA_MAX As Integer = 80
        Private Const T0 As Double = 273.15

        ''' <summary>A zero matrix over θf -25..40 °C, θc 15..80 °C and the three indicators.</summary>
        Public Shared Sub initMatriceCopGuePu(ByRef rdblMatrice As Double(,,))
            ReDim rdblMatrice(TEMP_FREDDA_MAX - TEMP_FREDDA_MIN, TEMP_CALDA_MAX - TEMP_CALDA_MIN, 2)
        End Sub

        ''' <summary>
        ''' Analytic method: COP/GUE and Pu at every temperature pair from the reference
        ''' conditions. Inside the tested range they are interpolated linearly between the tested
        ''' points (first along θf at each tested θc, then along θc); outside it the exergetic
        ''' efficiency (COP / Carnot COP) of the nearest edge point is kept, and so is its absorbed
        ''' power (Pu / COP). For an absorption pump the Carnot value uses the generator
        ''' temperature vdblTempGeneratore [°C] when it is above θc.
        ''' </summary>
        Public Shared Sub calcolaCopGuePuAnalitico(ByVal veTipo As eTipoPompaCalore11300, ByVal vlstCondRif As EcBindingList(Of clsCondRif), _
                                                   ByVal vdblTempGeneratore As Double, ByRef rdblMatrice As Double(,,))
            riempiMatrice(veTipo, vlstCondRif, vdblTempGeneratore, rdblMatrice)
        End Sub

        ''' <summary>Simplified method: the same rule from the single test condition.</summary>
        Public Shared Sub calcolaCopGuePuSemplificato(ByVal veTipo As eTipoPompaCalore11300, ByVal vobjCondRif As clsCondRif, _
                                                      ByVal vdblTempGeneratore As Double, ByRef rdblMatrice As Double(,,))
            riempiMatrice(veTipo, New List(Of clsCondRif) From {vobjCondRif}, vdblTempGeneratore, rdblMatrice)
        End Sub

        ''' <summary>Engine-driven pump: GUE and thermal power as the analytic method; no other uses.</summary>
        Public Shared Sub calcolaCopGuePuAnalitico_endotermico(ByVal vlstCondRif As EcBindingList(Of clsCondRif), ByRef rdblMatrice As Double(,,))
            riempiMatrice(eTipoPompaCalore11300.endotermica, vlstCondRif, 0, rdblMatrice)
        End Sub

        Private Shared Function Carnot(ByVal veTipo As eTipoPompaCalore11300, ByVal vdblθf As Double, ByVal vdblθc As Double, ByVal vdblθg As Double) As Double
            Dim dblTf As Double = vdblθf + T0, dblTc As Double = vdblθc + T0, dblTg As Double = vdblθg + T0
            If dblTc <= dblTf Then Return 0
            If veTipo = eTipoPompaCalore11300.eAssorbimento AndAlso dblTg > dblTc Then
                Return dblTc * (dblTg - dblTf) / (dblTg * (dblTc - dblTf))
            End If
            Return dblTc / (dblTc - dblTf)
        End Function

        ''' <summary>Linear interpolation in sorted points (x, y), held constant past the ends.</summary>
        Private Shared Function Interpola(ByVal vlstPunti As List(Of KeyValuePair(Of Double, Double)), ByVal vdblX As Double) As Double
            If vdblX <= vlstPunti(0).Key Then Return vlstPunti(0).Value
            For i As Integer = 1 To vlstPunti.Count - 1
                If vdblX <= vlstPunti(i).Key Then
                    Dim p0 As KeyValuePair(Of Double, Double) = vlstPunti(i - 1), p1 As KeyValuePair(Of Double, Double) = vlstPunti(i)
                    Return p0.Value + (p1.Value - p0.Value) * (vdblX - p0.Key) / (p1.Key - p0.Key)
                End If
            Next
            Return vlstPunti(vlstPunti.Count - 1).Value
        End Function

        ''' <summary>Value at (θf, θc) inside the tested range: along θf at each tested θc, then along θc.</summary>
        Private Shared Function InterpolaPunti(ByVal vlstPunti As List(Of clsCondRif), ByVal vdblθf As Double, ByVal vdblθc As Double, _
                                               ByVal vfnValore As Func(Of clsCondRif, Double)) As Double
            Dim lstPerθc As New List(Of KeyValuePair(Of Double, Double))
            For Each intθc As Integer In vlstPunti.Select(Function(p) p.TempSorgCalda).Distinct().OrderBy(Function(t) t)
                Dim intC As Integer = intθc
                Dim lstLungoθf As List(Of KeyValuePair(Of Double, Double)) = vlstPunti.Where(Function(p) p.TempSorgCalda = intC) _
                    .OrderBy(Function(p) p.TempSorgFredda) _
                    .Select(Function(p) New KeyValuePair(Of Double, Double)(p.TempSorgFredda, vfnValore(p))).ToList()
                lstPerθc.Add(New KeyValuePair(Of Double, Double)(intθc, Interpola(lstLungoθf, vdblθf)))
            Next
            Return Interpola(lstPerθc, vdblθc)
        End Function

        Private Shared Sub riempiMatrice(ByVal veTipo As eTipoPompaCalore11300, ByVal vlstCondRif As IEnumerable(Of clsCondRif), _
                                         ByVal vdblθg As Double, ByRef rdblMatrice As Double(,,))
            If rdblMatrice Is Nothing OrElse vlstCondRif Is Nothing Then Exit Sub
            ' only the conditions that carry a COP/GUE are tested points
            Dim lstPunti As List(Of clsCondRif) = vlstCondRif.Where(Function(p) p IsNot Nothing AndAlso p.CopeGue > 0).ToList()
            If lstPunti.Count = 0 Then Exit Sub
            Dim dblθfMin As Double = lstPunti.Min(Function(p) p.TempSorgFredda), dblθfMax As Double = lstPunti.Max(Function(p) p.TempSorgFredda)
            Dim dblθcMin As Double = lstPunti.Min(Function(p) p.TempSorgCalda), dblθcMax As Double = lstPunti.Max(Function(p) p.TempSorgCalda)

            For i As Integer = 0 To rdblMatrice.GetUpperBound(0)
                Dim dblθf As Double = TEMP_FREDDA_MIN + i
                For j As Integer = 0 To rdblMatrice.GetUpperBound(1)
                    Dim dblθc As Double = TEMP_CALDA_MIN + j
                    Dim dblθfBordo As Double = Math.Min(Math.Max(dblθf, dblθfMin), dblθfMax)
                    Dim dblθcBordo As Double = Math.Min(Math.Max(dblθc, dblθcMin), dblθcMax)
                    Dim dblCop As Double = InterpolaPunti(lstPunti, dblθfBordo, dblθcBordo, Function(p) p.CopeGue)
                    Dim dblPu As Double = InterpolaPunti(lstPunti, dblθfBordo, dblθcBordo, Function(p) p.Pu)
                    If dblθfBordo <> dblθf OrElse dblθcBordo <> dblθc Then
                        Dim dblCarnotBordo As Double = Carnot(veTipo, dblθfBordo, dblθcBordo, vdblθg)
                        Dim dblCarnot As Double = Carnot(veTipo, dblθf, dblθc, vdblθg)
                        If dblCarnotBordo > 0 AndAlso dblCarnot > 0 AndAlso dblCop > 0 Then
                            Dim dblCopEst As Double = dblCop * dblCarnot / dblCarnotBordo
                            dblPu = dblPu * dblCopEst / dblCop
                            dblCop = dblCopEst
                        Else
                            dblCop = 0
                            dblPu = 0
                        End If
                    End If
                    rdblMatrice(i, j, 0) = dblCop
                    rdblMatrice(i, j, 1) = dblPu
                Next
            Next
        End Sub
#End Region

#Region " Temperature di riferimento del metodo analitico "
        ''' <summary>
        ''' The reference temperatures [°C] of the analytic grid: rdblθf by the cold source (at
        ''' most four), rdblθc by the hot side (at most three).
        ''' </summary>
        Public Shared Sub GetTempFreddeCaldeCalcoloAnaliticoCOP_GUE(ByVal veSorgFredda As eTipoSorgenteFredda11300, ByVal veSorgCalda As eTipoSorgenteCalda11300, _
                                                                   ByVal vuintServizi As UInteger, ByRef rdblθf As Double(), ByRef rdblθc As Double())
            Select Case veSorgFredda
                Case eTipoSorgenteFredda11300.eAriaEsterna : rdblθf = {-7, 2, 7, 12}
                Case eTipoSorgenteFredda11300.eAriaEstrazione : rdblθf = {20}
                Case eTipoSorgenteFredda11300.eAcquaFalda, eTipoSorgenteFredda11300.eAcquaSuperficiale : rdblθf = {5, 10, 15}
                Case eTipoSorgenteFredda11300.eAcquaReflua : rdblθf = {10, 15, 20}
                Case eTipoSorgenteFredda11300.eTerrenoSondeOrizzontali : rdblθf = {-5, 0, 5}
                Case Else : rdblθf = {-5, 0, 5, 10}
            End Select
            Select Case veSorgCalda
                Case eTipoSorgenteCalda11300.eAria, eTipoSorgenteCalda11300.eAria20 : rdblθc = {20}
                Case eTipoSorgenteCalda11300.eAcqua45, eTipoSorgenteCalda11300.eRete : rdblθc = {45, 55}
                Case Else : rdblθc = {35, 45, 55}
            End Select
        End Sub
#End Region

#Region " Fattori di carico parziale "
        ' load factors of the ten EER fields: 100, 75, 50, 25, 20, 15, 10, 5, 2, 1 %
        Private Shared ReadOnly mdblCaricoEER() As Double = {1, 0.75, 0.5, 0.25, 0.2, 0.15, 0.1, 0.05, 0.02, 0.01}

        ''' <summary>Part-load efficiency of an on-off cycle below full modulation (EN 14825): CR / (Cd CR + 1 - Cd).</summary>
        Private Shared Function FattoreCiclo(ByVal vdblCR As Double, ByVal vdblCd As Double) As Double
            Return vdblCR / (vdblCd * vdblCR + 1 - vdblCd)
        End Function

        ''' <summary>
        ''' EER at load step vintIndice (0-9 = 100 % .. 1 %) from the EER at 25 %: below 25 % the
        ''' unit cycles, CR = load / 0.25, degradation Cd 0.25 on the outdoor-air side (eEsterna)
        ''' and 0.9 on the water side (EN 14825 defaults); at 25 % and above the 25 % value.
        ''' </summary>
        Public Shared Function CalcPrestEER(ByVal vintIndice As Integer, ByVal vdblEER25 As Double, ByVal veSorgente As eTipoSorgenteEsternaInterna) As Double
            Dim dblF As Double = mdblCaricoEER(vintIndice)
            If dblF >= 0.25 Then Return vdblEER25
            Dim dblCd As Double = If(veSorgente = eTipoSorgenteEsternaInterna.eEsterna, 0.25, 0.9)
            Return vdblEER25 * FattoreCiclo(dblF / 0.25, dblCd)
        End Function

        ''' <summary>
        ''' Correction factor of the efficiency at load step vintIndice (0-9 = 10 % .. 100 %): 1 down
        ''' to the minimum modulation vdblFmin, below it on-off cycling with CR = load / Fmin and
        ''' Cd 0.9. The operating mode does not change the factor.
        ''' </summary>
        Public Shared Function CalcCd(ByVal veModo As eModFunzPompaCalore11300, ByVal vintIndice As Integer, ByVal vdblFmin As Double) As Double
            Dim dblF As Double = (vintIndice + 1) / 10.0
            If vdblFmin <= 0 OrElse dblF >= vdblFmin Then Return 1
            Return FattoreCiclo(dblF / vdblFmin, 0.9)
        End Function
#End Region

    End Class

End Namespace

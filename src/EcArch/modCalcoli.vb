' Holds the numeric routines for pipes, thermal conductivity, flow, pressure drop and Kv, the
' single-number acoustic indices of 16-band spectra, and window thermal transmittance. The window
' routines read a Hashtable keyed by eFinestreSerr values. Uw gets Ug from Ug or Ug_telaio and
' feeds it to Uw_telaio, which area-weights glass, frame and edge terms taken from the Ag, Af, Lg
' and Aw helpers. The acoustic routines each run a one-decibel-step search of a shifted reference
' table, and the adaptation terms then reuse that index. The Sub overloads call them in that
' order, so the search runs once per spectrum.
Imports System.Math
Imports EcArch.modConstants
Imports Valvano.Stratigrafia.CalcoliStratigrafia

Namespace EcArch
Module modCalcoli

#Region "Costanti"

#End Region

#Region "Enumerativi"


#End Region

#Region "Funzioni Pubbliche"

  ''' <summary>
  ''' Wall thickness is half the difference of the two diameters, in whatever unit they share; for
  ''' example 60 and 50 give 5.
  ''' </summary>
  Friend Function calcSpessTubo(ByVal vsngDiamEst As Single, _
                                ByVal vsngDiamInt As Single) As Single

    Return (vsngDiamEst - vsngDiamInt) / 2
  End Function

  ''' <summary>
  ''' The inner diameter is divided by 100 and halved, then squared and multiplied by π·10; for
  ''' example 20 gives π·10·0.1² ≈ 0.314.
  ''' </summary>
  Friend Function calcVolLinTubo(ByVal vsngDiamInt As Single) As Single

    Return Math.PI * 10 * (vsngDiamInt / 100 / 2) ^ 2
  End Function

  ''' <summary>
  ''' Density times the ring area, with both diameters divided by 1000 before squaring. Unlike
  ''' calcolaMassaLineica it takes the outer diameter before the inner one, and it has no zero
  ''' guard.
  ''' </summary>
  Friend Function calcMassaLinTubo(ByVal vsngMassaVol As Single, _
                                   ByVal vsngDiamEst As Single, _
                                   ByVal vsngDiamInt As Single) As Single

    Return vsngMassaVol * (Math.PI * (vsngDiamEst / 1000 / 2) ^ 2 - _
                          Math.PI * (vsngDiamInt / 1000 / 2) ^ 2)
  End Function

  ''' <summary>
  ''' Same ring-area formula in the π/4·(De² − Di²) form, giving the same value as calcMassaLinTubo.
  ''' For density 7850, De 60 and Di 50: π/4·(0.0036 − 0.0025)·7850 ≈ 6.78. The argument order is
  ''' inner diameter, then outer diameter.
  ''' </summary>
  Friend Function calcolaMassaLineica(ByVal vdblMassaVol As Double, _
                                      ByVal vsngDiamInt As Single, _
                                      ByVal vsngDiamEst As Single) As Single
    Dim sngMassaLin As Single = 0
    ' Returns 0 when the density is 0, when the two diameters are equal, or when either diameter
    ' is 0. A negative ring area (Di > De) is not filtered and gives a negative mass.
    If (Not vdblMassaVol = 0) And _
       (Not vsngDiamEst = vsngDiamInt) And _
       Not (vsngDiamEst = 0 Or vsngDiamInt = 0) Then
      sngMassaLin = (Math.PI / 4) * _
                    ((vsngDiamEst / 1000.0) ^ 2 - _
                     (vsngDiamInt / 1000.0) ^ 2) * _
                    vdblMassaVol
    End If
    Return sngMassaLin
  End Function

  ''' <summary>
  ''' Transmittance takes priority over resistance: a positive vsngTrasmittanza uses the first
  ''' branch even when a resistance is also given. Each failing case shows a modal message box and
  ''' returns 0, so this must run where a UI can show a dialog.
  ''' </summary>
  Friend Function calcolaConduttivita(ByVal vsngSpessore As Single, _
                                      ByVal vsngTrasmittanza As Single, _
                                      ByVal vsngResistenza As Single) As Single
    If vsngTrasmittanza > 0 Then
      If vsngSpessore > 0 Then
        ' The thickness is multiplied by 0.001 before use; for example transmittance 2 and
        ' thickness 200 give 0.4.
        Return vsngTrasmittanza * (vsngSpessore * 0.001)
      Else
        MsgBox(My.Resources.strCalcoliErr01, _
               MsgBoxStyle.Exclamation, _
               My.Resources.strMsgboxTitle)
      End If
    ElseIf vsngResistenza > 0 Then
      ' Reached only when the transmittance is not positive and the resistance is. For example
      ' thickness 200 and resistance 0.5 give 0.2 / 0.5 = 0.4.
      Return (vsngSpessore * 0.001) / vsngResistenza
    Else
      MsgBox(My.Resources.strCalcoliErr02, _
             MsgBoxStyle.Exclamation, _
             My.Resources.strMsgboxTitle)
    End If
    Return 0
  End Function


#Region "DP,G,Kv"

  ''' <summary>
  ''' Works internally in m³/h and bar, with ΔP = (G / Kv)². For example G 2000 kg/h becomes 2 m³/h;
  ''' with Kv 4 that is 0.25 bar, which is returned as 25000 Pa.
  ''' </summary>
  Friend Function calcolaDP(ByVal vdblKv As Double, _
                            ByVal vdblG As Double, _
                            ByVal veG_UM As ePortataUM, _
                            ByVal veDpUM As eDpUM) As Double

    Select Case veG_UM
      ' kg/h is turned into m³/h by dividing by 1000, which treats 1000 kg as one cubic metre.
      Case ePortataUM.kg_h 'da kg/h --> m3/h
        vdblG = vdblG / 1000
      Case ePortataUM.m3_h 'da m3/h --> m3/h
      ' An unknown flow unit zeroes the flow, so the result becomes 0 rather than raising an
      ' error.
      Case Else
        vdblG = 0
    End Select

    calcolaDP = 0
    ' A Kv of 0 leaves the result at 0 instead of dividing by zero.
    If Not vdblKv = 0 Then
      calcolaDP = (vdblG ^ 2) / (vdblKv ^ 2)
    End If

    Select Case veDpUM
      Case eDpUM.Pa 'da bar --> Pa
        calcolaDP *= 100000
      Case eDpUM.daPa 'da bar --> daPa
        calcolaDP *= 10000
      Case eDpUM.bar
      ' An unknown pressure unit also returns 0, even after a valid computation.
      Case Else
        calcolaDP = 0
    End Select
  End Function

  ''' <summary>
  ''' Inverse of calcolaDP: G = Kv·√ΔP, with ΔP first brought to bar and G computed in m³/h. For
  ''' example 25000 Pa is 0.25 bar; with Kv 4 that gives 2 m³/h, returned as 2000 kg/h.
  ''' </summary>
  Friend Function calcolaPortata(ByVal vdblKv As Double, _
                                 ByVal vdblDP As Double, _
                                 ByVal veDpUM As eDpUM, _
                                 ByVal veG_UM As ePortataUM) As Double
    Select Case veDpUM
      Case eDpUM.Pa 'da Pa --> bar
        vdblDP /= 100000
      Case eDpUM.daPa 'da daPa --> bar
        vdblDP /= 10000
      Case eDpUM.bar
      Case Else

        vdblDP = 0
    End Select

    calcolaPortata = 0
    ' Zero or negative pressure drops give 0, so Math.Sqrt is never called on a negative value.
    If vdblDP > 0 Then
      calcolaPortata = vdblKv * Math.Sqrt(vdblDP)
    End If

    'vdblG è in m3/h
    Select Case veG_UM
      Case ePortataUM.kg_h 'da m3/h --> kg/h
        calcolaPortata *= 1000
      Case ePortataUM.m3_h
      Case Else
        calcolaPortata = 0
    End Select

  End Function

  ''' <summary>
  ''' Kv = G / √ΔP, after the same unit conversions as calcolaDP and calcolaPortata, so the three
  ''' functions round-trip: 0.25 bar and 2 m³/h give 4.
  ''' </summary>
  Friend Function calcolaKV(ByVal vdblDP As Double, _
                            ByVal vdblG As Double, _
                            ByVal veDpUM As eDpUM, _
                            ByVal veG_UM As ePortataUM) As Double
    Select Case veDpUM
      Case eDpUM.Pa 'da Pa --> bar
        vdblDP /= 100000
      Case eDpUM.daPa 'da daPa --> bar
        vdblDP /= 10000
      Case eDpUM.bar
      Case Else
        vdblDP = 0
    End Select

    Select Case veG_UM
      Case ePortataUM.kg_h
        vdblG /= 1000
      Case ePortataUM.m3_h
      Case Else
        vdblG = 0
    End Select

    ' A non-positive ΔP, including one zeroed by an unknown unit, returns 0.
    If vdblDP > 0 Then
      Return vdblG / Math.Sqrt(vdblDP)
    Else
      Return 0
    End If
  End Function

  ''' <summary>
  ''' Unit-free overload that returns a Single. It is algebraically G / (10·√ΔP); for example ΔP 1
  ''' and G 10 give 1 / √(100·0.01) = 1. The initial −1 is always overwritten, and a zero in either
  ''' input returns 0.
  ''' </summary>
  Friend Function calcolaKV(ByVal vdblDP As Single, _
                            ByVal vdblG As Double) As Single
    Dim sngKv As Single = -1

    If Not vdblDP = 0 And Not vdblG = 0 Then
      '1 / RADQ(100 * DP / G ^ 2) 
      sngKv = 1 / Math.Sqrt(100 * (vdblDP / vdblG ^ 2))
    Else
      sngKv = 0
    End If
    Return sngKv
  End Function

  ''' <summary>
  ''' Generic resistance coefficient K = ΔP / G^N; for example ΔP 8, G 2 and N 3 give 1. When G^N is
  ''' exactly 0, it returns 0 instead of dividing.
  ''' </summary>
  Friend Function calcolaK(ByVal vdblDP As Double, _
                           ByVal vdblG As Double, _
                           ByVal vdblN As Double) As Double
    Dim lngK As Double = -1
    Dim lngTempNval As Double = 0

    lngTempNval = vdblG ^ vdblN
    If Not lngTempNval = 0 Then
      lngK = vdblDP / lngTempNval
    Else
      lngK = 0
    End If

    Return lngK
  End Function

  ''' <summary>
  ''' Quadratic case used by default: K = ΔP / G².
  ''' </summary>
  Friend Function calcolaK(ByVal vdblDP As Double, _
                           ByVal vdblG As Double) As Double
    Return calcolaK(vdblDP, vdblG, 2)
  End Function

#End Region

#Region "Indice Acustico"

  ''' <summary>
  ''' Finds the whole-decibel shift of the 16-value reference table for which the mean unfavourable
  ''' deviation (reference above measurement) stays strictly below 2. It returns element 7 of the
  ''' table plus that shift. For a flat spectrum of 50 the search starts at −6; the mean is 1.625 at
  ''' −2 and 2.1875 at −1, so −2 is kept and the result is 52 − 2 = 50.
  ''' </summary>
  Friend Function CalcolaRw(ByVal vadblR() As Double) As Double
    ' Nothing and arrays with fewer than 16 entries raise an Exception with a resource message;
    ' entries past index 15 are ignored.
    If vadblR Is Nothing Then Throw New Exception(My.Resources.strAcusticaErr01)

    If vadblR.Length < 16 Then Throw New Exception(My.Resources.strAcusticaErr02)

    Dim adblCurvaRiferimentoR() As Double = _
    New Double() {33.0, 36.0, 39.0, 42.0, 45.0, 48.0, 51.0, 52.0, 53.0, 54.0, 55.0, 56.0, 56.0, 56.0, 56.0, 56.0}

    ' Sentinels wider than any realistic level, so the first band always replaces them in the
    ' Min/Max scan.
    Dim dblMinRef As Double = 10000000000.0
    Dim dblMaxRef As Double = -10000000000.0
    Dim dblMinMis As Double = 10000000000.0
    Dim dblMaxMis As Double = -10000000000.0

    For lngCanale As Integer = 0 To 15
      dblMinRef = Min(dblMinRef, adblCurvaRiferimentoR(lngCanale))
      dblMaxRef = Max(dblMaxRef, adblCurvaRiferimentoR(lngCanale))
      dblMinMis = Min(dblMinMis, vadblR(lngCanale))
      dblMaxMis = Max(dblMaxMis, vadblR(lngCanale))
    Next

    'Determina il margine di negatività consentito
    Dim dblMarginMin As Double = -(dblMaxRef - Truncate(dblMinMis))
    ' The starting shift puts the table's top value at the truncated lowest measured level, so the
    ' first tried curve lies entirely at or below every measured band. Truncate cuts toward zero,
    ' so a negative minimum rises to the next integer up.
    Dim dblMin As Double = 1.0E+20
    Dim lngBestOffset As Double = 0
    ' Shifts upward one decibel at a time until even the lowest table value passes the highest
    ' measured level; beyond that point every band is unfavourable.
    While (dblMinRef + dblMarginMin <= dblMaxMis)
      'Calcola somma delle differenze
      Dim dblSumDiff As Double = 0
      For lngCanale As Integer = 0 To 15
        ' Only bands where the shifted reference exceeds the measurement count; bands above the
        ' curve contribute 0 rather than offsetting deficits.
        dblSumDiff += Max(0, adblCurvaRiferimentoR(lngCanale) + dblMarginMin - vadblR(lngCanale))
      Next
      dblSumDiff /= 16.0
      ' The value kept is 2 minus the mean deviation. The mean never decreases as the curve rises,
      ' so the smallest positive value belongs to the highest shift whose mean is still under 2. A
      ' mean of exactly 2 gives 0 and is rejected.
      dblSumDiff = 2.0 - dblSumDiff

      If dblSumDiff > 0 Then
        If dblSumDiff < dblMin Then
          dblMin = dblSumDiff
          lngBestOffset = dblMarginMin
        End If
      End If
      dblMarginMin += 1
    End While

    ' If no shift ever yields a positive value, lngBestOffset stays 0 and the unshifted element 7
    ' is returned.
    Return adblCurvaRiferimentoR(7) + lngBestOffset
  End Function
  ''' <summary>
  ''' Convenience overload that runs the full Rw search first; call the two-argument form when Rw is
  ''' already known to avoid repeating it.
  ''' </summary>
  Friend Function CalcolaTermAdattC(ByVal vadblR() As Double) As Double
    Return CalcolaTermAdattC(vadblR, CalcolaRw(vadblR))
  End Function
  ''' <summary>
  ''' C = round(−10·log10 Σ 10^((c_i − R_i)/10)) − Rw, over the 16 bands. For a flat spectrum of 50
  ''' with Rw 50 the energy term is about 49.99, which rounds to 50, so C is 0.
  ''' </summary>
  Friend Function CalcolaTermAdattC(ByVal vadblR() As Double, ByVal vdblRw As Double) As Double
    If vadblR Is Nothing Then Throw New Exception(My.Resources.strAcusticaErr01)

    If vadblR.Length < 16 Then Throw New Exception(My.Resources.strAcusticaErr02)

    Dim adblC() As Double = _
      New Double() {-29.0, -26.0, -23.0, -21.0, -19.0, -17.0, -15.0, -13.0, -12.0, -11.0, -10.0, -9.0, -9.0, -9.0, -9.0, -9.0}

    Dim dblSommatoria As Double = 0
    For lngCanale As Integer = 0 To 15
      ' Each band adds the energy of its table value minus the measured reduction; a high measured
      ' R in one band makes its term vanishingly small.
      Dim dblAppoggio As Double = Math.Pow(10, (adblC(lngCanale) - vadblR(lngCanale)) / 10)
      dblSommatoria += dblAppoggio
    Next

    dblSommatoria = -10 * Math.Log10(dblSommatoria)

    ' Math.Round rounds halves to the even integer, so 49.5 becomes 50 but 48.5 becomes 48.
    dblSommatoria = Math.Round(dblSommatoria)

    ' The rounded energy index minus the supplied Rw, so the result depends on the caller passing
    ' the Rw of the same spectrum.
    dblSommatoria = -vdblRw + dblSommatoria

    Return dblSommatoria
  End Function

  Friend Function CalcolaTermAdattCtr(ByVal vadblR() As Double) As Double
    Return CalcolaTermAdattCtr(vadblR, CalcolaRw(vadblR))
  End Function

  ''' <summary>
  ''' Same procedure as CalcolaTermAdattC with a different 16-value table. A flat spectrum of 50
  ''' with Rw 50 gives an energy term of about 50.02, so Ctr is 0.
  ''' </summary>
  Friend Function CalcolaTermAdattCtr(ByVal vadblR() As Double, ByVal vdblRw As Double) As Double
    If vadblR Is Nothing Then Throw New Exception(My.Resources.strAcusticaErr01)

    If vadblR.Length < 16 Then Throw New Exception(My.Resources.strAcusticaErr02)

    Dim adblCtr() As Double = _
      New Double() {-20.0, -20.0, -18.0, -16.0, -15.0, -14.0, -13.0, -12.0, -11.0, -9.0, -8.0, -9.0, -10.0, -11.0, -13.0, -15.0}

    Dim dblSommatoria As Double = 0
    For lngCanale As Integer = 0 To 15
      dblSommatoria += Math.Pow(10, (adblCtr(lngCanale) - vadblR(lngCanale)) / 10)
    Next

    dblSommatoria = -10 * Math.Log10(dblSommatoria)

    dblSommatoria = Math.Round(dblSommatoria)

    dblSommatoria = -vdblRw + dblSommatoria

    Return dblSommatoria
  End Function

  ''' <summary>
  ''' Computes Rw once and passes it to both adaptation terms, so all three ByRef outputs describe
  ''' the same spectrum.
  ''' </summary>
  Friend Sub CalcolaRw(ByVal vadblR() As Double, ByRef rdblRw As Double, ByRef rdblC As Double, ByRef rdblCtr As Double)
    rdblRw = CalcolaRw(vadblR)
    rdblC = CalcolaTermAdattC(vadblR, rdblRw)
    rdblCtr = CalcolaTermAdattCtr(vadblR, rdblRw)
  End Sub


  ' Levels of the reference floor: with vblnStratoAgg the input holds a covering's reductions, and
  ' the floor with the covering is this minus them.
  Private ReadOnly adblL440() As Double = _
    New Double() {67.0, 67.5, 68.0, 68.5, 69.0, 69.5, 70.0, 70.5, 71.0, 71.5, 72.0, 72.0, 72.0, 72.0, 72.0, 72.0}

  ''' <summary>
  ''' Mirror of CalcolaRw: here the unfavourable deviation is the measured level above the shifted
  ''' reference. With vblnStratoAgg, each band is first turned into the reference-floor level minus
  ''' the input, and the index found is subtracted from 78.
  ''' </summary>
  Friend Function CalcolaLnw(ByVal vadblL() As Double, ByVal vblnStratoAgg As Boolean) As Double
    If vadblL Is Nothing Then Throw New Exception(My.Resources.strAcusticaErr01)

    If vadblL.Length < 16 Then Throw New Exception(My.Resources.strAcusticaErr02)

    Dim adblCurvaRiferimentoL() As Double = _
      New Double() {62.0, 62.0, 62.0, 62.0, 62.0, 62.0, 61.0, 60.0, 59.0, 58.0, 57.0, 54.0, 51.0, 48.0, 45.0, 42.0}

    Dim dblMinRef As Double = 10000000000.0
    Dim dblMaxRef As Double = -10000000000.0
    Dim dblMinMis As Double = 10000000000.0
    Dim dblMaxMis As Double = -10000000000.0

    For lngCanale As Integer = 0 To 15
      dblMinRef = Min(dblMinRef, adblCurvaRiferimentoL(lngCanale))
      dblMaxRef = Max(dblMaxRef, adblCurvaRiferimentoL(lngCanale))
      Dim dblAppoggio As Double
      ' The same per-band transformation is repeated inside the search loop; the two branches must
      ' stay identical or the search range and the deviations would describe different spectra.
      If vblnStratoAgg Then
        dblAppoggio = adblL440(lngCanale) - vadblL(lngCanale)
      Else
        dblAppoggio = vadblL(lngCanale)
      End If
      dblMinMis = Min(dblMinMis, dblAppoggio)
      dblMaxMis = Max(dblMaxMis, dblAppoggio)
    Next

    'Determina il margine di negatività consentito
    Dim dblMarginMin As Double = -(dblMaxRef - Truncate(dblMinMis))
    Dim dblMin As Double = 1.0E+20
    Dim lngBestOffset As Double = 0
    ' As the curve rises, the deviations here shrink, so the smallest positive value of 2 minus
    ' the mean now belongs to the lowest shift with mean under 2. For a flat spectrum of 60 the
    ' mean is 2.1875 at +5 and 1.875 at +6, so +6 is kept and the result is 60 + 6.
    While (dblMinRef + dblMarginMin <= dblMaxMis)
      'Calcola somma delle differenze
      Dim dblSumDiff As Double = 0
      For lngCanale As Integer = 0 To 15
        Dim dblAppoggio As Double
        If vblnStratoAgg Then
          dblAppoggio = adblL440(lngCanale) - vadblL(lngCanale)
        Else
          dblAppoggio = vadblL(lngCanale)
        End If
        ' The sign is reversed compared with CalcolaRw: only measured levels above the shifted
        ' reference add to the sum.
        dblSumDiff += Max(0, -(adblCurvaRiferimentoL(lngCanale) + dblMarginMin - dblAppoggio))
      Next
      dblSumDiff /= 16.0
      dblSumDiff = 2.0 - dblSumDiff

      If dblSumDiff > 0 Then
        If dblSumDiff < dblMin Then
          dblMin = dblSumDiff
          lngBestOffset = dblMarginMin
        End If
      End If
      dblMarginMin += 1
    End While

    ' Element 7 of the table plus the chosen shift. With a covering, 78 minus that value turns the
    ' floor level back into a reduction figure.
    Dim dblReturn As Double = adblCurvaRiferimentoL(7) + lngBestOffset
    If vblnStratoAgg Then
      dblReturn = 78 - dblReturn
    End If

    Return dblReturn
  End Function
  ''' <summary>
  ''' Runs CalcolaLnw with the same flag first, so the index handed on is already in the form the
  ''' flag expects.
  ''' </summary>
  Friend Function CalcolaTermAdattCI(ByVal vadblL() As Double, ByVal vblnStratoAgg As Boolean) As Double
    Return CalcolaTermAdattCI(vadblL, CalcolaLnw(vadblL, vblnStratoAgg), vblnStratoAgg)
  End Function
  ''' <summary>
  ''' Callers supplying vdblLnw must pass the value CalcolaLnw returns for the same flag, because
  ''' the covering branch converts it back with 78 − vdblLnw.
  ''' </summary>
  Friend Function CalcolaTermAdattCI(ByVal vadblL() As Double, ByVal vdblLnw As Double, ByVal vblnStratoAgg As Boolean) As Double
    If vadblL Is Nothing Then Throw New Exception(My.Resources.strAcusticaErr01)

    If vadblL.Length < 16 Then Throw New Exception(My.Resources.strAcusticaErr02)

    Dim dblSommatoria As Double = 0
    ' Only bands 0 to 14 enter the energy sum. For a flat spectrum of 60 with Lnw 66:
    ' 10·log10(15·10^6) - 15 - 66 = -9.24, which rounds to -9. With vblnStratoAgg the sum is of the
    ' reference floor with the covering, and vdblLnw, its reduction index, gives its level 78 - vdblLnw.
    For lngCanale As Integer = 0 To 14
      Dim dblAppoggio As Double = Math.Pow(10, If(vblnStratoAgg, adblL440(lngCanale) - vadblL(lngCanale), vadblL(lngCanale)) / 10)
      dblSommatoria += dblAppoggio
    Next

    dblSommatoria = 10 * Math.Log10(dblSommatoria) - 15 - If(vblnStratoAgg, 78 - vdblLnw, vdblLnw)

    ' The rounding happens before the covering mapping, so the covering result is also a whole
    ' number.
    dblSommatoria = Math.Round(dblSommatoria)

    ' With a covering the rounded value is mapped as −11 minus it; without one it is returned as
    ' is.
    If vblnStratoAgg Then dblSommatoria = -11 - dblSommatoria

    Return dblSommatoria
  End Function

  ''' <summary>
  ''' Keeps Lnw and CI consistent by reusing the single search result and the same vblnStratoAgg
  ''' flag.
  ''' </summary>
  Friend Sub CalcolaLnw(ByVal vadblL() As Double, ByRef rdblLnw As Double, ByRef rdblCI As Double, ByVal vblnStratoAgg As Boolean)
    rdblLnw = CalcolaLnw(vadblL, vblnStratoAgg)
    rdblCI = CalcolaTermAdattCI(vadblL, rdblLnw, vblnStratoAgg)
  End Sub


#End Region

#Region " Finestre - Ug, Uw "

  ''' <summary>
  ''' Returns 0 for a Nothing table. A user-supplied Uw wins outright; otherwise the frame layout
  ''' chooses between one frame, two frames in series, or a pair whose edge terms add up.
  ''' </summary>
  Friend Function Uw(ByVal vobjDati As Hashtable) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then
      If checkBool(vobjDati(eFinestreSerr.blnDatiSolareNoSerr)) Then
        'Uw fornito della serramento
        dblReturn = checkDouble(vobjDati(eFinestreSerr.Uw_val_user))
      Else

        ' Ug is computed once here but is used only by the single and paired layouts; the double
        ' layout works out its own per-frame values below.
        Dim dblUg As Double = Ug(vobjDati)

        ' A type value that matches none of the three cases leaves the result at 0.
        Dim eSerrTipo As eFinestreTipoSerr = checkInt(vobjDati(eFinestreSerr.lngFinestraTipoSerr))
        Select Case eSerrTipo
          Case eFinestreTipoSerr.Singolo
            Dim dblUf As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_psi_user))
            ' The linear edge value read from the psi key goes in as vdFg, the third term of the
            ' Uw_telaio weighting.
            dblReturn = Uw_telaio(vobjDati, dblUg, dblUf, True)

          Case eFinestreTipoSerr.Doppio
            Dim dblUfEst As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_psi_user))
            Dim dblUfInt As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_psi_user))

            ' Each frame gets its own glazing value and its own area-weighted transmittance; the
            ' flag True selects the in_ keys and False the fin_ keys.
            Dim dblUg_telaioEst As Double = Ug_telaio(vobjDati, True)
            Dim dblUg_telaioInt As Double = Ug_telaio(vobjDati, False)

            Dim dblUwEst As Double = Uw_telaio(vobjDati, dblUg_telaioEst, dblUfEst, True)
            Dim dblUwInt As Double = Uw_telaio(vobjDati, dblUg_telaioInt, dblUfInt, False)

            ' Exit Function returns the still-unassigned result, 0, so a zero transmittance on
            ' either frame makes the whole window 0 instead of dividing by zero.
            If dblUwEst = 0 OrElse dblUwInt = 0 Then Exit Function

            Dim dblInttot As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioInt_int_tot_user))
            ' Series combination: the two reciprocals are added, one internal and one external
            ' surface resistance are taken off, and the gap resistance between the frames is
            ' added. A zero total also ends with 0.
            Dim dblSum As Double = 1 / dblUwEst - RSp_i() + dblInttot - RSp_e() + 1 / dblUwInt

            If dblSum = 0 Then Exit Function
            dblReturn = 1 / dblSum

          Case eFinestreTipoSerr.Coppia
            Dim dblUfest As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_psi_user))
            Dim dblUfint As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_psi_user))

            ' For a paired frame both edge values are summed and applied once, with the combined
            ' Ug and the flag-True geometry.
            Dim dblSumUf As Double = dblUfest + dblUfint

            dblReturn = Uw_telaio(vobjDati, dblUg, dblSumUf, True)
        End Select
      End If
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Area-weighted transmittance (Ag·Ug + Af·Uf + Lg·ψ) / Aw. For example Ag 1.0, Af 0.3, Lg 4, Ug
  ''' 1.1, Uf 1.4 and ψ 0.04 give (1.1 + 0.42 + 0.16) / 1.3 ≈ 1.29. Zero total area returns 0.
  ''' </summary>
  Friend Function Uw_telaio(ByVal vobjDati As Hashtable, ByVal vdUg As Double, ByVal vdFg As Double, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    ' Each total adds the main part (_f) and the top light (_s) for the frame chosen by
    ' vblnTelaioInterno.
    Dim dblAg As Double = Ag_f(vobjDati, vblnTelaioInterno) + Ag_s(vobjDati, vblnTelaioInterno)
    Dim dblAf As Double = Af_f(vobjDati, vblnTelaioInterno) + Af_s(vobjDati, vblnTelaioInterno)
    Dim dblLg As Double = Lg_f(vobjDati, vblnTelaioInterno) + Lg_s(vobjDati, vblnTelaioInterno)
    ' Ag plus Af always equals Aw(vobjDati), a top light included.
    Dim dblAw As Double = dblAg + dblAf
    If dblAw <> 0 Then
      ' IIf evaluates both lookups before choosing, so both Uf keys are read whichever frame is
      ' asked for.
      Dim dblUf As Double = _
        checkDouble(IIf(vblnTelaioInterno, _
                        checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_uf_user)), _
                        checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_uf_user))))

      dblReturn = ((dblAg * vdUg) + (dblAf * dblUf) + (dblLg * vdFg)) / dblAw
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Returns the user Ug when either "not from the frame" flag is set. Otherwise a single frame
  ''' uses its own glazing, and double or paired frames combine both glazings in series.
  ''' </summary>
  Friend Function Ug(ByVal vobjDati As Hashtable) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then
      If checkBool(vobjDati(eFinestreSerr.blnUgNoSerr)) OrElse _
         checkBool(vobjDati(eFinestreSerr.blnDatiSolareNoSerr)) Then
        'Ug fornito o dati di calcolo Sc solare non del serramento
        dblReturn = checkDouble(vobjDati(eFinestreSerr.Ug_val_user))
      Else
        Dim eSerrTipo As eFinestreTipoSerr = checkInt(vobjDati(eFinestreSerr.lngFinestraTipoSerr))
        Select Case eSerrTipo
          Case eFinestreTipoSerr.Singolo
            dblReturn = Ug_telaio(vobjDati, True)
          Case eFinestreTipoSerr.Doppio, eFinestreTipoSerr.Coppia
            Dim dblug_telaioEst As Double = Ug_telaio(vobjDati, True)
            Dim dblug_telaioInt As Double = Ug_telaio(vobjDati, False)

            ' Both glazing values must be non-zero before their reciprocals are taken; otherwise
            ' the result stays 0.
            If dblug_telaioEst <> 0 AndAlso dblug_telaioInt <> 0 Then
              Dim dblInttot As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioInt_int_tot_user))
              ' Same series formula as the double-frame Uw: two reciprocals, minus one pair of
              ' surface resistances, plus the gap resistance.
              Dim dblSum As Double = 1 / dblug_telaioEst - RSp_i() + dblInttot - RSp_e() + 1 / dblug_telaioInt
              If dblSum <> 0 Then
                dblReturn = 1 / dblSum
              End If
            End If
        End Select
      End If
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Ug = 1 / (Rsi + Σ s·0.001/λ + error terms + Rse). The first pane is always counted, a second
  ''' one when the pane count is above 1, and a third above 2; the flag picks the inner-frame or
  ''' outer-frame keys throughout.
  ''' </summary>
  Friend Function Ug_telaio(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    ' Running totals of the pane resistances and of the separator and gap error terms, both added
    ' into the final denominator.
    Dim dblTerm_CSITot As Double = 0
    Dim dblTerm_Isol_err As Double = 0

    If Not vobjDati Is Nothing Then
      'Termini di vetrocamera
      Dim dblspessore As Double = checkDouble(IIf(vblnTelaioInterno, _
                                                  checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetro_s1_x_user)), _
                                                  checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetro_s2_x_user))))
      Dim dblConduttivita As Double = checkDouble(IIf(vblnTelaioInterno, _
                                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetro_Lambda1_x_user)), _
                                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetro_Lambda2_x_user))))
      ' Each pane adds s × 0.001 / Lambda (s in mm), and a pane with s of 0 adds nothing.
      dblTerm_CSITot += CDbl(IIf(dblspessore <> 0, _
                                 (dblspessore * 0.001 / dblConduttivita), _
                                 0.0))
      ' AndAlso binds tighter than OrElse, so each side tests the pane count of the frame chosen
      ' by the flag only.
      If (vblnTelaioInterno AndAlso checkInt(vobjDati(eFinestreSerr.lngFinestraTelaioVetri_int)) > 1) OrElse _
         Not vblnTelaioInterno AndAlso checkInt(vobjDati(eFinestreSerr.lngFinestraTelaioVetri_est)) > 1 Then
        dblspessore = checkDouble(IIf(vblnTelaioInterno, _
                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroInt_s2_x_user)), _
                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroEst_s1_x_user))))
        dblConduttivita = checkDouble(IIf(vblnTelaioInterno, _
                                          checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroInt_Lambda2_x_user)), _
                                          checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroEst_Lambda1_x_user))))
        dblTerm_CSITot += CDbl(IIf(dblspessore <> 0, _
                                   (dblspessore * 0.001 / dblConduttivita), _
                                   0.0))

        ' Each extra pane also brings the separator error value for its frame; the third pane adds
        ' the gap error value instead.
        dblTerm_Isol_err += checkDouble(IIf(vblnTelaioInterno, _
                                            checkDouble(vobjDati(eFinestreSerr.dblErrSeparatoreInt)), _
                                            checkDouble(vobjDati(eFinestreSerr.dblErrSeparatoreExt))))
      End If
      If (vblnTelaioInterno AndAlso checkInt(vobjDati(eFinestreSerr.lngFinestraTelaioVetri_int)) > 2) OrElse _
         Not vblnTelaioInterno AndAlso checkInt(vobjDati(eFinestreSerr.lngFinestraTelaioVetri_est)) > 2 Then
        dblspessore = checkDouble(IIf(vblnTelaioInterno, _
                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroInt_s3_x_user)), _
                                      checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroEst_s2_x_user))))
        dblConduttivita = checkDouble(IIf(vblnTelaioInterno, _
                                          checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroInt_Lambda3_x_user)), _
                                          checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaioVetroEst_Lambda2_x_user))))

        dblTerm_CSITot += CDbl(IIf(dblspessore <> 0, _
                                   (dblspessore * 0.001 / dblConduttivita), _
                                   0.0))

        dblTerm_Isol_err += checkDouble(IIf(vblnTelaioInterno, _
                                            checkDouble(vobjDati(eFinestreSerr.dblErrIntercapedineInt)), _
                                            checkDouble(vobjDati(eFinestreSerr.dblErrIntercapedineExt))))
      End If

      ' For example a lone 4 mm pane with λ 1 adds 0.004 to the two surface resistances before the
      ' reciprocal is taken.
      Dim dblSum As Double = RSp_i() + dblTerm_CSITot + dblTerm_Isol_err + RSp_e()
      If dblSum <> 0 Then
        dblReturn = 1 / dblSum
      End If
    End If

    Return dblReturn
  End Function

  Friend Function RSp_i() As Double
    ' Both surface resistances come from ResLim6946_strTrasp with horizontal heat flow. Ug, Uw and
    ' Ug_telaio assume this pair is the inside and outside value that each frame's reciprocal
    ' includes.
    Return ResLim6946_strTrasp(eResLiminare.interna, _
                               eCalcTrasm.Noney_ISO6946, _
                               eHeatFlow.Orizzontale, _
  eTipoTrasm.Superficie_verso_aria_trasmittanza, True, 0, 0)
  End Function

  Friend Function RSp_e() As Double
    Return ResLim6946_strTrasp(eResLiminare.esterna, _
                               eCalcTrasm.Noney_ISO6946, _
                               eHeatFlow.Orizzontale, _
  eTipoTrasm.Aria_verso_superficie_trasmittanza, True, 0, 0)
  End Function

#Region " Lg "

  ''' <summary>
  ''' Top-light glass perimeter, non-zero only for a modular, non-rounded frame; any other frame
  ''' returns 0.
  ''' </summary>
  Friend Function Lg_s(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then

      Dim blnTelaioModulare As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioModulare))
      Dim blnTelaioArrotondato As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioArrot))
      If blnTelaioModulare AndAlso Not blnTelaioArrotondato Then 'Quadrato
        Dim dblL As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L))
        Dim dblG As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_G)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_G))))
        Dim dblHsop As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop))

        dblReturn = Lg_s(dblL, dblG, dblHsop)
      End If
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Perimeter of a glass of (L − 2G) by (Hsop − 2G), scaled by 0.01. For example L 100, Hsop 40
  ''' and G 5 give (140 − 20)·2·0.01 = 2.4.
  ''' </summary>
  Friend Function Lg_s(ByVal vdblL As Double, ByVal vdblG As Double, ByVal vdblHsop As Double) As Double
    Return ((vdblL + vdblHsop) - (4 * vdblG)) * 2 * 0.01 'to m
  End Function

  ''' <summary>
  ''' Main-part glass perimeter. A rounded frame takes the stored perimeter for the chosen side;
  ''' otherwise it is built from the frame's profile widths and bar counts.
  ''' </summary>
  Friend Function Lg_f(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then

      If checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioArrot)) Then
        dblReturn = checkDouble(IIf(vblnTelaioInterno, _
                                    checkDouble(vobjDati(eFinestreSerr.dblPerimetroTelaioInterno)), _
                                    checkDouble(vobjDati(eFinestreSerr.dblPerimetroTelaioEsterno))))
      Else
        Dim dblL As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L))
        Dim dblH As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_f))
        Dim dblB As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_B)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_B))))
        Dim dblA As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_A)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_A))))
        Dim dblF As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_F)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_F))))
        Dim dblE As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_E)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_E))))
        Dim dblD As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_D)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_D))))
        Dim dblC As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_C)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_C))))
        ' The vertical and horizontal bar counts for the chosen frame decide how many panes the
        ' opening is split into.
        Dim lngNV As Integer = checkInt(IIf(vblnTelaioInterno, _
                                      checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_v_int)), _
                                      checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_v_est))))
        Dim lngNO As Integer = checkInt(IIf(vblnTelaioInterno, _
                                      checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_o_int)), _
                                      checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_o_est))))

        dblReturn = Lg_f(dblL, dblH, dblA, dblB, dblC, dblD, dblE, dblF, lngNO, lngNV)
      End If
    End If

    Return dblReturn
  End Function


  ''' <summary>
  ''' Despite their names, dblHg is the clear width and dblLg the clear height; the opening is split
  ''' into (NV + 1)·(NO + 1) equal panes and their perimeters are summed.
  ''' </summary>
  Friend Function Lg_f(ByVal vdblL As Double, ByVal vdblH As Double, _
                      ByVal vdblA As Double, ByVal vdblB As Double, _
                      ByVal vdblC As Double, ByVal vdblD As Double, _
                      ByVal vdblE As Double, ByVal vdblF As Double, _
                      ByVal vintNO As Integer, ByVal vintNV As Integer) As Double
    Dim dblReturn As Double = 0

    Dim dblHg As Double = _
      vdblL - _
      (vintNV * vdblF) - _
      vdblC - vdblD
    Dim dblLg As Double = _
      vdblH - _
      (vintNO * vdblE) - _
      vdblA - vdblB

    Dim dblNv As Double = vintNV + 1
    Dim dblNo As Double = vintNO + 1
    If Not dblNv = 0 AndAlso Not dblNo = 0 Then
      ' For example L 120, H 150, A–D 8, E and F 6, NV 1 and NO 0 give a width of 98 and a height
      ' of 134, so two panes of 49 by 134: 2·(49 + 134)·2·0.01 = 7.32.
      dblReturn = 2 * ((dblHg / dblNv) + (dblLg / dblNo)) * dblNv * dblNo * 0.01 'to m
    End If
    Return dblReturn
  End Function

#End Region

#Region " Af "

  ''' <summary>
  ''' Top-light frame area, taken as the top-light total minus its glass, for modular non-rounded
  ''' frames only.
  ''' </summary>
  Friend Function Af_s(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then

      Dim blnTelaioModulare As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioModulare))
      Dim blnTelaioArrotondato As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioArrot))
      If blnTelaioModulare AndAlso Not blnTelaioArrotondato Then 'Quadrato
        Dim dblL As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L))
        Dim dblG As Double = checkDouble(IIf(vblnTelaioInterno, _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_G)), _
                                             checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_G))))
        Dim dblHsop As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop))

        ' As(vobjDati) tests only the modular flag, but the rounded case never gets here because
        ' of the condition above.
        dblReturn = [As](vobjDati) - Ag_s(vobjDati, vblnTelaioInterno)
      End If

    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Top-light total area L·Hsop·0.0001 for modular frames; for example 100 by 40 gives 0.4.
  ''' Otherwise it returns 0.
  ''' </summary>
  Friend Function [As](ByVal vobjDati As Hashtable) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then
      Dim blnTelaioModulare As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioModulare))
      If blnTelaioModulare Then
        Dim dblL As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L))
        Dim dblHsop As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop))
        dblReturn = [As](dblL, dblHsop)
      End If

    End If

    Return dblReturn
  End Function

  Friend Function [As](ByVal vdblL As Double, _
                       ByVal vdblHsop As Double) As Double
    Return vdblL * vdblHsop * 0.0001
  End Function

  ''' <summary>
  ''' Main-part frame area, obtained as what is left of the whole window after its main glass and
  ''' the top light.
  ''' </summary>
  Friend Function Af_f(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double

    ' vobjDati must not be Nothing, because Ag_f indexes it without a check. The top light's glass
    ' and frame, which Ag_s and Af_s count, are left out.
    Return Aw(vobjDati) - Ag_f(vobjDati, vblnTelaioInterno) - Ag_s(vobjDati, vblnTelaioInterno) - Af_s(vobjDati, vblnTelaioInterno)

  End Function

#End Region

#Region " Aw "

  ''' <summary>
  ''' Whole-window area L·H·0.0001, using the total height key; for example 120 by 150 gives 1.8. A
  ''' Nothing table gives 0.
  ''' </summary>
  Friend Function Aw(ByVal vobjDati As Hashtable) As Double
    Dim dblReturn As Double = 0

    If Not vobjDati Is Nothing Then
      Dim dblL As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L))
      Dim dblH As Double = checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H))

      dblReturn = Aw(dblL, dblH)
    End If

    Return dblReturn
  End Function

  Friend Function Aw(ByVal vdblL As Double, ByVal vdblH As Double) As Double

    Return vdblL * vdblH * 0.0001

  End Function

#End Region

#Region " Ag "

  ''' <summary>
  ''' vobjDati must not be Nothing, because the type is read before any check. A double frame
  ''' reports the smaller glazed area of its two frames; every other type uses the flag-True frame.
  ''' </summary>
  Friend Function Ag(ByVal vobjDati As Hashtable) As Double
    Dim dblReturn As Double = 0
    Dim eSerrTipo As eFinestreTipoSerr = checkInt(vobjDati(eFinestreSerr.lngFinestraTipoSerr))

    If eSerrTipo = eFinestreTipoSerr.Doppio Then
      'se particolare doppio prende minimo tra le 2 lastre (vetrerie diverse?)
      dblReturn = Min(Ag_telaio(vobjDati, True), Ag_telaio(vobjDati, False))
    Else
      dblReturn = Ag_telaio(vobjDati, True)
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Main glass plus top-light glass for one frame, the same sum Uw_telaio uses for its glass area.
  ''' </summary>
  Private Function Ag_telaio(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double

    Return Ag_f(vobjDati, vblnTelaioInterno) + Ag_s(vobjDati, vblnTelaioInterno)

  End Function

  Private Function Ag_f(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double
    Dim dblReturn As Double = 0

    Dim blnTelaioArrotondato As Boolean = checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioArrot))
    ' A rounded frame returns the value stored under the dblPerimetroVetrocamera key for the
    ' chosen side instead of computing an area.
    If blnTelaioArrotondato Then
      If vblnTelaioInterno Then
        dblReturn = checkDouble(vobjDati(eFinestreSerr.dblPerimetroVetrocameraInterno))
      Else
        dblReturn = checkDouble(vobjDati(eFinestreSerr.dblPerimetroVetrocameraEsterno))
      End If
    Else
      If vblnTelaioInterno Then
        dblReturn = Ag_f(checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_f)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_A)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_B)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_C)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_D)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_E)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_F)), _
                         checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_o_int)), _
                         checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_v_int)))
      Else
        dblReturn = Ag_f(checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_f)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_A)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_B)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_C)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_D)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_E)), _
                         checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_F)), _
                         checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_o_est)), _
                         checkInt(vobjDati(eFinestreSerr.lngFinestraTelaio_v_est)))
      End If
    End If

    Return dblReturn
  End Function

  ''' <summary>
  ''' Top-light glass area is counted only when the frame is modular, not rounded, and has a
  ''' non-zero top-light height; all other cases give 0.
  ''' </summary>
  Private Function Ag_s(ByVal vobjDati As Hashtable, ByVal vblnTelaioInterno As Boolean) As Double

    If checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioModulare)) AndAlso Not checkBool(vobjDati(eFinestreSerr.blnFinestraTelaioArrot)) AndAlso _
       Not checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop)) = 0 Then
      If vblnTelaioInterno Then
        Return Ag_s(checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L)), _
                    checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_in_G)), _
                    checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop)))
      Else
        Return Ag_s(checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_L)), _
                    checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_fin_G)), _
                    checkDouble(vobjDati(eFinestreSerr.dblFinestraTelaio_H_sop)))
      End If
    Else
      Return 0
    End If

  End Function

  ''' <summary>
  ''' Clear width times clear height, reduced by the bar widths and the four side profiles, scaled
  ''' by 0.0001. For example 98 by 134 gives 1.3132.
  ''' </summary>
  Friend Function Ag_f(ByVal vdblL As Double, ByVal vdblH As Double, _
                       ByVal vdblA As Double, ByVal vdblB As Double, _
                       ByVal vdblC As Double, ByVal vdblD As Double, _
                       ByVal vdblE As Double, ByVal vdblF As Double, _
                       ByVal vintNO As Integer, ByVal vintNV As Integer) As Double

    Return (vdblL - (vintNV * vdblF) - vdblC - vdblD) * _
           (vdblH - (vintNO * vdblE) - vdblA - vdblB) * _
           0.0001

  End Function

  ''' <summary>
  ''' Top-light glass (L − 2G)·(Hsop − 2G)·0.0001; for example L 100, G 5 and Hsop 40 give
  ''' 90·30·0.0001 = 0.27.
  ''' </summary>
  Friend Function Ag_s(ByVal vdblL As Double, ByVal vdblG As Double, ByVal vdblHsop As Double) As Double

    Return (vdblL - (2 * vdblG)) * _
           (vdblHsop - (2 * vdblG)) * _
           0.0001

  End Function

#End Region


#End Region

#End Region

#Region "Funzioni Private"


#End Region

#Region "Gestione Errori"


#End Region

End Module
End Namespace

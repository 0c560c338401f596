Imports Valvano

Namespace EcArch
''' <summary>
''' A pair of pump curves. Row 0 of the curve arrays is the main curve and row 1 is the electronic
''' curve. Row 1 is only filled, converted, measured and drawn when blnElettronica is True.
''' </summary>
Public Class clsPompaCompatibile
    '********************************************************************************************************************
    'Nome	        :   clsPompaCompatibile															
    'Descrizione	    :   Classe che rappresenta una pompa di calore compatibile con l'app							
    '********************************************************************************************************************

#Region "Dichiarazione proprietà della classe"
    '***********************************************************************************************************************
    'Proprietà rappresentate nel formato "PROPERTY"
    'Proprietà che riproducono variabili già presenti verranno rappresentate nel formato "SUB"
    '***********************************************************************************************************************

#Region "Dichiarazione proprietà della classe"
    'Variabile di selezione
    Public blnSelected As Boolean

    'Indicatore di verifica che la curva sia stata calcolata
    Public blnCalcolatoCurva As Boolean
    'Flag Elettronica
    Public blnElettronica As Boolean
    'Codice della pompa
    Public lngCodice As Long
    'Numero della curva
    Public intCurva As Integer
    'Marca della pompa
    Public strMarca As String
    'Modello della pompa
    Public strModello As String
    'Serie della pompa
    Public strSerie As String
    Public strImpiego As String

    'Dati delle curve per 120 punti
    'Array bidimensionale in cui a sinistra: 0 è W, 1 è DP
    Public dblValori(1, 120) As Double
    ''' <summary>
    ''' Same layout as dblValori. Column 0 is a point at W = 0 that carries the DP of column 1.
    ''' Columns 1 to 120 are evenly spaced samples between the curve's W limits.
    ''' </summary>
    Public dblValoriE(1, 120) As Double
    'Potenza massima della pompa
    Public dblWMax As Double
    'Coefficienti che definiscono la curva di calcolo
    Public dblCoeffCurve(1, 3) As Double
    'Estremi della curva
    Public dblEstremiCurve(1, 1) As Double

    'Numero di punti della curva
    Public intPuntiCurve(1) As Integer
    Public blnInEstremoSup As Boolean
    Public strVelocita As String

    Public dblIntersezioni(1, 1) As Double
    Public dblPuntiCurvaE(1, 1) As Double

#End Region

#End Region

#Region "Metodi"
    'Costruttore
    Public Sub New()
        'Valorizziamo le variabili ai minimi possibili
        Dim i As Integer
        blnSelected = False
        strMarca = ""
        strModello = ""
        strSerie = ""
        strImpiego = ""
        lngCodice = -1
        intCurva = -1
        blnElettronica = False
        strVelocita = ""
        For i = 0 To 120
            dblValori(0, i) = 0
            dblValori(1, i) = 0
            dblValoriE(0, i) = 0
            dblValoriE(1, i) = 0
        Next
        ' IntersecaCurva returns False until CalcolaCurva has run and set this.
        blnCalcolatoCurva = False
        For i = 0 To 3
            dblCoeffCurve(0, i) = 0
            dblCoeffCurve(1, i) = 0
        Next
        intPuntiCurve(0) = 0
        intPuntiCurve(1) = 0
        For i = 0 To 1
            dblEstremiCurve(i, 0) = 0
            dblEstremiCurve(i, 1) = 0

            dblIntersezioni(i, 0) = 0
            dblIntersezioni(i, 1) = 0
            dblPuntiCurvaE(i, 0) = 0
            dblPuntiCurvaE(i, 1) = 0

        Next
        dblWMax = 0
        blnInEstremoSup = False

    End Sub

    'Funzione che calcola la curva in x=W, y=DP.
    'Se la pompa non è elettronica, gestisce gli estremi della curva principale.
    'Se la pompa è elettronica, gestisce gli estremi della curva elettronica
    '-------------------------------------------------------------------------------------------
    Public Function CalcolaCurva(ByVal Coeff() As Double, ByVal LimW1 As Double, ByVal LimW2 As Double, Optional ByVal CalcPuntiE As Boolean = False) As Boolean
        'Variabile che ci indica su quale array dobbiamo operare
        'Se 0 l'array principale------------------------------------------------
        'Variabile che ci indica la curva da considerare
        'Incremento del valore di W
        Dim i As Integer
        Dim dblInc As Double
        'Indice della curva da valorizzare
        Dim c As Integer
        Dim dblValori_A(1, 120) As Double

        ' The array created above is dropped. These assignments make dblValori_A refer to the
        ' member array itself, so every write below fills dblValori or dblValoriE.
        If CalcPuntiE Then
            dblValori_A = dblValoriE
            c = 1
            ' This stores the highest power (UBound of Coeff), not the number of coefficients. A
            ' Coeff with more than four entries overruns dblCoeffCurve.
            intPuntiCurve(1) = UBound(Coeff, 1)
            For i = 0 To UBound(Coeff, 1)
                dblCoeffCurve(1, i) = Coeff(i)
            Next
            dblEstremiCurve(1, 0) = LimW1
            dblEstremiCurve(1, 1) = LimW2
        Else
            dblValori_A = dblValori
            c = 0
            intPuntiCurve(0) = UBound(Coeff, 1)
            For i = 0 To UBound(Coeff, 1)
                dblCoeffCurve(0, i) = Coeff(i)
            Next
            dblEstremiCurve(0, 0) = LimW1
            dblEstremiCurve(0, 1) = LimW2
        End If

        ' 119 steps give 120 samples that include both limits. LimW1 = 0.5 and LimW2 = 3.475 give
        ' a step of 0.025, with sample 1 at 0.5 and sample 120 at 3.475.
        dblInc = (dblEstremiCurve(c, 1) - dblEstremiCurve(c, 0)) / Convert.ToDouble(119)

        'Calcoliamo i valori di W
        For i = 1 To 120
            dblValori_A(0, i) = dblEstremiCurve(c, 0) + ((i - 1) * dblInc)
        Next

        ' Column 0 sits at W = 0 and then takes the DP of the first sample, so the drawn curve
        ' starts flat from the DP axis.
        dblValori_A(0, 0) = 0
        For i = 1 To 120
            dblValori_A(1, i) = dblCoeffCurve(c, 0)
            Dim x As Double
            x = dblValori_A(0, i)
            ' Only the powers up to intPuntiCurve(c) are summed, so slots left from an earlier
            ' call with more coefficients are not used.
            For j As Integer = 1 To intPuntiCurve(c)
                dblValori_A(1, i) += dblCoeffCurve(c, j) * x
                x *= dblValori_A(0, i)
            Next
        Next

        'Inizializziamo P0
        dblValori_A(1, 0) = dblValori_A(1, 1)
        blnCalcolatoCurva = True
        Return True
    End Function

    ''' <summary>
    ''' Only for electronic pumps; otherwise this returns False and computes nothing. LimW1 holds
    ''' the lower limits and LimW2 the upper ones, with index 0 for the main curve and 1 for the
    ''' electronic curve. And, unlike AndAlso, runs both calls.
    ''' </summary>
    Public Function CalcolaCurva(ByVal Coeff1() As Double, ByVal NumCoeff1 As Integer, ByVal LimW1() As Double, ByVal Coeff2() As Double, ByVal NumCoeff2 As Integer, ByVal LimW2() As Double) As Boolean
        If blnElettronica Then
            'Calcoliamo la curva elettronica
            Return CalcolaCurva(Coeff1, LimW1(0), LimW2(0)) And CalcolaCurva(Coeff2, LimW1(1), LimW2(1), True)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only the limits and samples are scaled; the coefficients keep the units the curve was
    ''' computed in. The factors multiply in place, so a second call applies them again.
    ''' </summary>
    Sub ConvertValues(ByVal WConvFact As Double, ByVal DpConvFact As Double)
        Dim i As Integer
        'Prima calcoliamo gli estremi della curva
        dblEstremiCurve(0, 0) *= WConvFact
        dblEstremiCurve(0, 1) *= WConvFact
        If blnElettronica Then
            dblEstremiCurve(1, 0) *= WConvFact
            dblEstremiCurve(1, 1) *= WConvFact
        End If

        For i = 0 To 120
            dblValori(0, i) *= WConvFact
            dblValori(1, i) *= DpConvFact

            If blnElettronica Then
                dblValoriE(0, i) *= WConvFact
                dblValoriE(1, i) *= DpConvFact
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both arrays need two slots, with 0 getting the minimum and 1 the maximum. For electronic
    ''' pumps the electronic curve's range replaces the main one rather than widening it. Column 0
    ''' holds W = 0, so the W minimum is never above 0.
    ''' </summary>
    Sub GetExtremes(ByRef WExtremes() As Double, ByRef DpExtremes() As Double)
        Dim i As Integer
        Dim Ext(1) As Double
        'Cerchiamo i valori min e max della curva di DP(W)
        Ext(0) = 10 ^ 20
        Ext(1) = -(10 ^ 20)
        For i = 0 To 120
            Ext(0) = EcBase.Min(Ext(0), dblValori(0, i))
            Ext(1) = EcBase.Max(Ext(1), dblValori(0, i))
        Next
        WExtremes(0) = Ext(0)
        WExtremes(1) = Ext(1)
        Ext(0) = 10 ^ 20
        Ext(1) = -(10 ^ 20)
        For i = 0 To 120
            Ext(0) = EcBase.Min(Ext(0), dblValori(1, i))
            Ext(1) = EcBase.Max(Ext(1), dblValori(1, i))
        Next
        DpExtremes(0) = Ext(0)
        DpExtremes(1) = Ext(1)
        If blnElettronica Then
            'Se elettronica facciamo la stessa cosa con la curva elettronica
            Dim ExtE(1) As Double
            ExtE(0) = 10 ^ 20
            ExtE(1) = -(10 ^ 20)

            For i = 0 To 120
                ExtE(0) = EcBase.Min(ExtE(0), dblValoriE(0, i))
                ExtE(1) = EcBase.Max(ExtE(1), dblValoriE(0, i))
            Next
            WExtremes(0) = ExtE(0)
            WExtremes(1) = ExtE(1)
            ExtE(0) = 10 ^ 20
            ExtE(1) = -(10 ^ 20)
            For i = 0 To 120
                ExtE(0) = EcBase.Min(ExtE(0), dblValoriE(1, i))
                ExtE(1) = EcBase.Max(ExtE(1), dblValoriE(1, i))
            Next
            DpExtremes(0) = ExtE(0)
            DpExtremes(1) = ExtE(1)
        End If
    End Sub

    ''' <summary>
    ''' Steps(0) is pixels per W unit and Steps(1) pixels per DP unit. Margini.Height is the pixel
    ''' row of DP = ExtremesDp(0), and screen y grows downward, hence the subtraction. For example,
    ''' Steps(1) = 2, DP = 50, ExtremesDp(0) = 0 and Margini.Height = 300 give y = 200.
    ''' </summary>
    Sub DisegnaCurva(ByVal g As System.Drawing.Graphics, ByVal Margini As Size, ByVal Steps() As Double, ByVal ExtremesW() As Double, ByVal ExtremesDp() As Double, ByVal Colore As Color)
        Dim i As Integer
        Dim x1, y1, x2, y2 As Integer
        Dim p As New System.Drawing.Pen(Colore)
        x1 = Margini.Width + Convert.ToInt32(Steps(0) * (dblValori(0, 0) - ExtremesW(0)))
        y1 = Margini.Height - Convert.ToInt32(Steps(1) * (dblValori(1, 0) - ExtremesDp(0)))
        For i = 1 To 120
            ' Samples with DP ≤ 0 are skipped, so the next positive sample is joined to the last
            ' one drawn.
            If dblValori(1, i) > 0 Then
                x2 = Margini.Width + Convert.ToInt32(Steps(0) * (dblValori(0, i) - ExtremesW(0)))
                y2 = Margini.Height - Convert.ToInt32(Steps(1) * (dblValori(1, i) - ExtremesDp(0)))
                g.DrawLine(p, New System.Drawing.Point(x1, y1), New System.Drawing.Point(x2, y2))
                x1 = x2
                y1 = y2
            End If
        Next

        'Se la macchina ha controllo elettronico
        If blnElettronica Then
            x1 = Margini.Width + Convert.ToInt32(Steps(0) * (dblValoriE(0, 0) - ExtremesW(0)))
            y1 = Margini.Height - Convert.ToInt32(Steps(1) * (dblValoriE(1, 0) - ExtremesDp(0)))
            For i = 1 To 120
                If dblValoriE(1, i) > 0 Then
                    x2 = Margini.Width + Convert.ToInt32(Steps(0) * (dblValoriE(0, i) - ExtremesW(0)))
                    y2 = Margini.Height - Convert.ToInt32(Steps(1) * (dblValoriE(1, i) - ExtremesDp(0)))
                    g.DrawLine(p, New System.Drawing.Point(x1, y1), New System.Drawing.Point(x2, y2))
                    x1 = x2
                    y1 = y2
                End If
            Next
        End If
        p.Dispose()
    End Sub

    Sub DisegnaPuntoFunzionamento(ByVal g As System.Drawing.Graphics, ByVal Margini As Size, ByVal Steps() As Double, ByVal ExtremesW() As Double, ByVal ExtremesDp() As Double, ByVal PuntoFunzionamento() As Double, ByVal Colore As Color)
    End Sub

    ''' <summary>
    ''' Fills the area bounded by the electronic curve up to the crossing point. A horizontal edge
    ''' then runs at the crossing DP back to the W of main column 0, and the shape closes at the
    ''' electronic curve's column 0. Electronic pumps only.
    ''' </summary>
    Sub MostraAreaDiValidita(ByVal g As System.Drawing.Graphics, ByVal Margini As Size, ByVal Steps() As Double, ByVal ExtremesW() As Double, ByVal ExtremesDp() As Double)
        If blnElettronica Then
            Dim i As Integer
            Dim Punti(1, 123) As Double
            Dim Interseca() As Double = {0, 0}
            Dim PuntiGr() As System.Drawing.Point
            Dim br As System.Drawing.SolidBrush
            Dim gp As System.Drawing.Drawing2D.GraphicsPath
            Dim rg As System.Drawing.Region

            'Calcoliamo il punto di intersezione fra le due curve
            CalcolaPuntoDiIntersezione(Interseca)
            'calcoliamo i punti che determinano l'area nel piano w,p

            If Interseca(0) = dblValoriE(0, 120) AndAlso Interseca(1) = dblValori(1, 0) Then
                'Se il punto di intersezione è l'estremo finale della curva
                For i = 0 To 1
                    ' This is the exact pair CalcolaPuntoDiIntersezione writes when there is no
                    ' crossing, so the whole electronic curve is used.
                    For j As Integer = 0 To 120
                        Punti(i, j) = dblValoriE(i, j)
                    Next
                Next
            Else
                Dim inc As Double
                ' The electronic curve is resampled from its lower limit to the crossing W, with
                ' the same 120-sample layout as CalcolaCurva. Here only powers up to
                ' intPuntiCurve(1) are summed.
                inc = (Interseca(0) - dblEstremiCurve(1, 0)) / Convert.ToDouble(119)
                'Parte dal secondo valore perchè il primo è zero
                For i = 1 To 120
                    Punti(0, i) = dblEstremiCurve(1, 0) + ((i - 1) * inc)
                Next
                Punti(0, 0) = 0

                'Calcoliamo la seconda curva
                For i = 1 To 120
                    Punti(1, i) = dblCoeffCurve(1, 0)
                    Dim x As Double
                    x = Punti(0, i)
                    For j As Integer = 1 To intPuntiCurve(1)
                        Punti(1, i) += dblCoeffCurve(1, j) * x
                        x *= Punti(0, i)
                    Next
                Next
                'Inizializziamo P0
                Punti(1, 0) = Punti(1, 1)
            End If
            'Poi infiliamo i valori di Punti nell'area schermo
            'Aggiungiamo il punto di intersezione -----------
            Punti(0, 121) = Interseca(0)
            Punti(1, 121) = Interseca(1)
            ' Main column 0 is W = 0, also after ConvertValues, so this edge runs to the DP axis.
            Punti(0, 122) = dblValori(0, 0)
            Punti(1, 122) = Interseca(1)

            Punti(0, 123) = dblValoriE(0, 0)
            Punti(1, 123) = dblValoriE(1, 0)

            'Adesso portiamo i punti nell'area schermo -------------------------------------
            ReDim PuntiGr(123)
            For i = 0 To 123
                PuntiGr(i) = New Point(Margini.Width + Convert.ToInt32(Steps(0) * (Punti(0, i) - ExtremesW(0))), Margini.Height - Convert.ToInt32(Steps(1) * (Punti(1, i) - ExtremesDp(0))))
            Next

            'Adesso che abbiamo tutti i punti, possiamo provare a disegnare la regione
            br = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(220, 255, 255))
            ' Winding mode fills the overlapping parts of a self-crossing polygon instead of
            ' leaving holes.
            gp = New System.Drawing.Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Winding)
            gp.AddPolygon(PuntiGr)
            rg = New System.Drawing.Region(gp)
            g.FillRegion(br, rg)
            rg.Dispose()
            gp.Dispose()
            br.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Bisection over the electronic curve's W limits for the root of the electronic polynomial
    ''' minus the main c0. That is the W where the electronic curve reaches the main curve's DP at W
    ''' = 0. Intersezione needs two slots.
    ''' </summary>
    Sub CalcolaPuntoDiIntersezione(ByRef Intersezione() As Double)
        Dim i, j As Integer
        Dim fx(1), m(1) As Double
        Dim Medio As Double
        Dim coeff As Double
        m(0) = dblEstremiCurve(1, 0)
        m(1) = dblEstremiCurve(1, 1)
        'Troviamo i punti che intersecano le curve
        For j = 1 To 999
            For i = 0 To 1
                fx(i) = (dblCoeffCurve(1, 0) - dblCoeffCurve(0, 0))
                coeff = m(i)
                For k As Integer = 1 To intPuntiCurve(1)
                    fx(i) += dblCoeffCurve(1, k) * coeff
                    coeff *= m(i)
                Next
            Next
            ' The same sign at both limits means no crossing. The result is then the electronic
            ' curve's last sample W and the main column 0 DP, which is the pair
            ' MostraAreaDiValidita tests for.
            If fx(0) * fx(1) > 0 Then
                'Attenzione, non hanno punto di intersezione
                Intersezione(0) = dblValoriE(0, 120)
                Intersezione(1) = dblValori(1, 0)
                Exit Sub
            Else
                ' Stops when the bracket width is within 0.0001 of its lower end, or of the
                ' starting width when the lower end is zero. With limits 1
                ' and 3, 15 halvings leave a width of 2/32768 ≈ 6.1e-5, which is below 0.0001 ×
                ' m(0) since m(0) ≥ 1. If 999 halvings never reach this, Intersezione keeps its
                ' incoming values.
                If (m(0) <> 0 AndAlso Math.Abs(m(1) - m(0)) / m(0) <= 0.0001) OrElse (m(0) = 0 AndAlso Math.Abs(m(1) - m(0)) <= 0.0001 * (dblEstremiCurve(1, 1) - dblEstremiCurve(1, 0))) Then
                    Intersezione(0) = m(0)
                    Intersezione(1) = fx(0) + dblCoeffCurve(0, 0)
                    Exit Sub
                Else
                    Medio = (m(1) + m(0)) / 2
                    coeff = (dblCoeffCurve(1, 0) - dblCoeffCurve(0, 0))
                    Dim x As Double = Medio
                    For k As Integer = 1 To intPuntiCurve(1)
                        coeff += dblCoeffCurve(1, k) * x
                        x *= Medio
                    Next
                    If fx(0) * coeff > 0 Then
                        m(0) = Medio
                    Else
                        m(1) = Medio
                    End If
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' The system curve is DP = DatiCurva(3)·W² + DatiCurva(4), so DatiCurva needs indices up to 4.
    ''' The function returns False with PuntoX = PuntoY = 0 unless CalcolaCurva has run and a
    ''' crossing is found.
    ''' </summary>
    Function IntersecaCurva(ByVal DatiCurva() As Double, ByRef PuntoX As Double, ByRef PuntoY As Double) As Boolean
        Dim fxInt(120) As Double 'punti della curva intorno al punto iniziale
        Dim i, j, p1 As Integer

        IntersecaCurva = False
        PuntoX = 0
        PuntoY = 0
        If blnCalcolatoCurva Then
            If blnElettronica Then
                ' Electronic pumps are not searched. The point given in DatiCurva(1) and
                ' DatiCurva(2) is accepted when the electronic curve's sample 119 reaches its W.
                If dblValoriE(0, 119) >= DatiCurva(1) Then
                    'Se c'è intersezione, ciò corrisponde al punto della seconda curva di idice 119
                    PuntoX = DatiCurva(1)
                    PuntoY = DatiCurva(2)
                    IntersecaCurva = True
                End If
            Else
                For i = 0 To 120 'valuto fxint
                    fxInt(i) = DatiCurva(3) * dblValori(0, i) * dblValori(0, i) + DatiCurva(4)
                Next

                p1 = -1

                For i = 0 To 119
                    Dim modxy() As Double = {fxInt(i) - dblValori(1, i), fxInt(i + 1) - dblValori(1, i + 1)}
                    ' The test is strictly < 0, so a sample lying exactly on the system curve
                    ' gives 0 and is not taken as a bracket.
                    If modxy(0) * modxy(1) < 0 Then
                        p1 = i
                        Exit For
                    End If
                Next

                'se p1=-1 non c'è intersezione
                If p1 >= 0 Then
                    'intersezione. ottimizzo uno degli estremi della finestra del giro
                    Dim Gira() As Double = {dblValori(0, p1), dblValori(0, p1 + 1)}
                    ' Halves the bracket between two samples. With a spacing of 0.025, two
                    ' halvings reach 0.00625, below the 0.01 stop.
                    For j = 1 To 1000
                        Dim dd As Double
                        Dim Vt() As Double
                        Dim Md() As Double
                        dd = (Gira(1) + Gira(0)) / 2
                        Dim PtTemp() As Double = {Gira(0), dd, Gira(1)}
                        Dim fxTemp() As Double = {DatiCurva(3) * Gira(0) * Gira(0) + DatiCurva(4), DatiCurva(3) * dd * dd + DatiCurva(4), DatiCurva(3) * Gira(1) * Gira(1) + DatiCurva(4)}

                        'Moltiplichiamo il valore di W per 60 (togliendo poi il numero 60 dalle funzioni)
                        'Giacchè le funzioni sono state calcolate con i valori delle pompe a 50 Hz
                        Vt = PtTemp
                        ' Vt refers to PtTemp's array, so this multiplies PtTemp itself by 60. The
                        ' ReDim below gives Vt a new array, and the pump curve is then evaluated
                        ' at 60 × W, e.g. W = 0.5 at 30.
                        For x As Integer = LBound(Vt) To UBound(Vt)
                            Vt(x) *= 60
                        Next
                        ReDim Vt(2)
                        For x As Integer = LBound(Vt) To UBound(Vt)
                            Vt(x) = dblCoeffCurve(0, 0)
                            Dim z As Double
                            z = PtTemp(x)
                            For y As Integer = 1 To intPuntiCurve(0)
                                Vt(x) += dblCoeffCurve(0, y) * z
                                z *= PtTemp(x)
                            Next
                        Next
                        Dim Fx() As Double
                        Fx = Vt
                        ' Fx shares Vt's array, so the pump DP is scaled by 0.0001 before it is
                        ' compared with the system DP.
                        For x As Integer = LBound(Fx) To UBound(Fx)
                            Fx(x) *= 0.0001
                        Next
                        ' Each entry is the sign (±1) of system DP minus pump DP at the lower
                        ' bracket end, the midpoint and the upper end. Equal values give 0/0 =
                        ' NaN, every comparison below is then False, and the function returns
                        ' False.
                        Md = {Math.Abs(fxTemp(0) - Fx(0)) / (fxTemp(0) - Fx(0)), Math.Abs(fxTemp(1) - Fx(1)) / (fxTemp(1) - Fx(1)), Math.Abs(fxTemp(2) - Fx(2)) / (fxTemp(2) - Fx(2))}
                        If Md(0) * Md(1) < 0 Then
                            'Secondo estremo
                            Gira(1) = dd
                        Else
                            If Md(1) * Md(2) < 0 Then
                                'Primo estremo
                                Gira(0) = dd
                            Else
                                'Non c'è più intersezione
                                IntersecaCurva = False
                                Exit Function
                            End If
                        End If
                        ' Returns the lower bracket end and the system DP there.
                        If Math.Abs(Gira(1) - Gira(0)) < 0.01 Then
                            IntersecaCurva = True
                            PuntoX = Gira(0)
                            PuntoY = DatiCurva(3) * Gira(0) * Gira(0) + DatiCurva(4)
                            Exit For
                        End If

                    Next

                End If
            End If
        End If
    End Function
#End Region


End Class
End Namespace

Namespace EcArch
''' <summary>
''' Calcolatore del K (o Kv) di un componente: dalla portata e dalla perdita di carico ricava il K,
''' oppure una delle due grandezze dalle altre. La grandezza incognita è quella scelta con i pulsanti
''' di opzione. In modalità Kv l'esponente è fisso a 2.
''' </summary>
Public Class frmK

#Region "Variabili"
    Private mblnReadOnly As Boolean
    Private mblnKv As Boolean
    ''' <summary>
    ''' This index picks both the label text in Load and the conversion factor in cmdCalcola, so the
    ''' two arrays must keep the same order.
    ''' </summary>
    Private meDpUM As eDpUM
    Private mePortataUM As ePortataUM
#End Region

#Region "Costruttore"
    Public Sub New(ByVal vblnReadOnly As Boolean, ByVal vblnKv As Boolean, ByVal vdblDP As Double, ByVal vdblPortata As Double, _
                   ByVal vdblEsponente As Double, ByVal vdblK As Double, ByVal veDpUM As eDpUM, ByVal vePortataUM As ePortataUM)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
        mblnKv = vblnKv
        meDpUM = veDpUM
        mePortataUM = vePortataUM
        txtDP.TextD = vdblDP
        txtPortata.TextD = vdblPortata
        ' In Kv mode the given exponent is discarded and 2 is used.
        txtEsponente.TextD = CDbl(IIf(vblnKv, 2.0R, vdblEsponente))
        txtK.TextD = vdblK
    End Sub
#End Region

#Region "Proprietà"
    Public ReadOnly Property DP() As Double
        Get
            Return txtDP.TextD
        End Get
    End Property

    Public ReadOnly Property Portata() As Double
        Get
            Return txtPortata.TextD
        End Get
    End Property

    Public ReadOnly Property Esponente() As Double
        Get
            Return txtEsponente.TextD
        End Get
    End Property
#End Region

    Private Sub frmK_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The unit text is picked by the enum's numeric value. Value 0 maps to an empty unit.
        optDP.Text &= " [" & New String() {"", "Pa", "daPa", "bar"}(meDpUM) & "]"
        optPortata.Text &= " [" & New String() {"", "kg/h", "m³/h"}(mePortataUM) & "]"
        If mblnKv Then
            optK.Text = "Kv [m³/h]"
            Me.Text = "Calcolo Kv"
        End If
        ' In Kv mode the exponent stays read-only because the formula fixes it at 2.
        txtEsponente.ReadOnly = mblnKv Or mblnReadOnly
        txtDP.ReadOnly = mblnReadOnly
        txtPortata.ReadOnly = mblnReadOnly
        txtK.ReadOnly = mblnReadOnly
        cmdCalcola.Enabled = Not mblnReadOnly
    End Sub

    ''' <summary>
    ''' Kv: G = Kv·√Δp (m³/h, bar) con le funzioni di modCalcoli. K: G = K·Δp^(1/n) con le stesse unità.
    ''' </summary>
    Private Sub cmdCalcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcola.Click
        Dim dblN As Double = txtEsponente.TextD
        ' These factors bring the pressure to bar and the flow to m³/h: 20000 Pa becomes 0.2 bar,
        ' and 1000 kg/h is divided by 1000 to become 1.
        Dim dblFattDp As Double = New Double() {1, 100000, 10000, 1}(meDpUM)
        Dim dblFattG As Double = New Double() {1, 1000, 1}(mePortataUM)
        If optK.Checked Then
            If mblnKv Then
                txtK.TextD = calcolaKV(txtDP.TextD, txtPortata.TextD, meDpUM, mePortataUM)
            ElseIf txtDP.TextD > 0 AndAlso dblN <> 0 Then
                ' Example with n = 2, 1000 kg/h and 20000 Pa: K = 1 / 0.2^0.5 ≈ 2.236.
                txtK.TextD = (txtPortata.TextD / dblFattG) / (txtDP.TextD / dblFattDp) ^ (1 / dblN)
            End If
        ElseIf optDP.Checked Then
            If mblnKv Then
                txtDP.TextD = calcolaDP(txtK.TextD, txtPortata.TextD, mePortataUM, meDpUM)
            ElseIf txtK.TextD <> 0 Then
                ' This inverts the K formula and converts back to the user's unit: (1 / 2.236)^2 =
                ' 0.2 bar, times 100000 gives 20000 Pa.
                txtDP.TextD = ((txtPortata.TextD / dblFattG) / txtK.TextD) ^ dblN * dblFattDp
            End If
        Else
            If mblnKv Then
                txtPortata.TextD = calcolaPortata(txtK.TextD, txtDP.TextD, meDpUM, mePortataUM)
            ElseIf txtDP.TextD > 0 AndAlso dblN <> 0 Then
                ' The same relation solved for flow and converted back: 2.236 · 0.2^0.5 · 1000 ≈
                ' 1000 kg/h.
                txtPortata.TextD = txtK.TextD * (txtDP.TextD / dblFattDp) ^ (1 / dblN) * dblFattG
            End If
        End If
    End Sub

End Class
End Namespace

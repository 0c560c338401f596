Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Potere fonoisolante (Rw, C, Ctr; UNI EN ISO 717-1) o livello di rumore da calpestio (Ln,w, CI;
''' UNI EN ISO 717-2) di un elemento, calcolati dai valori per terzi d'ottava da 100 a 3150 Hz letti
''' dalla tabella delle frequenze dell'archivio. Con IndiceUnico, o con la modifica dell'indice
''' abilitata, gli indici si scrivono a mano.
''' </summary>
Public Class frmPotFonoisolante

#Region "Variabili"
    ''' <summary>
    ''' Sixteen third-octave bands. The reference curves, spectra, grid rows and record fields all
    ''' follow this order, and position 7 is 500 Hz, where the indices are read.
    ''' </summary>
    Private Shared ReadOnly mintFrequenze() As Integer = {100, 125, 160, 200, 250, 315, 400, 500, 630, 800, 1000, 1250, 1600, 2000, 2500, 3150}
    ''' <summary>
    ''' Airborne reference curve, used for Rw.
    ''' </summary>
    Private Shared ReadOnly mdblRifRw() As Double = {33, 36, 39, 42, 45, 48, 51, 52, 53, 54, 55, 56, 56, 56, 56, 56}
    ''' <summary>
    ''' Impact reference curve, used for Ln,w.
    ''' </summary>
    Private Shared ReadOnly mdblRifLw() As Double = {62, 62, 62, 62, 62, 62, 61, 60, 59, 58, 57, 54, 51, 48, 45, 42}
    ''' <summary>
    ''' Spectrum used by Adattamento for C.
    ''' </summary>
    Private Shared ReadOnly mdblSpettroC() As Double = {-29, -26, -23, -21, -19, -17, -15, -13, -12, -11, -10, -9, -9, -9, -9, -9}
    ''' <summary>
    ''' Spectrum used by Adattamento for Ctr.
    ''' </summary>
    Private Shared ReadOnly mdblSpettroCtr() As Double = {-20, -20, -18, -16, -15, -14, -13, -12, -11, -9, -8, -9, -10, -11, -13, -15}
    Private mintCodice As Integer
    Private meArchivio As eArcDB
    Private meArcType As eArcType
    ''' <summary>
    ''' Selects airborne or impact mode, and for the Strutture archive it is also part of the record
    ''' filter.
    ''' </summary>
    Private meFreq As eStruttureFreqCalc
    Private mblnApplica As Boolean
#End Region

    Public Sub New(ByVal vintCodice As Integer, ByVal veArchivio As eArcDB, ByVal veArcType As eArcType, ByVal veFreq As eStruttureFreqCalc, ByVal vblnApplica As Boolean)
        InitializeComponent()
        mintCodice = vintCodice
        meArchivio = veArchivio
        meArcType = veArcType
        meFreq = veFreq
        mblnApplica = vblnApplica
        For Each intFreq As Integer In mintFrequenze
            ' Rows are created here, one per band, so R and Load can address rows by band
            ' position.
            dgvBande.Rows.Add(intFreq, 0.0R)
        Next
    End Sub

#Region "Proprietà"
    ''' <summary>
    ''' Returns one value per band, read from the grid as shown.
    ''' </summary>
    Public ReadOnly Property R() As Double()
        Get
            Dim dblR(mintFrequenze.Length - 1) As Double
            For intIdx As Integer = 0 To dblR.Length - 1
                dblR(intIdx) = checkDouble(dgvBande.Rows(intIdx).Cells(colValore.Index).Value)
            Next
            Return dblR
        End Get
    End Property

    ''' <summary>
    ''' Rw and Lw share txtIndice, as C and CI share txtC and EditRw and EditLw share chkEdit; which
    ''' name applies depends on meFreq.
    ''' </summary>
    Public Property Rw() As Double
        Get
            Return txtIndice.TextD
        End Get
        Set(ByVal value As Double)
            txtIndice.TextD = value
        End Set
    End Property

    Public Property Lw() As Double
        Get
            Return txtIndice.TextD
        End Get
        Set(ByVal value As Double)
            txtIndice.TextD = value
        End Set
    End Property

    Public Property C() As Double
        Get
            Return txtC.TextD
        End Get
        Set(ByVal value As Double)
            txtC.TextD = value
        End Set
    End Property

    Public Property CI() As Double
        Get
            Return txtC.TextD
        End Get
        Set(ByVal value As Double)
            txtC.TextD = value
        End Set
    End Property

    Public Property Ctr() As Double
        Get
            Return txtCtr.TextD
        End Get
        Set(ByVal value As Double)
            txtCtr.TextD = value
        End Set
    End Property

    Public Property EditRw() As Boolean
        Get
            Return chkEdit.Checked
        End Get
        Set(ByVal value As Boolean)
            chkEdit.Checked = value
        End Set
    End Property

    Public Property EditLw() As Boolean
        Get
            Return chkEdit.Checked
        End Get
        Set(ByVal value As Boolean)
            chkEdit.Checked = value
        End Set
    End Property

    Public Property IndiceUnico() As Boolean
        Get
            Return chkIndiceUnico.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIndiceUnico.Checked = value
        End Set
    End Property
#End Region

    Private Sub frmPotFonoisolante_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If meFreq = eStruttureFreqCalc.eLw Then
            Me.Text = "Rumore da calpestio"
            lblIndice.Text = "Ln,w [dB]"
            lblC.Text = "CI [dB]"
            lblCtr.Visible = False
            txtCtr.Visible = False
        End If
        Dim objArchivio As clsGenericArchive = CType(TabArchivi(checkArcType(meArcType, meArchivio)), clsGenericArchive)
        Dim objTabella As IGenericTable
        ' Filters on field 1 equal to the code; for Strutture, field 2 must also equal the
        ' frequency type.
        Dim strFiltro As String = String.Format("@1@={0}", mintCodice)
        If meArchivio = eArcDB.Strutture Then
            objTabella = objArchivio.TrovaTabella(eArcTable.Archivio)
            strFiltro &= String.Format(" AND @2@={0}", CInt(meFreq))
        Else
            objTabella = objArchivio.TrovaTabella(eArcTable.Dettagli)
        End If
        Dim lstDati As List(Of Hashtable) = objTabella.FiltraDati(strFiltro, "")
        If lstDati IsNot Nothing AndAlso lstDati.Count > 0 Then
            For intIdx As Integer = 0 To mintFrequenze.Length - 1
                ' Only the first matching record is used; band values start at field 3, so 100 Hz
                ' is field 3 and 3150 Hz is field 18.
                dgvBande.Rows(intIdx).Cells(colValore.Index).Value = checkDouble(lstDati(0)(intIdx + 3))
            Next
        End If
        ' Also computes the indices unless manual entry is on.
        AbilitaCampi()
    End Sub

    Private Sub AbilitaCampi() Handles chkIndiceUnico.CheckedChanged, chkEdit.CheckedChanged
        Dim blnManuale As Boolean = chkIndiceUnico.Checked OrElse chkEdit.Checked
        ' With only chkEdit checked the bands stay editable, but editing them no longer updates
        ' the indices.
        dgvBande.Enabled = Not chkIndiceUnico.Checked
        txtIndice.ReadOnly = Not blnManuale
        txtC.ReadOnly = Not blnManuale
        txtCtr.ReadOnly = Not blnManuale
        ' Leaving manual mode recalculates and overwrites the typed indices.
        If Not blnManuale Then Calcola()
    End Sub

    Private Sub dgvBande_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvBande.CellValueChanged
        ' Changes made while the form is hidden do not trigger a calculation.
        If Me.Visible AndAlso Not (chkIndiceUnico.Checked OrElse chkEdit.Checked) Then Calcola()
    End Sub

    ''' <summary>
    ''' Sposta la curva di riferimento a passi di 1 dB finché la somma degli scarti sfavorevoli non
    ''' supera 32 dB; l'indice è il valore della curva spostata a 500 Hz.
    ''' </summary>
    Private Sub Calcola()
        Dim dblR() As Double = R
        ' If no band is positive (for example, no record was found), the index fields keep their
        ' current values.
        If Array.TrueForAll(dblR, Function(d) d <= 0) Then Exit Sub
        Dim dblSomma As Double
        If meFreq = eStruttureFreqCalc.eLw Then
            ' The curve starts 100 dB low, so the exceedances are large; each pass raises it 1 dB
            ' until their sum is at most 32. If it stops at -5, Ln,w = 60 - 5 = 55.
            Dim intShift As Integer = -100
            Do
                dblSomma = 0
                For intIdx As Integer = 0 To dblR.Length - 1
                    dblSomma += Math.Max(0, dblR(intIdx) - (mdblRifLw(intIdx) + intShift))
                Next
                If dblSomma <= 32 Then Exit Do
                intShift += 1
            Loop
            txtIndice.TextD = mdblRifLw(7) + intShift
            dblSomma = 0
            ' Only positions 0 to 14 (100 to 2500 Hz) enter the energy sum for CI.
            For intIdx As Integer = 0 To 14
                dblSomma += 10 ^ (dblR(intIdx) / 10)
            Next
            txtC.TextD = Math.Round(10 * Math.Log10(dblSomma) - 15 - txtIndice.TextD)
        Else
            ' The curve starts 100 dB high and drops 1 dB per pass until the shortfalls add to at
            ' most 32. Stopping at -3 gives Rw = 52 - 3 = 49.
            Dim intShift As Integer = 100
            Do
                dblSomma = 0
                For intIdx As Integer = 0 To dblR.Length - 1
                    dblSomma += Math.Max(0, mdblRifRw(intIdx) + intShift - dblR(intIdx))
                Next
                If dblSomma <= 32 Then Exit Do
                intShift -= 1
            Loop
            txtIndice.TextD = mdblRifRw(7) + intShift
            ' Adattamento reads txtIndice, so Rw must already be written above.
            txtC.TextD = Adattamento(dblR, mdblSpettroC)
            txtCtr.TextD = Adattamento(dblR, mdblSpettroCtr)
        End If
    End Sub

    ''' <summary>
    ''' Termine di adattamento allo spettro: X = -10·log Σ 10^((Li-Ri)/10), meno Rw.
    ''' </summary>
    Private Function Adattamento(ByVal vdblR() As Double, ByVal vdblSpettro() As Double) As Double
        Dim dblSomma As Double = 0
        For intIdx As Integer = 0 To vdblR.Length - 1
            ' Each band adds 10^((spectrum - R)/10).
            dblSomma += 10 ^ ((vdblSpettro(intIdx) - vdblR(intIdx)) / 10)
        Next
        Return Math.Round(-10 * Math.Log10(dblSomma) - txtIndice.TextD)
    End Function

End Class
End Namespace

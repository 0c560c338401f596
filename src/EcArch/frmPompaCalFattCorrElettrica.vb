Imports Valvano
Imports Valvano.modCalcoliPompeCaloreUNITS_11300

Namespace EcArch
''' <summary>
''' Fattori di correzione di una pompa di calore elettrica. Fattori di carico (UNI/TS 11300-4):
''' FattCorr01..10 dai carichi 10..100 % con CalcCd, salvo modifica manuale. Clima di riferimento
''' (UNI EN 14825), condizioni A..D a -7, +2, +7, +12 °C: carico parziale PLR·Pdes, rapporto di
''' capacità CR = PLR·Pdes/DC, fattore fCOP = CR/(Cd·CR+1-Cd) e COP a carico parziale Copp = COP·fCOP,
''' salvo modifica manuale di CR e fCOP.
''' </summary>
Public Class frmPompaCalFattCorrElettrica

#Region "Variabili"
    ''' <summary>
    ''' One partial-load ratio per test condition, in the same order as mstrCondizioni; Ricalcola
    ''' multiplies it by Pdes to get the load at that condition.
    ''' </summary>
    Private Shared ReadOnly mdblPLR() As Double = {0.885, 0.538, 0.346, 0.154}
    ''' <summary>
    ''' Lower-case suffixes of the per-condition properties (DC_a, CR_b, ...); upper-cased, they
    ''' also label the rows of dgvCondizioni.
    ''' </summary>
    Private Shared ReadOnly mstrCondizioni() As String = {"a", "b", "c", "d"}
    ''' <summary>
    ''' Property name prefixes in the order of the dgvCondizioni columns from index 1: DC, Cop, CR,
    ''' fCOP, Copp. Load and cmdOK_Click build names as prefix plus suffix, for example "fCOP_"
    ''' &amp; "c" gives fCOP_c, so renaming one of these properties breaks that access only at run
    ''' time.
    ''' </summary>
    Private Shared ReadOnly mstrGrandezze() As String = {"DC_", "Cop_", "CR_", "fCOP_", "Copp_"}
    ''' <summary>
    ''' When True, the data panel is disabled, no recalculation runs at load and OK writes nothing
    ''' back.
    ''' </summary>
    Private mblnReadOnly As Boolean
#End Region

#Region "Proprietà"
    Public Property ModoFunz As eModFunzPompaCalore11300
    Public Property TipoPompa As eTipoPompaCalore11300
    Public Property TipoSorgCalda As eTipoSorgenteEsternaInterna
    Public Property Fmin As Double
    Public Property FattCorr As Double
    Public Property EditFattCorr As Boolean
    Public Property EditAllFattCorr As Boolean
    Public Property TipoCalcolo As ePompeCaloreTipoCalcoloCoeffCorr
    Public Property EditPdes As Boolean
    Public Property Pdes As Double
    Public Property EditCrFCop As Boolean
    ''' <summary>
    ''' FattCorr00..FattCorr10 are read and written by name through CallByName, one per dgvFattori
    ''' row from 0 % to 100 %. Ricalcola never recalculates row 0.
    ''' </summary>
    Public Property FattCorr00 As Double
    Public Property FattCorr01 As Double
    Public Property FattCorr02 As Double
    Public Property FattCorr03 As Double
    Public Property FattCorr04 As Double
    Public Property FattCorr05 As Double
    Public Property FattCorr06 As Double
    Public Property FattCorr07 As Double
    Public Property FattCorr08 As Double
    Public Property FattCorr09 As Double
    Public Property FattCorr10 As Double
    Public Property DC_a As Double
    Public Property DC_b As Double
    Public Property DC_c As Double
    Public Property DC_d As Double
    Public Property Cop_a As Double
    Public Property Cop_b As Double
    Public Property Cop_c As Double
    Public Property Cop_d As Double
    Public Property CR_a As Double
    Public Property CR_b As Double
    Public Property CR_c As Double
    Public Property CR_d As Double
    Public Property fCOP_a As Double
    Public Property fCOP_b As Double
    Public Property fCOP_c As Double
    Public Property fCOP_d As Double
    Public Property Copp_a As Double
    Public Property Copp_b As Double
    Public Property Copp_c As Double
    Public Property Copp_d As Double
#End Region

    Public Sub New(ByVal vblnReadOnly As Boolean)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
    End Sub

    Private Sub frmPompaCalFattCorrElettrica_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFattCorr.TextD = FattCorr
        chkEditFattCorr.Checked = EditFattCorr
        chkEditAllFattCorr.Checked = EditAllFattCorr
        optEN14825.Checked = (TipoCalcolo = ePompeCaloreTipoCalcoloCoeffCorr.eClimaRif)
        txtPdes.TextD = Pdes
        chkEditPdes.Checked = EditPdes
        chkEditCrFCop.Checked = EditCrFCop
        For intIdx As Integer = 0 To 10
            ' Row intIdx shows intIdx*10 % and the property whose number uses the "00" format, for
            ' example 3 gives "30 %" and FattCorr03.
            dgvFattori.Rows.Add(intIdx * 10 & " %", CallByName(Me, "FattCorr" & intIdx.ToString("00"), CallType.Get))
        Next
        For intCond As Integer = 0 To 3
            dgvCondizioni.Rows.Add(UCase(mstrCondizioni(intCond)))
            For intGr As Integer = 0 To mstrGrandezze.Length - 1
                ' Cells are offset by one because column 0 holds the condition letter.
                dgvCondizioni.Rows(intCond).Cells(intGr + 1).Value = CallByName(Me, mstrGrandezze(intGr) & mstrCondizioni(intCond), CallType.Get)
            Next
        Next
        pnlDati.Enabled = Not mblnReadOnly
        cmdAnnulla.Visible = Not mblnReadOnly
        ' Called directly so the read-only state of the fields matches the check boxes set above,
        ' since CheckedChanged fires only when a value actually changes.
        Modifica_CheckedChanged(Nothing, Nothing)
        ' Replaces the stored automatic values with freshly computed ones; in read-only mode the
        ' stored values are shown unchanged.
        If Not mblnReadOnly Then Ricalcola()
    End Sub

    Private Sub Modifica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEditFattCorr.CheckedChanged, chkEditAllFattCorr.CheckedChanged, chkEditPdes.CheckedChanged, chkEditCrFCop.CheckedChanged
        txtFattCorr.ReadOnly = Not chkEditFattCorr.Checked
        colFattore.ReadOnly = Not chkEditAllFattCorr.Checked
        txtPdes.ReadOnly = Not chkEditPdes.Checked
        colCR.ReadOnly = Not chkEditCrFCop.Checked
        colfCOP.ReadOnly = Not chkEditCrFCop.Checked
    End Sub

    Private Function Cella(ByVal vobjGriglia As DataGridView, ByVal vintRiga As Integer, ByVal vintCol As Integer) As Double
        ' Every value read back from either grid goes through checkDouble here.
        Return checkDouble(vobjGriglia.Rows(vintRiga).Cells(vintCol).Value)
    End Function

    Private Sub Ricalcola() Handles cmdCalcola.Click
        ' Commits cell edits still in progress, so values typed but not yet confirmed are used
        ' below.
        dgvFattori.EndEdit()
        dgvCondizioni.EndEdit()
        If Not chkEditAllFattCorr.Checked Then
            For intIdx As Integer = 1 To 10
                ' Row intIdx (load intIdx*10 %) gets CalcCd with intIdx - 1, so row 1 (10 %)
                ' passes 0 and row 10 passes 9.
                dgvFattori.Rows(intIdx).Cells(colFattore.Index).Value = CalcCd(ModoFunz, intIdx - 1, Fmin)
            Next
        End If
        ' Cd is 0.25 for an external hot source and 0.9 for any other.
        Dim dblCd As Double = CDbl(IIf(TipoSorgCalda = eTipoSorgenteEsternaInterna.eEsterna, 0.25, 0.9))
        For intCond As Integer = 0 To 3
            Dim dblCR As Double = Cella(dgvCondizioni, intCond, colCR.Index)
            Dim dblFCop As Double = Cella(dgvCondizioni, intCond, colfCOP.Index)
            If Not chkEditCrFCop.Checked Then
                Dim dblDC As Double = Cella(dgvCondizioni, intCond, colDC.Index)
                ' CR is capped at 1, and is 1 when DC is not positive. Example, condition A: PLR
                ' 0.885, Pdes 10, DC 12 gives 8.85/12 = 0.7375; with DC 8 the ratio 1.106 becomes
                ' 1.
                dblCR = CDbl(IIf(dblDC > 0, Math.Min(1, mdblPLR(intCond) * txtPdes.TextD / dblDC), 1))
                ' With Cd 0.25 and CR 0.5: 0.5/(0.125 + 0.75) = 0.571. CR 1 gives fCOP 1 for any
                ' Cd.
                dblFCop = dblCR / (dblCd * dblCR + 1 - dblCd)
                dgvCondizioni.Rows(intCond).Cells(colCR.Index).Value = dblCR
                dgvCondizioni.Rows(intCond).Cells(colfCOP.Index).Value = dblFCop
            End If
            ' Copp is recomputed in both modes, from the Cop column and whichever fCOP is in use,
            ' including one typed by hand.
            dgvCondizioni.Rows(intCond).Cells(colCopp.Index).Value = Cella(dgvCondizioni, intCond, colCop.Index) * dblFCop
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If mblnReadOnly Then Exit Sub
        ' Recalculating first keeps the saved CR, fCOP and Copp consistent with the other grid
        ' values.
        Ricalcola()
        FattCorr = txtFattCorr.TextD
        EditFattCorr = chkEditFattCorr.Checked
        EditAllFattCorr = chkEditAllFattCorr.Checked
        ' An unchecked EN 14825 option maps to eFattoriCorr.
        TipoCalcolo = CType(IIf(optEN14825.Checked, ePompeCaloreTipoCalcoloCoeffCorr.eClimaRif, ePompeCaloreTipoCalcoloCoeffCorr.eFattoriCorr), ePompeCaloreTipoCalcoloCoeffCorr)
        Pdes = txtPdes.TextD
        EditPdes = chkEditPdes.Checked
        EditCrFCop = chkEditCrFCop.Checked
        For intIdx As Integer = 0 To 10
            CallByName(Me, "FattCorr" & intIdx.ToString("00"), CallType.Let, Cella(dgvFattori, intIdx, colFattore.Index))
        Next
        For intCond As Integer = 0 To 3
            For intGr As Integer = 0 To mstrGrandezze.Length - 1
                ' The reverse of Load: column intGr+1 of row intCond goes into the property named
                ' prefix plus suffix.
                CallByName(Me, mstrGrandezze(intGr) & mstrCondizioni(intCond), CallType.Let, Cella(dgvCondizioni, intCond, intGr + 1))
            Next
        Next
    End Sub

End Class
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Resa di un pannello a soffitto in riscaldamento e in raffrescamento: campo di differenza di
''' temperatura e due punti (ΔT, resa), da cui la curva q = K·ΔT^n. I valori si leggono e si
''' riscrivono in Dati, con le chiavi dei campi dell'elemento.
''' </summary>
Public Class frmResaPannSoffitto

#Region "Variabili"
    Private mblnReadOnly As Boolean
    Private mblnCaricato As Boolean
    Private mobjCampi(,) As eArcPannSoffittoTi = { _
        {eArcPannSoffittoTi.DeltaTminRisc, eArcPannSoffittoTi.DeltaTminRaff}, {eArcPannSoffittoTi.DeltaTmaxRisc, eArcPannSoffittoTi.DeltaTmaxRaff}, _
        {eArcPannSoffittoTi.DeltaT1Risc, eArcPannSoffittoTi.DeltaT1Raff}, {eArcPannSoffittoTi.Resa1Risc, eArcPannSoffittoTi.Resa1Raff}, _
        {eArcPannSoffittoTi.DeltaT2Risc, eArcPannSoffittoTi.DeltaT2Raff}, {eArcPannSoffittoTi.Resa2Risc, eArcPannSoffittoTi.Resa2Raff}}
#End Region

    Public Property Dati As Hashtable

    Public Sub New(ByVal vblnReadOnly As Boolean)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
    End Sub

    Private Sub frmResaPannSoffitto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Dati Is Nothing Then Dati = New Hashtable
        For Each strRiga As String In New String() {"ΔT minima [K]", "ΔT massima [K]", "ΔT punto 1 [K]", "Resa punto 1 [W/m²]", "ΔT punto 2 [K]", "Resa punto 2 [W/m²]"}
            dgvResa.Rows.Add(strRiga)
        Next
        For intRiga As Integer = 0 To 5
            For intCol As Integer = 0 To 1
                dgvResa.Rows(intRiga).Cells(intCol + 1).Value = checkDouble(Dati(CInt(mobjCampi(intRiga, intCol))))
            Next
        Next
        chkEditRisc.Checked = checkBool(Dati(CInt(eArcPannSoffittoTi.EditDeltaTRisc)))
        chkEditRaff.Checked = checkBool(Dati(CInt(eArcPannSoffittoTi.EditDeltaTRaff)))
        dgvResa.ReadOnly = mblnReadOnly
        colDesc.ReadOnly = True
        chkEditRisc.Enabled = Not mblnReadOnly
        chkEditRaff.Enabled = Not mblnReadOnly
        cmdAnnulla.Visible = Not mblnReadOnly
        mblnCaricato = True
        MostraCurve()
    End Sub

    Private Sub dgvResa_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResa.CellValueChanged
        If mblnCaricato Then MostraCurve()
    End Sub

    ''' <summary>
    ''' Esponente n = ln(q2/q1)/ln(ΔT2/ΔT1) e coefficiente K = q1/ΔT1^n di ciascuna colonna.
    ''' </summary>
    Private Sub MostraCurve()
        Dim strCurve(1) As String
        For intCol As Integer = 0 To 1
            Dim dblDT1 As Double = checkDouble(dgvResa.Rows(2).Cells(intCol + 1).Value)
            Dim dblQ1 As Double = checkDouble(dgvResa.Rows(3).Cells(intCol + 1).Value)
            Dim dblDT2 As Double = checkDouble(dgvResa.Rows(4).Cells(intCol + 1).Value)
            Dim dblQ2 As Double = checkDouble(dgvResa.Rows(5).Cells(intCol + 1).Value)
            If dblDT1 > 0 AndAlso dblDT2 > 0 AndAlso dblQ1 > 0 AndAlso dblQ2 > 0 AndAlso dblDT1 <> dblDT2 Then
                Dim dblN As Double = Math.Log(dblQ2 / dblQ1) / Math.Log(dblDT2 / dblDT1)
                strCurve(intCol) = String.Format("K = {0:0.000}  n = {1:0.000}", dblQ1 / dblDT1 ^ dblN, dblN)
            End If
        Next
        lblCurve.Text = String.Format("Riscaldamento: {0}    Raffrescamento: {1}", strCurve(0), strCurve(1))
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If mblnReadOnly Then Exit Sub
        dgvResa.EndEdit()
        For intRiga As Integer = 0 To 5
            For intCol As Integer = 0 To 1
                Dati(CInt(mobjCampi(intRiga, intCol))) = checkDouble(dgvResa.Rows(intRiga).Cells(intCol + 1).Value)
            Next
        Next
        Dati(CInt(eArcPannSoffittoTi.EditDeltaTRisc)) = chkEditRisc.Checked
        Dati(CInt(eArcPannSoffittoTi.EditDeltaTRaff)) = chkEditRaff.Checked
    End Sub

End Class
End Namespace

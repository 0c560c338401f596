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
    ''' <summary>
    ''' Six rows by two columns: rows follow the labels added in Load, column 0 is heating and
    ''' column 1 is cooling. Load and OK both map grid cell (row, col + 1) through this table.
    ''' </summary>
    Private mobjCampi(,) As eArcPannSoffittoTi = { _
        {eArcPannSoffittoTi.DeltaTminRisc, eArcPannSoffittoTi.DeltaTminRaff}, {eArcPannSoffittoTi.DeltaTmaxRisc, eArcPannSoffittoTi.DeltaTmaxRaff}, _
        {eArcPannSoffittoTi.DeltaT1Risc, eArcPannSoffittoTi.DeltaT1Raff}, {eArcPannSoffittoTi.Resa1Risc, eArcPannSoffittoTi.Resa1Raff}, _
        {eArcPannSoffittoTi.DeltaT2Risc, eArcPannSoffittoTi.DeltaT2Raff}, {eArcPannSoffittoTi.Resa2Risc, eArcPannSoffittoTi.Resa2Raff}}
#End Region

    ''' <summary>
    ''' Keyed by CInt of the field enum; OK writes into this same table, and the caller reads it
    ''' after the dialog closes.
    ''' </summary>
    Public Property Dati As Hashtable

    Public Sub New(ByVal vblnReadOnly As Boolean)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
    End Sub

    Private Sub frmResaPannSoffitto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created when missing, so the lookups below have a table to read.
        If Dati Is Nothing Then Dati = New Hashtable
        For Each strRiga As String In New String() {"ΔT minima [K]", "ΔT massima [K]", "ΔT punto 1 [K]", "Resa punto 1 [W/m²]", "ΔT punto 2 [K]", "Resa punto 2 [W/m²]"}
            dgvResa.Rows.Add(strRiga)
        Next
        For intRiga As Integer = 0 To 5
            For intCol As Integer = 0 To 1
                ' Offset by one because column 0 holds the description.
                dgvResa.Rows(intRiga).Cells(intCol + 1).Value = checkDouble(Dati(CInt(mobjCampi(intRiga, intCol))))
            Next
        Next
        chkEditRisc.Checked = checkBool(Dati(CInt(eArcPannSoffittoTi.EditDeltaTRisc)))
        chkEditRaff.Checked = checkBool(Dati(CInt(eArcPannSoffittoTi.EditDeltaTRaff)))
        dgvResa.ReadOnly = mblnReadOnly
        ' Set after dgvResa.ReadOnly so the description column stays locked even when the grid is
        ' editable.
        colDesc.ReadOnly = True
        chkEditRisc.Enabled = Not mblnReadOnly
        chkEditRaff.Enabled = Not mblnReadOnly
        cmdAnnulla.Visible = Not mblnReadOnly
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If mblnReadOnly Then Exit Sub
        ' Commits a cell edit still in progress before the values are read.
        dgvResa.EndEdit()
        For intRiga As Integer = 0 To 5
            For intCol As Integer = 0 To 1
                Dati(CInt(mobjCampi(intRiga, intCol))) = checkDouble(dgvResa.Rows(intRiga).Cells(intCol + 1).Value)
            Next
        Next
        Dati(CInt(eArcPannSoffittoTi.EditDeltaTRisc)) = chkEditRisc.Checked
        ' The edit flags are stored as Booleans, next to the numeric fields.
        Dati(CInt(eArcPannSoffittoTi.EditDeltaTRaff)) = chkEditRaff.Checked
    End Sub

End Class
End Namespace

' Lets the user edit a window's height, with an optional sopraluce section, against the Hashtable
' passed to the constructor. On Load, CaricaDati fills the fields from keys 77, 49 and 50. The
' text and check handlers keep txtHTotale updated. On OK, SalvaDati writes the fields back to the
' same Hashtable unless the form is read-only.
Namespace EcArch
Public Class frmAltezzaFinestra

    'Variabili e costanti
    Private mobjDati As Hashtable
    Private mblnReadOnly As Boolean = False

    'Proprietà
    Public ReadOnly Property Altezza() As Double
        Get
            ' Returns the computed total, not just the window field, so callers get the sum
            ' including any sopraluce height.
            Altezza = txtHTotale.TextD
        End Get
    End Property

    Public Sub New(ByVal vobjDati As Hashtable, ByVal vblnReadOnly As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mobjDati = vobjDati
        mblnReadOnly = vblnReadOnly

    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If mblnReadOnly = True Then
            txtHFinestra.ReadOnly = True
            chkSopraluce.Enabled = False
            txtHSopraluce.ReadOnly = True
            ' In read-only mode OK takes Annulla's place, leaving a single button that closes the
            ' dialog.
            cmdOK.Location = cmdAnnulla.Location
            cmdAnnulla.Visible = False
        End If

        CaricaDati()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Read-only OK closes without touching the Hashtable.
        If mblnReadOnly = False Then SalvaDati()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHFinestra.TextChanged, txtHSopraluce.TextChanged, chkSopraluce.CheckedChanged

        If chkSopraluce.Checked = True Then
            ' For example, window 120 plus sopraluce 40 gives a total of 160.
            txtHTotale.TextD = txtHFinestra.TextD + txtHSopraluce.TextD
        Else
            txtHTotale.TextD = txtHFinestra.TextD
        End If

    End Sub

    Private Sub chkSopraluce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSopraluce.CheckedChanged

        pnlSopraluce.Enabled = chkSopraluce.Checked
        If chkSopraluce.Checked = False Then txtHSopraluce.TextD = 0

    End Sub

    Private Sub CaricaDati()

        If Not mobjDati Is Nothing Then

            txtHFinestra.TextD = checkDouble(mobjDati.Item(77))
            chkSopraluce.Checked = checkBool(mobjDati.Item(49))
            If chkSopraluce.Checked = True Then
                txtHSopraluce.TextD = checkDouble(mobjDati.Item(50))
            Else
                ' When unchecked, any stored value at key 50 is ignored and shown as 0.
                txtHSopraluce.TextD = 0
            End If

        End If

    End Sub


    Private Sub SalvaDati()


        mobjDati.Item(77) = txtHFinestra.TextD
        mobjDati.Item(49) = chkSopraluce.Checked
        ' Key 50 is always written, and it is 0 whenever the checkbox is off.
        mobjDati.Item(50) = txtHSopraluce.TextD

    End Sub


End Class
End Namespace

Namespace EcArch
''' <summary>
''' Stampa dell'archivio corrente (modStampe.StampaArchivio): tutto l'archivio oppure l'intervallo
''' di gruppi scelto fra le righe della griglia dei gruppi, con o senza gli elementi.
''' </summary>
Friend Class frmStampa

#Region "Variabili"
    Private mobjViewModel As clsViewModel
    Private mobjGrigliaGruppi As Valvano.ECGrid.UecDataGridView
#End Region

    Public Sub New(ByVal vobjViewModel As clsViewModel, ByVal vobjGrigliaGruppi As Valvano.ECGrid.UecDataGridView)
        InitializeComponent()
        mobjViewModel = vobjViewModel
        mobjGrigliaGruppi = vobjGrigliaGruppi
    End Sub

    Private Sub frmStampa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The floor of 1 keeps the NumericUpDown limits valid when the groups grid is empty.
        Dim intRighe As Integer = Math.Max(1, mobjGrigliaGruppi.Rows.Count)
        nudDa.Maximum = intRighe
        nudA.Maximum = intRighe
        ' By default the range covers every row.
        nudA.Value = intRighe
        ' The option to print groups only is offered just when CurrentArchive is not 0.
        chkSoloGruppi.Visible = mobjViewModel.CurrentArchive <> 0
    End Sub

    Private Sub optIntervallo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optIntervallo.CheckedChanged
        nudDa.Enabled = optIntervallo.Checked
        nudA.Enabled = optIntervallo.Checked
    End Sub

    Private Sub Avanzamento(ByVal vintMax As Integer, ByVal vintVal As Integer)
        ' This callback is handed to StampaArchivio; the clamps keep the progress bar from
        ' throwing, and DoEvents repaints it during printing.
        prgAvanzamento.Maximum = Math.Max(1, vintMax)
        prgAvanzamento.Value = Math.Min(Math.Max(0, vintVal), prgAvanzamento.Maximum)
        Application.DoEvents()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' -1 for both ends is passed when the range option is not checked.
        Dim intDa As Integer = -1
        Dim intA As Integer = -1
        If optIntervallo.Checked Then
            ' Reversed ends are swapped, so from 7 to 3 prints rows 3 to 7.
            intDa = CInt(Math.Min(nudDa.Value, nudA.Value))
            intA = CInt(Math.Max(nudDa.Value, nudA.Value))
        End If
        ' The button is disabled so that printing cannot be started twice, and this method does
        ' not enable it again.
        cmdOK.Enabled = False
        StampaArchivio(CType(mobjViewModel.CurrentArchive, Valvano.EcDitte.eArcDB), mobjViewModel.CurrentArchiveType, TipoStampa.Archivio, _
                       mobjViewModel.FormArchivi, intDa, intA, AddressOf Avanzamento, mobjGrigliaGruppi, chkSoloGruppi.Checked)
    End Sub

End Class
End Namespace

Namespace EcArch
''' <summary>
''' Area di riferimento (sezione) di una bocca circolare, dal diametro, o rettangolare, dai lati;
''' l'area è nell'unità delle misure al quadrato.
''' </summary>
Public Class frmAreaRif

    Public ReadOnly Property Sezione() As Double
        Get
            If optCircolare.Checked Then Return Math.PI * txtDiametro.TextD ^ 2 / 4
            Return txtLatoA.TextD * txtLatoB.TextD
        End Get
    End Property

    Private Sub Dati_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCircolare.CheckedChanged, txtDiametro.TextChanged, txtLatoA.TextChanged, txtLatoB.TextChanged
        txtDiametro.ReadOnly = Not optCircolare.Checked
        txtLatoA.ReadOnly = optCircolare.Checked
        txtLatoB.ReadOnly = optCircolare.Checked
        lblSezione.Text = String.Format("Sezione: {0:0.0000}", Sezione)
    End Sub

End Class
End Namespace

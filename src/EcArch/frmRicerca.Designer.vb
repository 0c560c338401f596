Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRicerca
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtTesto = New System.Windows.Forms.TextBox()
        Me.cmdCerca = New System.Windows.Forms.Button()
        Me.lstRisultati = New System.Windows.Forms.ListBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.txtTesto.Bounds = New Rectangle(12, 12, 360, 22)
        Me.txtTesto.Name = "txtTesto"
        Me.cmdCerca.Bounds = New Rectangle(378, 10, 80, 26)
        Me.cmdCerca.Name = "cmdCerca"
        Me.cmdCerca.Text = "Cerca"
        Me.lstRisultati.Bounds = New Rectangle(12, 44, 446, 220)
        Me.lstRisultati.Name = "lstRisultati"
        Me.cmdOK.Bounds = New Rectangle(292, 272, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(378, 272, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdCerca
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(470, 308)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtTesto, Me.cmdCerca, Me.lstRisultati, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRicerca"
        Me.Text = "Ricerca"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents txtTesto As System.Windows.Forms.TextBox
    Friend WithEvents cmdCerca As System.Windows.Forms.Button
    Friend WithEvents lstRisultati As System.Windows.Forms.ListBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

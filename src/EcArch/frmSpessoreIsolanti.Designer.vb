Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpessoreIsolanti
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstSpessori = New System.Windows.Forms.ListBox()
        Me.pnlModifica = New System.Windows.Forms.Panel()
        Me.txtSpessore = New Valvano.uecText()
        Me.cmdAggiungi = New System.Windows.Forms.Button()
        Me.cmdRimuovi = New System.Windows.Forms.Button()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.pnlModifica.SuspendLayout()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.lstSpessori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSpessori.Name = "lstSpessori"
        Me.txtSpessore.Bounds = New Rectangle(6, 6, 70, 22)
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.TextFormat = "0"
        Me.cmdAggiungi.Bounds = New Rectangle(82, 4, 70, 26)
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.Text = "Aggiungi"
        Me.cmdRimuovi.Bounds = New Rectangle(156, 4, 70, 26)
        Me.cmdRimuovi.Name = "cmdRimuovi"
        Me.cmdRimuovi.Text = "Rimuovi"
        Me.pnlModifica.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtSpessore, Me.cmdAggiungi, Me.cmdRimuovi})
        Me.pnlModifica.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlModifica.Height = 34
        Me.pnlModifica.Name = "pnlModifica"
        Me.cmdOK.Bounds = New Rectangle(60, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(146, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(234, 300)
        Me.Controls.Add(Me.lstSpessori)
        Me.Controls.Add(Me.pnlModifica)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSpessoreIsolanti"
        Me.Text = "Spessori isolante [mm]"
        Me.pnlModifica.ResumeLayout(False)
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lstSpessori As System.Windows.Forms.ListBox
    Friend WithEvents pnlModifica As System.Windows.Forms.Panel
    Friend WithEvents txtSpessore As Valvano.uecText
    Friend WithEvents cmdAggiungi As System.Windows.Forms.Button
    Friend WithEvents cmdRimuovi As System.Windows.Forms.Button
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

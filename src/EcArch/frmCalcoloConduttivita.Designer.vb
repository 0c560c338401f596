Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalcoloConduttivita
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.lblTrasmittanza = New System.Windows.Forms.Label()
        Me.lblResistenza = New System.Windows.Forms.Label()
        Me.lblConduttivita = New System.Windows.Forms.Label()
        Me.txtSpessore = New Valvano.uecText()
        Me.txtTrasmittanza = New Valvano.uecText()
        Me.txtResistenza = New Valvano.uecText()
        Me.txtConduttivita = New Valvano.uecText()
        Me.cmdCalcola = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblSpessore.Bounds = New Rectangle(12, 14, 170, 20)
        Me.lblSpessore.Name = "lblSpessore"
        Me.lblSpessore.Text = "Spessore [mm]"
        Me.lblTrasmittanza.Bounds = New Rectangle(12, 42, 170, 20)
        Me.lblTrasmittanza.Name = "lblTrasmittanza"
        Me.lblTrasmittanza.Text = "Conduttanza [W/m²K]"
        Me.lblResistenza.Bounds = New Rectangle(12, 70, 170, 20)
        Me.lblResistenza.Name = "lblResistenza"
        Me.lblResistenza.Text = "Resistenza [m²K/W]"
        Me.lblConduttivita.Bounds = New Rectangle(12, 98, 170, 20)
        Me.lblConduttivita.Name = "lblConduttivita"
        Me.lblConduttivita.Text = "Conduttività [W/mK]"
        Me.txtSpessore.Bounds = New Rectangle(190, 12, 100, 22)
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.TextFormat = "0.0"
        Me.txtTrasmittanza.Bounds = New Rectangle(190, 40, 100, 22)
        Me.txtTrasmittanza.Name = "txtTrasmittanza"
        Me.txtTrasmittanza.TextFormat = "0.000"
        Me.txtResistenza.Bounds = New Rectangle(190, 68, 100, 22)
        Me.txtResistenza.Name = "txtResistenza"
        Me.txtResistenza.TextFormat = "0.000"
        Me.txtConduttivita.Bounds = New Rectangle(190, 96, 100, 22)
        Me.txtConduttivita.Name = "txtConduttivita"
        Me.txtConduttivita.TextFormat = "0.000"
        Me.cmdCalcola.Bounds = New Rectangle(12, 130, 90, 26)
        Me.cmdCalcola.Name = "cmdCalcola"
        Me.cmdCalcola.Text = "Calcola"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(124, 130, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(210, 130, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(302, 168)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSpessore, Me.lblTrasmittanza, Me.lblResistenza, Me.lblConduttivita, Me.txtSpessore, Me.txtTrasmittanza, Me.txtResistenza, Me.txtConduttivita, Me.cmdCalcola, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmCalcoloConduttivita"
        Me.Text = "Calcolo conduttività"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblSpessore As System.Windows.Forms.Label
    Friend WithEvents lblTrasmittanza As System.Windows.Forms.Label
    Friend WithEvents lblResistenza As System.Windows.Forms.Label
    Friend WithEvents lblConduttivita As System.Windows.Forms.Label
    Friend WithEvents txtSpessore As Valvano.uecText
    Friend WithEvents txtTrasmittanza As Valvano.uecText
    Friend WithEvents txtResistenza As Valvano.uecText
    Friend WithEvents txtConduttivita As Valvano.uecText
    Friend WithEvents cmdCalcola As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

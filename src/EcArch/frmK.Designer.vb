Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmK
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optDP = New System.Windows.Forms.RadioButton()
        Me.optPortata = New System.Windows.Forms.RadioButton()
        Me.optK = New System.Windows.Forms.RadioButton()
        Me.lblEsponente = New System.Windows.Forms.Label()
        Me.txtDP = New Valvano.uecText()
        Me.txtPortata = New Valvano.uecText()
        Me.txtK = New Valvano.uecText()
        Me.txtEsponente = New Valvano.uecText()
        Me.cmdCalcola = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.optDP.Location = New Point(12, 14)
        Me.optDP.Size = New Size(170, 20)
        Me.optDP.Name = "optDP"
        Me.optDP.Text = "Perdita di carico"
        Me.optPortata.Location = New Point(12, 44)
        Me.optPortata.Size = New Size(170, 20)
        Me.optPortata.Name = "optPortata"
        Me.optPortata.Text = "Portata"
        Me.lblEsponente.Location = New Point(30, 76)
        Me.lblEsponente.Size = New Size(150, 20)
        Me.lblEsponente.Name = "lblEsponente"
        Me.lblEsponente.Text = "Esponente n"
        Me.optK.Location = New Point(12, 104)
        Me.optK.Size = New Size(170, 20)
        Me.optK.Name = "optK"
        Me.optK.Text = "K"
        Me.optK.Checked = True
        Me.txtDP.Location = New Point(190, 12)
        Me.txtDP.Size = New Size(110, 22)
        Me.txtDP.Name = "txtDP"
        Me.txtDP.TextFormat = "0.00"
        Me.txtPortata.Location = New Point(190, 42)
        Me.txtPortata.Size = New Size(110, 22)
        Me.txtPortata.Name = "txtPortata"
        Me.txtPortata.TextFormat = "0.00"
        Me.txtEsponente.Location = New Point(190, 72)
        Me.txtEsponente.Size = New Size(110, 22)
        Me.txtEsponente.Name = "txtEsponente"
        Me.txtEsponente.TextFormat = "0.000"
        Me.txtK.Location = New Point(190, 102)
        Me.txtK.Size = New Size(110, 22)
        Me.txtK.Name = "txtK"
        Me.txtK.TextFormat = "0.0000"
        Me.cmdCalcola.Location = New Point(12, 140)
        Me.cmdCalcola.Size = New Size(90, 26)
        Me.cmdCalcola.Name = "cmdCalcola"
        Me.cmdCalcola.Text = "Calcola"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New Point(130, 140)
        Me.cmdOK.Size = New Size(80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New Point(220, 140)
        Me.cmdAnnulla.Size = New Size(80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(314, 180)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.optDP, Me.optPortata, Me.lblEsponente, Me.optK, Me.txtDP, Me.txtPortata, Me.txtEsponente, Me.txtK, Me.cmdCalcola, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmK"
        Me.Text = "Calcolo K"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents optDP As System.Windows.Forms.RadioButton
    Friend WithEvents optPortata As System.Windows.Forms.RadioButton
    Friend WithEvents optK As System.Windows.Forms.RadioButton
    Friend WithEvents lblEsponente As System.Windows.Forms.Label
    Friend WithEvents txtDP As Valvano.uecText
    Friend WithEvents txtPortata As Valvano.uecText
    Friend WithEvents txtK As Valvano.uecText
    Friend WithEvents txtEsponente As Valvano.uecText
    Friend WithEvents cmdCalcola As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAreaRif
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optCircolare = New System.Windows.Forms.RadioButton()
        Me.optRettangolare = New System.Windows.Forms.RadioButton()
        Me.txtDiametro = New Valvano.uecText()
        Me.txtLatoA = New Valvano.uecText()
        Me.txtLatoB = New Valvano.uecText()
        Me.lblSezione = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.optCircolare.Bounds = New Rectangle(12, 12, 130, 20)
        Me.optCircolare.Checked = True
        Me.optCircolare.Name = "optCircolare"
        Me.optCircolare.Text = "Circolare: diametro"
        Me.optRettangolare.Bounds = New Rectangle(12, 42, 130, 20)
        Me.optRettangolare.Name = "optRettangolare"
        Me.optRettangolare.Text = "Rettangolare: lati"
        Me.txtDiametro.Bounds = New Rectangle(150, 10, 80, 22)
        Me.txtDiametro.Name = "txtDiametro"
        Me.txtLatoA.Bounds = New Rectangle(150, 40, 80, 22)
        Me.txtLatoA.Name = "txtLatoA"
        Me.txtLatoA.ReadOnly = True
        Me.txtLatoB.Bounds = New Rectangle(236, 40, 80, 22)
        Me.txtLatoB.Name = "txtLatoB"
        Me.txtLatoB.ReadOnly = True
        Me.lblSezione.Bounds = New Rectangle(12, 74, 300, 20)
        Me.lblSezione.Name = "lblSezione"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(150, 102, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(236, 102, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(328, 140)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.optCircolare, Me.optRettangolare, Me.txtDiametro, Me.txtLatoA, Me.txtLatoB, Me.lblSezione, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmAreaRif"
        Me.Text = "Area di riferimento"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents optCircolare As System.Windows.Forms.RadioButton
    Friend WithEvents optRettangolare As System.Windows.Forms.RadioButton
    Friend WithEvents txtDiametro As Valvano.uecText
    Friend WithEvents txtLatoA As Valvano.uecText
    Friend WithEvents txtLatoB As Valvano.uecText
    Friend WithEvents lblSezione As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

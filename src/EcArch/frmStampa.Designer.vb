Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStampa
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optTutto = New System.Windows.Forms.RadioButton()
        Me.optIntervallo = New System.Windows.Forms.RadioButton()
        Me.nudDa = New System.Windows.Forms.NumericUpDown()
        Me.nudA = New System.Windows.Forms.NumericUpDown()
        Me.chkSoloGruppi = New System.Windows.Forms.CheckBox()
        Me.prgAvanzamento = New System.Windows.Forms.ProgressBar()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.nudDa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.optTutto.Bounds = New Rectangle(12, 12, 200, 20)
        Me.optTutto.Checked = True
        Me.optTutto.Name = "optTutto"
        Me.optTutto.Text = "Tutto l'archivio"
        Me.optIntervallo.Bounds = New Rectangle(12, 40, 120, 20)
        Me.optIntervallo.Name = "optIntervallo"
        Me.optIntervallo.Text = "Gruppi da / a"
        Me.nudDa.Bounds = New Rectangle(136, 38, 70, 22)
        Me.nudDa.Minimum = New Decimal(1)
        Me.nudDa.Enabled = False
        Me.nudDa.Name = "nudDa"
        Me.nudA.Bounds = New Rectangle(212, 38, 70, 22)
        Me.nudA.Minimum = New Decimal(1)
        Me.nudA.Enabled = False
        Me.nudA.Name = "nudA"
        Me.chkSoloGruppi.Bounds = New Rectangle(12, 70, 270, 20)
        Me.chkSoloGruppi.Name = "chkSoloGruppi"
        Me.chkSoloGruppi.Text = "Solo gruppi"
        Me.prgAvanzamento.Bounds = New Rectangle(12, 98, 270, 16)
        Me.prgAvanzamento.Name = "prgAvanzamento"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(116, 124, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "Stampa"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(202, 124, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(294, 160)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.optTutto, Me.optIntervallo, Me.nudDa, Me.nudA, Me.chkSoloGruppi, Me.prgAvanzamento, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmStampa"
        Me.Text = "Stampa archivio"
        CType(Me.nudDa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents optTutto As System.Windows.Forms.RadioButton
    Friend WithEvents optIntervallo As System.Windows.Forms.RadioButton
    Friend WithEvents nudDa As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudA As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSoloGruppi As System.Windows.Forms.CheckBox
    Friend WithEvents prgAvanzamento As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

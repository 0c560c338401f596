Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCalCOP_GUE
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMetodo = New System.Windows.Forms.Panel()
        Me.optCalcSempl = New System.Windows.Forms.RadioButton()
        Me.optCalcAnalit = New System.Windows.Forms.RadioButton()
        Me.pnlSemplificato = New System.Windows.Forms.Panel()
        Me.lblCOP_GUE = New System.Windows.Forms.Label()
        Me.lblPu = New System.Windows.Forms.Label()
        Me.lblTempSorgFredda = New System.Windows.Forms.Label()
        Me.lblTempSorgCalda = New System.Windows.Forms.Label()
        Me.txtCOP_GUE = New Valvano.uecText()
        Me.txtPu = New Valvano.uecText()
        Me.nudTempSorgFredda = New System.Windows.Forms.NumericUpDown()
        Me.nudTempSorgCalda = New System.Windows.Forms.NumericUpDown()
        Me.dgvValori = New System.Windows.Forms.DataGridView()
        Me.colθf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colθc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOP_GUE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdDettagli = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.nudTempSorgFredda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTempSorgCalda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvValori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMetodo.SuspendLayout()
        Me.pnlSemplificato.SuspendLayout()
        Me.SuspendLayout()
        Me.optCalcSempl.Bounds = New Rectangle(0, 0, 180, 20)
        Me.optCalcSempl.Checked = True
        Me.optCalcSempl.Name = "optCalcSempl"
        Me.optCalcSempl.Text = "Metodo semplificato"
        Me.optCalcAnalit.Bounds = New Rectangle(190, 0, 180, 20)
        Me.optCalcAnalit.Name = "optCalcAnalit"
        Me.optCalcAnalit.Text = "Metodo analitico"
        Me.pnlMetodo.Controls.Add(Me.optCalcSempl)
        Me.pnlMetodo.Controls.Add(Me.optCalcAnalit)
        Me.pnlMetodo.Bounds = New Rectangle(12, 10, 380, 22)
        Me.pnlMetodo.Name = "pnlMetodo"
        Me.lblCOP_GUE.Bounds = New Rectangle(0, 4, 200, 20)
        Me.lblCOP_GUE.Name = "lblCOP_GUE"
        Me.lblCOP_GUE.Text = "COP"
        Me.lblPu.Bounds = New Rectangle(0, 32, 200, 20)
        Me.lblPu.Name = "lblPu"
        Me.lblPu.Text = "Pu [kW]"
        Me.lblTempSorgFredda.Bounds = New Rectangle(0, 60, 200, 20)
        Me.lblTempSorgFredda.Name = "lblTempSorgFredda"
        Me.lblTempSorgFredda.Text = "Temperatura sorgente fredda [°C]"
        Me.lblTempSorgCalda.Bounds = New Rectangle(0, 88, 200, 20)
        Me.lblTempSorgCalda.Name = "lblTempSorgCalda"
        Me.lblTempSorgCalda.Text = "Temperatura sorgente calda [°C]"
        Me.txtCOP_GUE.Bounds = New Rectangle(210, 2, 80, 22)
        Me.txtCOP_GUE.Name = "txtCOP_GUE"
        Me.txtCOP_GUE.TextFormat = "0.00"
        Me.txtPu.Bounds = New Rectangle(210, 30, 80, 22)
        Me.txtPu.Name = "txtPu"
        Me.txtPu.TextFormat = "0.00"
        Me.nudTempSorgFredda.Bounds = New Rectangle(210, 58, 80, 22)
        Me.nudTempSorgFredda.Minimum = New Decimal(-25)
        Me.nudTempSorgFredda.Maximum = New Decimal(40)
        Me.nudTempSorgFredda.Name = "nudTempSorgFredda"
        Me.nudTempSorgCalda.Bounds = New Rectangle(210, 86, 80, 22)
        Me.nudTempSorgCalda.Minimum = New Decimal(15)
        Me.nudTempSorgCalda.Maximum = New Decimal(80)
        Me.nudTempSorgCalda.Name = "nudTempSorgCalda"
        Me.pnlSemplificato.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCOP_GUE, Me.lblPu, Me.lblTempSorgFredda, Me.lblTempSorgCalda, Me.txtCOP_GUE, Me.txtPu, Me.nudTempSorgFredda, Me.nudTempSorgCalda})
        Me.pnlSemplificato.Bounds = New Rectangle(12, 40, 380, 112)
        Me.pnlSemplificato.Name = "pnlSemplificato"
        Me.colθf.HeaderText = "θf [°C]"
        Me.colθf.Name = "colθf"
        Me.colθc.HeaderText = "θc [°C]"
        Me.colθc.Name = "colθc"
        Me.colCOP_GUE.HeaderText = "COP"
        Me.colCOP_GUE.Name = "colCOP_GUE"
        Me.colCOP_GUE.ValueType = GetType(Double)
        Me.colPu.HeaderText = "Pu [kW]"
        Me.colPu.Name = "colPu"
        Me.colPu.ValueType = GetType(Double)
        Me.dgvValori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colθf, Me.colθc, Me.colCOP_GUE, Me.colPu})
        Me.dgvValori.AllowUserToAddRows = False
        Me.dgvValori.AllowUserToDeleteRows = False
        Me.dgvValori.RowHeadersVisible = False
        Me.dgvValori.Bounds = New Rectangle(12, 160, 380, 200)
        Me.dgvValori.Name = "dgvValori"
        Me.cmdDettagli.Bounds = New Rectangle(12, 370, 100, 26)
        Me.cmdDettagli.Name = "cmdDettagli"
        Me.cmdDettagli.Text = "Dettagli"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(226, 370, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(312, 370, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(404, 406)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMetodo, Me.pnlSemplificato, Me.dgvValori, Me.cmdDettagli, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmPompaCalCOP_GUE"
        Me.Text = "Prestazioni pompa di calore"
        CType(Me.nudTempSorgFredda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTempSorgCalda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvValori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMetodo.ResumeLayout(False)
        Me.pnlSemplificato.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlMetodo As System.Windows.Forms.Panel
    Friend WithEvents optCalcSempl As System.Windows.Forms.RadioButton
    Friend WithEvents optCalcAnalit As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSemplificato As System.Windows.Forms.Panel
    Friend WithEvents lblCOP_GUE As System.Windows.Forms.Label
    Friend WithEvents lblPu As System.Windows.Forms.Label
    Friend WithEvents lblTempSorgFredda As System.Windows.Forms.Label
    Friend WithEvents lblTempSorgCalda As System.Windows.Forms.Label
    Friend WithEvents txtCOP_GUE As Valvano.uecText
    Friend WithEvents txtPu As Valvano.uecText
    Friend WithEvents nudTempSorgFredda As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTempSorgCalda As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvValori As System.Windows.Forms.DataGridView
    Friend WithEvents colθf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colθc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCOP_GUE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdDettagli As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

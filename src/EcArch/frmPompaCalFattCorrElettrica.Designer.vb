Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCalFattCorrElettrica
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlDati = New System.Windows.Forms.Panel()
        Me.lblFattCorr = New System.Windows.Forms.Label()
        Me.txtFattCorr = New Valvano.uecText()
        Me.chkEditFattCorr = New System.Windows.Forms.CheckBox()
        Me.optUNI11300 = New System.Windows.Forms.RadioButton()
        Me.optEN14825 = New System.Windows.Forms.RadioButton()
        Me.dgvFattori = New System.Windows.Forms.DataGridView()
        Me.colCarico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFattore = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkEditAllFattCorr = New System.Windows.Forms.CheckBox()
        Me.lblPdes = New System.Windows.Forms.Label()
        Me.txtPdes = New Valvano.uecText()
        Me.chkEditPdes = New System.Windows.Forms.CheckBox()
        Me.dgvCondizioni = New System.Windows.Forms.DataGridView()
        Me.colCondizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfCOP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCopp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkEditCrFCop = New System.Windows.Forms.CheckBox()
        Me.cmdCalcola = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgvFattori, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCondizioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDati.SuspendLayout()
        Me.SuspendLayout()
        Me.lblFattCorr.Bounds = New Rectangle(0, 4, 150, 20)
        Me.lblFattCorr.Name = "lblFattCorr"
        Me.lblFattCorr.Text = "Fattore di correzione"
        Me.txtFattCorr.Bounds = New Rectangle(156, 2, 80, 22)
        Me.txtFattCorr.Name = "txtFattCorr"
        Me.txtFattCorr.TextFormat = "0.000"
        Me.chkEditFattCorr.Bounds = New Rectangle(246, 4, 120, 20)
        Me.chkEditFattCorr.Name = "chkEditFattCorr"
        Me.chkEditFattCorr.Text = "Modifica"
        Me.optUNI11300.Bounds = New Rectangle(0, 32, 200, 20)
        Me.optUNI11300.Checked = True
        Me.optUNI11300.Name = "optUNI11300"
        Me.optUNI11300.Text = "UNI/TS 11300-4"
        Me.optEN14825.Bounds = New Rectangle(210, 32, 200, 20)
        Me.optEN14825.Name = "optEN14825"
        Me.optEN14825.Text = "UNI EN 14825"
        Me.colCarico.HeaderText = "Carico"
        Me.colCarico.Name = "colCarico"
        Me.colCarico.ReadOnly = True
        Me.colFattore.HeaderText = "Fattore"
        Me.colFattore.Name = "colFattore"
        Me.colFattore.ValueType = GetType(Double)
        Me.dgvFattori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCarico, Me.colFattore})
        Me.dgvFattori.AllowUserToAddRows = False
        Me.dgvFattori.AllowUserToDeleteRows = False
        Me.dgvFattori.RowHeadersVisible = False
        Me.dgvFattori.Bounds = New Rectangle(0, 60, 206, 290)
        Me.dgvFattori.Name = "dgvFattori"
        Me.chkEditAllFattCorr.Bounds = New Rectangle(0, 356, 206, 20)
        Me.chkEditAllFattCorr.Name = "chkEditAllFattCorr"
        Me.chkEditAllFattCorr.Text = "Modifica fattori di carico"
        Me.lblPdes.Bounds = New Rectangle(216, 62, 90, 20)
        Me.lblPdes.Name = "lblPdes"
        Me.lblPdes.Text = "Pdes [kW]"
        Me.txtPdes.Bounds = New Rectangle(310, 60, 80, 22)
        Me.txtPdes.Name = "txtPdes"
        Me.txtPdes.TextFormat = "0.00"
        Me.chkEditPdes.Bounds = New Rectangle(400, 62, 100, 20)
        Me.chkEditPdes.Name = "chkEditPdes"
        Me.chkEditPdes.Text = "Modifica"
        Me.colCondizione.HeaderText = ""
        Me.colCondizione.Name = "colCondizione"
        Me.colCondizione.ReadOnly = True
        Me.colCondizione.Width = 30
        Me.colDC.HeaderText = "DC [kW]"
        Me.colDC.Name = "colDC"
        Me.colDC.ValueType = GetType(Double)
        Me.colDC.Width = 66
        Me.colCop.HeaderText = "COP"
        Me.colCop.Name = "colCop"
        Me.colCop.ValueType = GetType(Double)
        Me.colCop.Width = 66
        Me.colCR.HeaderText = "CR"
        Me.colCR.Name = "colCR"
        Me.colCR.ValueType = GetType(Double)
        Me.colCR.Width = 66
        Me.colfCOP.HeaderText = "fCOP"
        Me.colfCOP.Name = "colfCOP"
        Me.colfCOP.ValueType = GetType(Double)
        Me.colfCOP.Width = 66
        Me.colCopp.HeaderText = "COP pl"
        Me.colCopp.Name = "colCopp"
        Me.colCopp.ReadOnly = True
        Me.colCopp.ValueType = GetType(Double)
        Me.colCopp.Width = 66
        Me.dgvCondizioni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCondizione, Me.colDC, Me.colCop, Me.colCR, Me.colfCOP, Me.colCopp})
        Me.dgvCondizioni.AllowUserToAddRows = False
        Me.dgvCondizioni.AllowUserToDeleteRows = False
        Me.dgvCondizioni.RowHeadersVisible = False
        Me.dgvCondizioni.Bounds = New Rectangle(216, 90, 364, 130)
        Me.dgvCondizioni.Name = "dgvCondizioni"
        Me.chkEditCrFCop.Bounds = New Rectangle(216, 226, 250, 20)
        Me.chkEditCrFCop.Name = "chkEditCrFCop"
        Me.chkEditCrFCop.Text = "Modifica CR e fCOP"
        Me.cmdCalcola.Bounds = New Rectangle(216, 254, 90, 26)
        Me.cmdCalcola.Name = "cmdCalcola"
        Me.cmdCalcola.Text = "Calcola"
        Me.pnlDati.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFattCorr, Me.txtFattCorr, Me.chkEditFattCorr, Me.optUNI11300, Me.optEN14825, Me.dgvFattori, Me.chkEditAllFattCorr, Me.lblPdes, Me.txtPdes, Me.chkEditPdes, Me.dgvCondizioni, Me.chkEditCrFCop, Me.cmdCalcola})
        Me.pnlDati.Bounds = New Rectangle(12, 10, 584, 380)
        Me.pnlDati.Name = "pnlDati"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(430, 396, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(516, 396, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(608, 432)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlDati, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmPompaCalFattCorrElettrica"
        Me.Text = "Fattori di correzione pompa di calore elettrica"
        CType(Me.dgvFattori, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCondizioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDati.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlDati As System.Windows.Forms.Panel
    Friend WithEvents lblFattCorr As System.Windows.Forms.Label
    Friend WithEvents txtFattCorr As Valvano.uecText
    Friend WithEvents chkEditFattCorr As System.Windows.Forms.CheckBox
    Friend WithEvents optUNI11300 As System.Windows.Forms.RadioButton
    Friend WithEvents optEN14825 As System.Windows.Forms.RadioButton
    Friend WithEvents dgvFattori As System.Windows.Forms.DataGridView
    Friend WithEvents colCarico As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFattore As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkEditAllFattCorr As System.Windows.Forms.CheckBox
    Friend WithEvents lblPdes As System.Windows.Forms.Label
    Friend WithEvents txtPdes As Valvano.uecText
    Friend WithEvents chkEditPdes As System.Windows.Forms.CheckBox
    Friend WithEvents dgvCondizioni As System.Windows.Forms.DataGridView
    Friend WithEvents colCondizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colfCOP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCopp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkEditCrFCop As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCalcola As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegolazioneValv
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblValvola = New System.Windows.Forms.Label()
        Me.lblG = New System.Windows.Forms.Label()
        Me.lblDp = New System.Windows.Forms.Label()
        Me.lblKv = New System.Windows.Forms.Label()
        Me.lblPosizione = New System.Windows.Forms.Label()
        Me.txtG = New Valvano.uecText()
        Me.txtDp = New Valvano.uecText()
        Me.txtKv = New Valvano.uecText()
        Me.txtPosizione = New System.Windows.Forms.TextBox()
        Me.cmdCalcola = New System.Windows.Forms.Button()
        Me.dgvPosizioni = New System.Windows.Forms.DataGridView()
        Me.colPosizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colKv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdCurve = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        CType(Me.dgvPosizioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblValvola.Bounds = New Rectangle(12, 8, 400, 20)
        Me.lblValvola.Name = "lblValvola"
        Me.lblG.Bounds = New Rectangle(12, 38, 150, 20)
        Me.lblG.Name = "lblG"
        Me.lblG.Text = "Portata [kg/h]"
        Me.lblDp.Bounds = New Rectangle(12, 66, 150, 20)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Text = "Perdita di carico [daPa]"
        Me.lblKv.Bounds = New Rectangle(12, 94, 150, 20)
        Me.lblKv.Name = "lblKv"
        Me.lblKv.Text = "Kv [m³/h]"
        Me.lblPosizione.Bounds = New Rectangle(12, 122, 150, 20)
        Me.lblPosizione.Name = "lblPosizione"
        Me.lblPosizione.Text = "Posizione"
        Me.txtG.Bounds = New Rectangle(170, 36, 100, 22)
        Me.txtG.Name = "txtG"
        Me.txtG.TextFormat = "0.00"
        Me.txtDp.Bounds = New Rectangle(170, 64, 100, 22)
        Me.txtDp.Name = "txtDp"
        Me.txtDp.TextFormat = "0.00"
        Me.txtKv.Bounds = New Rectangle(170, 92, 100, 22)
        Me.txtKv.Name = "txtKv"
        Me.txtKv.ReadOnly = True
        Me.txtKv.TextFormat = "0.0000"
        Me.txtPosizione.Bounds = New Rectangle(170, 120, 240, 22)
        Me.txtPosizione.Name = "txtPosizione"
        Me.txtPosizione.ReadOnly = True
        Me.cmdCalcola.Bounds = New Rectangle(290, 62, 120, 26)
        Me.cmdCalcola.Name = "cmdCalcola"
        Me.cmdCalcola.Text = "Calcola"
        Me.colPosizione.HeaderText = "Posizione"
        Me.colPosizione.Name = "colPosizione"
        Me.colKv.HeaderText = "Kv [m³/h]"
        Me.colKv.Name = "colKv"
        Me.colKv.DefaultCellStyle.Format = "0.000"
        Me.colKv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvPosizioni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPosizione, Me.colKv})
        Me.dgvPosizioni.AllowUserToAddRows = False
        Me.dgvPosizioni.ReadOnly = True
        Me.dgvPosizioni.RowHeadersVisible = False
        Me.dgvPosizioni.Bounds = New Rectangle(12, 152, 398, 160)
        Me.dgvPosizioni.Name = "dgvPosizioni"
        Me.cmdCurve.Bounds = New Rectangle(12, 322, 120, 26)
        Me.cmdCurve.Name = "cmdCurve"
        Me.cmdCurve.Text = "Curve"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(330, 322, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New Size(422, 358)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblValvola, Me.lblG, Me.lblDp, Me.lblKv, Me.lblPosizione, Me.txtG, Me.txtDp, Me.txtKv, Me.txtPosizione, Me.cmdCalcola, Me.dgvPosizioni, Me.cmdCurve, Me.cmdOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRegolazioneValv"
        Me.Text = "Regolazione valvola"
        CType(Me.dgvPosizioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblValvola As System.Windows.Forms.Label
    Friend WithEvents lblG As System.Windows.Forms.Label
    Friend WithEvents lblDp As System.Windows.Forms.Label
    Friend WithEvents lblKv As System.Windows.Forms.Label
    Friend WithEvents lblPosizione As System.Windows.Forms.Label
    Friend WithEvents txtG As Valvano.uecText
    Friend WithEvents txtDp As Valvano.uecText
    Friend WithEvents txtKv As Valvano.uecText
    Friend WithEvents txtPosizione As System.Windows.Forms.TextBox
    Friend WithEvents cmdCalcola As System.Windows.Forms.Button
    Friend WithEvents dgvPosizioni As System.Windows.Forms.DataGridView
    Friend WithEvents colPosizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdCurve As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

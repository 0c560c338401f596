Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPotFonoisolante
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvBande = New System.Windows.Forms.DataGridView()
        Me.colFrequenza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValore = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkIndiceUnico = New System.Windows.Forms.CheckBox()
        Me.chkEdit = New System.Windows.Forms.CheckBox()
        Me.lblIndice = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.lblCtr = New System.Windows.Forms.Label()
        Me.txtIndice = New Valvano.uecText()
        Me.txtC = New Valvano.uecText()
        Me.txtCtr = New Valvano.uecText()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgvBande, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.colFrequenza.HeaderText = "Frequenza [Hz]"
        Me.colFrequenza.Name = "colFrequenza"
        Me.colFrequenza.ReadOnly = True
        Me.colValore.HeaderText = "Valore [dB]"
        Me.colValore.Name = "colValore"
        Me.colValore.ValueType = GetType(Double)
        Me.colValore.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvBande.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFrequenza, Me.colValore})
        Me.dgvBande.AllowUserToAddRows = False
        Me.dgvBande.AllowUserToDeleteRows = False
        Me.dgvBande.RowHeadersVisible = False
        Me.dgvBande.Bounds = New Rectangle(12, 12, 230, 380)
        Me.dgvBande.Name = "dgvBande"
        Me.chkIndiceUnico.Bounds = New Rectangle(256, 12, 200, 20)
        Me.chkIndiceUnico.Name = "chkIndiceUnico"
        Me.chkIndiceUnico.Text = "Indice unico"
        Me.chkEdit.Bounds = New Rectangle(256, 38, 200, 20)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Text = "Modifica indici"
        Me.lblIndice.Bounds = New Rectangle(256, 72, 90, 20)
        Me.lblIndice.Name = "lblIndice"
        Me.lblIndice.Text = "Rw [dB]"
        Me.lblC.Bounds = New Rectangle(256, 100, 90, 20)
        Me.lblC.Name = "lblC"
        Me.lblC.Text = "C [dB]"
        Me.lblCtr.Bounds = New Rectangle(256, 128, 90, 20)
        Me.lblCtr.Name = "lblCtr"
        Me.lblCtr.Text = "Ctr [dB]"
        Me.txtIndice.Bounds = New Rectangle(350, 70, 90, 22)
        Me.txtIndice.Name = "txtIndice"
        Me.txtIndice.TextFormat = "0"
        Me.txtC.Bounds = New Rectangle(350, 98, 90, 22)
        Me.txtC.Name = "txtC"
        Me.txtC.TextFormat = "0"
        Me.txtCtr.Bounds = New Rectangle(350, 126, 90, 22)
        Me.txtCtr.Name = "txtCtr"
        Me.txtCtr.TextFormat = "0"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(274, 366, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(360, 366, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(454, 404)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvBande, Me.chkIndiceUnico, Me.chkEdit, Me.lblIndice, Me.lblC, Me.lblCtr, Me.txtIndice, Me.txtC, Me.txtCtr, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmPotFonoisolante"
        Me.Text = "Potere fonoisolante"
        CType(Me.dgvBande, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgvBande As System.Windows.Forms.DataGridView
    Friend WithEvents colFrequenza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValore As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkIndiceUnico As System.Windows.Forms.CheckBox
    Friend WithEvents chkEdit As System.Windows.Forms.CheckBox
    Friend WithEvents lblIndice As System.Windows.Forms.Label
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents lblCtr As System.Windows.Forms.Label
    Friend WithEvents txtIndice As Valvano.uecText
    Friend WithEvents txtC As Valvano.uecText
    Friend WithEvents txtCtr As Valvano.uecText
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

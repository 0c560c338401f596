Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResaPannSoffitto
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvResa = New System.Windows.Forms.DataGridView()
        Me.colDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRisc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRaff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkEditRisc = New System.Windows.Forms.CheckBox()
        Me.chkEditRaff = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgvResa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.colDesc.HeaderText = ""
        Me.colDesc.Name = "colDesc"
        Me.colDesc.Width = 170
        Me.colRisc.HeaderText = "Riscaldamento"
        Me.colRisc.Name = "colRisc"
        Me.colRisc.ValueType = GetType(Double)
        Me.colRaff.HeaderText = "Raffrescamento"
        Me.colRaff.Name = "colRaff"
        Me.colRaff.ValueType = GetType(Double)
        Me.dgvResa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDesc, Me.colRisc, Me.colRaff})
        Me.dgvResa.AllowUserToAddRows = False
        Me.dgvResa.AllowUserToDeleteRows = False
        Me.dgvResa.RowHeadersVisible = False
        Me.dgvResa.Bounds = New Rectangle(12, 12, 400, 180)
        Me.dgvResa.Name = "dgvResa"
        Me.chkEditRisc.Bounds = New Rectangle(12, 198, 200, 20)
        Me.chkEditRisc.Name = "chkEditRisc"
        Me.chkEditRisc.Text = "Campo ΔT riscaldamento modificabile"
        Me.chkEditRaff.Bounds = New Rectangle(212, 198, 200, 20)
        Me.chkEditRaff.Name = "chkEditRaff"
        Me.chkEditRaff.Text = "Campo ΔT raffrescamento modificabile"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(246, 252, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(332, 252, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(424, 290)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvResa, Me.chkEditRisc, Me.chkEditRaff, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmResaPannSoffitto"
        Me.Text = "Resa pannello a soffitto"
        CType(Me.dgvResa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgvResa As System.Windows.Forms.DataGridView
    Friend WithEvents colDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRaff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkEditRisc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEditRaff As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

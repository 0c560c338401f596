Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDettagliDitta
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvDati = New System.Windows.Forms.DataGridView()
        Me.colDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgvDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.colDesc.HeaderText = ""
        Me.colDesc.Name = "colDesc"
        Me.colDesc.ReadOnly = True
        Me.colDesc.Width = 150
        Me.colVal.HeaderText = ""
        Me.colVal.Name = "colVal"
        Me.colVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvDati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDesc, Me.colVal})
        Me.dgvDati.AllowUserToAddRows = False
        Me.dgvDati.AllowUserToDeleteRows = False
        Me.dgvDati.RowHeadersVisible = False
        Me.dgvDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDati.Name = "dgvDati"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(250, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(336, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(424, 320)
        Me.Controls.Add(Me.dgvDati)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmDettagliDitta"
        Me.Text = "Ditta"
        CType(Me.dgvDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgvDati As System.Windows.Forms.DataGridView
    Friend WithEvents colDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

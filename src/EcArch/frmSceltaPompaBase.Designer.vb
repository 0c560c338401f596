Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSceltaPompaBase
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRichiesta = New System.Windows.Forms.Label()
        Me.dgvPompe = New System.Windows.Forms.DataGridView()
        Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModello = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEsito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.dgvPompe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.lblRichiesta.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRichiesta.Height = 28
        Me.lblRichiesta.Name = "lblRichiesta"
        Me.lblRichiesta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.colTipo.Name = "colTipo"
        Me.colTipo.Visible = False
        Me.colCodice.Name = "colCodice"
        Me.colCodice.Visible = False
        Me.colMarca.HeaderText = "Marca"
        Me.colMarca.Name = "colMarca"
        Me.colSerie.HeaderText = "Serie"
        Me.colSerie.Name = "colSerie"
        Me.colModello.HeaderText = "Modello"
        Me.colModello.Name = "colModello"
        Me.colEsito.HeaderText = "Curva"
        Me.colEsito.Name = "colEsito"
        Me.colEsito.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvPompe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTipo, Me.colCodice, Me.colMarca, Me.colSerie, Me.colModello, Me.colEsito})
        Me.dgvPompe.AllowUserToAddRows = False
        Me.dgvPompe.AllowUserToDeleteRows = False
        Me.dgvPompe.ReadOnly = True
        Me.dgvPompe.MultiSelect = False
        Me.dgvPompe.RowHeadersVisible = False
        Me.dgvPompe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPompe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPompe.Name = "dgvPompe"
        Me.cmdOK.Bounds = New Rectangle(420, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(508, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(600, 360)
        Me.Controls.Add(Me.dgvPompe)
        Me.Controls.Add(Me.lblRichiesta)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSceltaPompaBase"
        Me.Text = "Scelta pompa"
        CType(Me.dgvPompe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblRichiesta As System.Windows.Forms.Label
    Friend WithEvents dgvPompe As System.Windows.Forms.DataGridView
    Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCodice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMarca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSerie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModello As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEsito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

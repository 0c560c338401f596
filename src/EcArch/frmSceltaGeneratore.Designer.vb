Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSceltaGeneratore
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRichiesta = New System.Windows.Forms.Label()
        Me.pnlTemperatura = New System.Windows.Forms.Panel()
        Me.lblTempSorgFredda = New System.Windows.Forms.Label()
        Me.nudTempSorgFredda = New System.Windows.Forms.NumericUpDown()
        Me.dgvElementi = New System.Windows.Forms.DataGridView()
        Me.colMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModello = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPotUtileNom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDpPompa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGenOk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.nudTempSorgFredda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTemperatura.SuspendLayout()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.lblRichiesta.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRichiesta.Height = 28
        Me.lblRichiesta.Name = "lblRichiesta"
        Me.lblRichiesta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTempSorgFredda.Bounds = New Rectangle(4, 6, 220, 20)
        Me.lblTempSorgFredda.Name = "lblTempSorgFredda"
        Me.lblTempSorgFredda.Text = "Temperatura sorgente fredda [°C]"
        Me.nudTempSorgFredda.Bounds = New Rectangle(230, 4, 70, 22)
        Me.nudTempSorgFredda.Minimum = New Decimal(-30)
        Me.nudTempSorgFredda.Maximum = New Decimal(40)
        Me.nudTempSorgFredda.Name = "nudTempSorgFredda"
        Me.pnlTemperatura.Controls.Add(Me.lblTempSorgFredda)
        Me.pnlTemperatura.Controls.Add(Me.nudTempSorgFredda)
        Me.pnlTemperatura.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTemperatura.Height = 30
        Me.pnlTemperatura.Name = "pnlTemperatura"
        Me.pnlTemperatura.Visible = False
        Me.colMarca.DataPropertyName = "Marca"
        Me.colMarca.HeaderText = "Marca"
        Me.colMarca.Name = "colMarca"
        Me.colSerie.DataPropertyName = "Serie"
        Me.colSerie.HeaderText = "Serie"
        Me.colSerie.Name = "colSerie"
        Me.colModello.DataPropertyName = "Modello"
        Me.colModello.HeaderText = "Modello"
        Me.colModello.Name = "colModello"
        Me.colPotUtileNom.DataPropertyName = "PotUtileNom"
        Me.colPotUtileNom.HeaderText = "Potenza utile"
        Me.colPotUtileNom.Name = "colPotUtileNom"
        Me.colDp.DataPropertyName = "Dp"
        Me.colDp.HeaderText = "Perdita di carico"
        Me.colDp.Name = "colDp"
        Me.colDpPompa.DataPropertyName = "DpPompa"
        Me.colDpPompa.HeaderText = "Prevalenza pompa"
        Me.colDpPompa.Name = "colDpPompa"
        Me.colGenOk.DataPropertyName = "GenOk"
        Me.colGenOk.HeaderText = "Idoneo"
        Me.colGenOk.Name = "colGenOk"
        Me.dgvElementi.AutoGenerateColumns = False
        Me.dgvElementi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMarca, Me.colSerie, Me.colModello, Me.colPotUtileNom, Me.colDp, Me.colDpPompa, Me.colGenOk})
        Me.dgvElementi.AllowUserToAddRows = False
        Me.dgvElementi.AllowUserToDeleteRows = False
        Me.dgvElementi.ReadOnly = True
        Me.dgvElementi.MultiSelect = False
        Me.dgvElementi.RowHeadersVisible = False
        Me.dgvElementi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvElementi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvElementi.Name = "dgvElementi"
        Me.cmdOK.Bounds = New Rectangle(520, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(608, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(700, 380)
        Me.Controls.Add(Me.dgvElementi)
        Me.Controls.Add(Me.pnlTemperatura)
        Me.Controls.Add(Me.lblRichiesta)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSceltaGeneratore"
        Me.Text = "Scelta generatore"
        CType(Me.nudTempSorgFredda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTemperatura.ResumeLayout(False)
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblRichiesta As System.Windows.Forms.Label
    Friend WithEvents pnlTemperatura As System.Windows.Forms.Panel
    Friend WithEvents lblTempSorgFredda As System.Windows.Forms.Label
    Friend WithEvents nudTempSorgFredda As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvElementi As System.Windows.Forms.DataGridView
    Friend WithEvents colMarca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSerie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModello As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPotUtileNom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDpPompa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGenOk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

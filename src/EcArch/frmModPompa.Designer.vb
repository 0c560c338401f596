Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModPompa
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPompa = New System.Windows.Forms.Label()
        Me.dgvCurve = New System.Windows.Forms.DataGridView()
        Me.colDescrizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVelocita = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPortataMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPortataMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPunti = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdGrafico = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        CType(Me.dgvCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.lblPompa.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPompa.Height = 28
        Me.lblPompa.Name = "lblPompa"
        Me.lblPompa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.colDescrizione.HeaderText = "Curva"
        Me.colDescrizione.Name = "colDescrizione"
        Me.colDescrizione.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colVelocita.HeaderText = "Velocità"
        Me.colVelocita.Name = "colVelocita"
        Me.colPortataMin.HeaderText = "Portata min"
        Me.colPortataMin.Name = "colPortataMin"
        Me.colPortataMax.HeaderText = "Portata max"
        Me.colPortataMax.Name = "colPortataMax"
        Me.colPunti.HeaderText = "Punti"
        Me.colPunti.Name = "colPunti"
        Me.dgvCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescrizione, Me.colVelocita, Me.colPortataMin, Me.colPortataMax, Me.colPunti})
        Me.dgvCurve.AllowUserToAddRows = False
        Me.dgvCurve.ReadOnly = True
        Me.dgvCurve.RowHeadersVisible = False
        Me.dgvCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCurve.Name = "dgvCurve"
        Me.cmdGrafico.Bounds = New Rectangle(6, 6, 100, 26)
        Me.cmdGrafico.Name = "cmdGrafico"
        Me.cmdGrafico.Text = "Grafico"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(416, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.pnlPulsanti.Controls.Add(Me.cmdGrafico)
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New Size(504, 280)
        Me.Controls.Add(Me.dgvCurve)
        Me.Controls.Add(Me.lblPompa)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmModPompa"
        Me.Text = "Modello pompa"
        CType(Me.dgvCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblPompa As System.Windows.Forms.Label
    Friend WithEvents dgvCurve As System.Windows.Forms.DataGridView
    Friend WithEvents colDescrizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVelocita As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPortataMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPortataMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPunti As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdGrafico As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

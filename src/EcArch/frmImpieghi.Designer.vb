Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpieghi
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clbImpieghi = New System.Windows.Forms.CheckedListBox()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblMain = New System.Windows.Forms.Label()
        Me.cboMain = New System.Windows.Forms.ComboBox()
        Me.txtAltro = New System.Windows.Forms.TextBox()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.clbImpieghi.CheckOnClick = True
        Me.clbImpieghi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbImpieghi.Name = "clbImpieghi"
        Me.lblMain.Bounds = New Rectangle(4, 6, 120, 20)
        Me.lblMain.Name = "lblMain"
        Me.cboMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMain.Bounds = New Rectangle(128, 4, 170, 22)
        Me.cboMain.Name = "cboMain"
        Me.pnlMain.Controls.Add(Me.lblMain)
        Me.pnlMain.Controls.Add(Me.cboMain)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMain.Height = 30
        Me.pnlMain.Name = "pnlMain"
        Me.txtAltro.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtAltro.Name = "txtAltro"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(132, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(218, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.Add(Me.cmdOK)
        Me.pnlPulsanti.Controls.Add(Me.cmdAnnulla)
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(304, 300)
        Me.Controls.Add(Me.clbImpieghi)
        Me.Controls.Add(Me.txtAltro)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmImpieghi"
        Me.Text = "Impieghi"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents clbImpieghi As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents cboMain As System.Windows.Forms.ComboBox
    Friend WithEvents txtAltro As System.Windows.Forms.TextBox
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTubazioniPannelli
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clbTubi = New System.Windows.Forms.CheckedListBox()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.clbTubi.CheckOnClick = True
        Me.clbTubi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbTubi.Name = "clbTubi"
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
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(304, 320)
        Me.Controls.Add(Me.clbTubi)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmTubazioniPannelli"
        Me.Text = "Tubazioni del pannello"
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents clbTubi As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

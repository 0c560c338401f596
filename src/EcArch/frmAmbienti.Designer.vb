Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAmbienti
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clbAmbienti = New System.Windows.Forms.CheckedListBox()
        Me.uecAltro = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.clbAmbienti.Bounds = New Rectangle(12, 12, 250, 112)
        Me.clbAmbienti.CheckOnClick = True
        Me.clbAmbienti.Name = "clbAmbienti"
        Me.uecAltro.Bounds = New Rectangle(12, 130, 250, 22)
        Me.uecAltro.Name = "uecAltro"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(96, 162, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(182, 162, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(274, 198)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.clbAmbienti, Me.uecAltro, Me.cmdOK, Me.cmdAnnulla})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmAmbienti"
        Me.Text = "Ambienti"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents clbAmbienti As System.Windows.Forms.CheckedListBox
    Friend WithEvents uecAltro As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

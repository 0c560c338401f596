Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIMG
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picIMG = New System.Windows.Forms.PictureBox()
        Me.pnlPulsanti = New System.Windows.Forms.Panel()
        Me.uecIMGName = New System.Windows.Forms.TextBox()
        Me.cmdSfoglia = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        CType(Me.picIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPulsanti.SuspendLayout()
        Me.SuspendLayout()
        Me.picIMG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picIMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picIMG.Name = "picIMG"
        Me.uecIMGName.Bounds = New Rectangle(6, 8, 250, 22)
        Me.uecIMGName.Name = "uecIMGName"
        Me.cmdSfoglia.Bounds = New Rectangle(260, 6, 30, 26)
        Me.cmdSfoglia.Name = "cmdSfoglia"
        Me.cmdSfoglia.Text = "..."
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(300, 6, 80, 26)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Bounds = New Rectangle(386, 6, 80, 26)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Text = "Annulla"
        Me.pnlPulsanti.Controls.AddRange(New System.Windows.Forms.Control() {Me.uecIMGName, Me.cmdSfoglia, Me.cmdOK, Me.cmdAnnulla})
        Me.pnlPulsanti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPulsanti.Height = 38
        Me.pnlPulsanti.Name = "pnlPulsanti"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New Size(474, 400)
        Me.Controls.Add(Me.picIMG)
        Me.Controls.Add(Me.pnlPulsanti)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmIMG"
        Me.Text = "Immagine"
        CType(Me.picIMG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPulsanti.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents picIMG As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPulsanti As System.Windows.Forms.Panel
    Friend WithEvents uecIMGName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSfoglia As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
End Namespace

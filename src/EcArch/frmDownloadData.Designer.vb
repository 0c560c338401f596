Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDownloadData
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante Progettazione codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadData))
        Me.pnlBottom = New EcRibbonStyle.RibbonPanel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.barProgress = New System.Windows.Forms.ProgressBar
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.pnlBottom.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.pnlBottom.Caption = ""
        Me.pnlBottom.Controls.Add(Me.cmdAnnulla)
        resources.ApplyResources(Me.pnlBottom, "pnlBottom")
        Me.pnlBottom.ExternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnlBottom.InternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.pnlBottom.LowerBottomColor = System.Drawing.Color.Empty
        Me.pnlBottom.LowerTopColor = System.Drawing.Color.Empty
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Opacity = 255
        Me.pnlBottom.ShowEllipsed = True
        Me.pnlBottom.Speed = 8
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'tmrClose
        '
        Me.tmrClose.Enabled = True
        '
        'barProgress
        '
        resources.ApplyResources(Me.barProgress, "barProgress")
        Me.barProgress.Name = "barProgress"
        '
        'frmDownloadData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.barProgress)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownloadData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents barProgress As System.Windows.Forms.ProgressBar
End Class
End Namespace

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStrati611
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStrati611))
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlStruttura = New System.Windows.Forms.Panel()
        Me.txtDescPav = New Valvano.uecText()
        Me.txtCodPav = New Valvano.uecText()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uecStrati = New EcArch.clsCtlStratigrafia()
        Me.RibbonPanel1.SuspendLayout()
        Me.pnlStruttura.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.cmdAnnulla)
        Me.RibbonPanel1.Controls.Add(Me.cmdOK)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.ExternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.RibbonPanel1.InternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.RibbonPanel1.LowerBottomColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.LowerTopColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Opacity = 255
        Me.RibbonPanel1.ShowEllipsed = True
        Me.RibbonPanel1.Speed = 8
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Name = "cmdOK"
        '
        'pnlStruttura
        '
        Me.pnlStruttura.Controls.Add(Me.txtDescPav)
        Me.pnlStruttura.Controls.Add(Me.txtCodPav)
        Me.pnlStruttura.Controls.Add(Me.Label2)
        Me.pnlStruttura.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.pnlStruttura, "pnlStruttura")
        Me.pnlStruttura.Name = "pnlStruttura"
        '
        'txtDescPav
        '
        Me.txtDescPav.Alarm = False
        Me.txtDescPav.AutoSizeMode = False
        Me.txtDescPav.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescPav.BorderColor = System.Drawing.Color.Black
        Me.txtDescPav.ComboSql = Nothing
        Me.txtDescPav.CommandType = Valvano.uecText.eCmdType.Inline
        Me.txtDescPav.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtDescPav.CustomComboCtrl = Nothing
        Me.txtDescPav.DisplayValue = Nothing
        Me.txtDescPav.DroppedDown = False
        Me.txtDescPav.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtDescPav.Image = Nothing
        resources.ApplyResources(Me.txtDescPav, "txtDescPav")
        Me.txtDescPav.MaxDropDownItems = 1
        Me.txtDescPav.MaxLength = 100
        Me.txtDescPav.MaxValue = 0!
        Me.txtDescPav.MinValue = 0!
        Me.txtDescPav.Name = "txtDescPav"
        Me.txtDescPav.ReadOnly = False
        Me.txtDescPav.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtDescPav.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescPav.ReadWrite = True
        Me.txtDescPav.SelectedIndex = -1
        Me.txtDescPav.SelectedValue = Nothing
        Me.txtDescPav.SelectionStart = 0
        Me.txtDescPav.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.txtDescPav.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDescPav.TextD = 0.0R
        Me.txtDescPav.TextFormat = ""
        Me.txtDescPav.TextL = CType(0, Long)
        '
        'txtCodPav
        '
        Me.txtCodPav.Alarm = False
        Me.txtCodPav.AutoSizeMode = False
        Me.txtCodPav.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodPav.BorderColor = System.Drawing.Color.Black
        Me.txtCodPav.ComboSql = Nothing
        Me.txtCodPav.CommandType = Valvano.uecText.eCmdType.Inline
        Me.txtCodPav.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtCodPav.CustomComboCtrl = Nothing
        Me.txtCodPav.DisplayValue = Nothing
        Me.txtCodPav.DroppedDown = False
        Me.txtCodPav.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtCodPav.Image = Nothing
        resources.ApplyResources(Me.txtCodPav, "txtCodPav")
        Me.txtCodPav.MaxDropDownItems = 1
        Me.txtCodPav.MaxLength = 10
        Me.txtCodPav.MaxValue = 0!
        Me.txtCodPav.MinValue = 0!
        Me.txtCodPav.Name = "txtCodPav"
        Me.txtCodPav.ReadOnly = False
        Me.txtCodPav.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtCodPav.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodPav.ReadWrite = True
        Me.txtCodPav.SelectedIndex = -1
        Me.txtCodPav.SelectedValue = Nothing
        Me.txtCodPav.SelectionStart = 0
        Me.txtCodPav.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.txtCodPav.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCodPav.TextD = 0.0R
        Me.txtCodPav.TextFormat = ""
        Me.txtCodPav.TextL = CType(0, Long)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uecStrati
        '
        Me.uecStrati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.uecStrati, "uecStrati")
        Me.uecStrati.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.Disegno
        Me.uecStrati.Name = "uecStrati"
        Me.uecStrati.ShowButtons = True
        '
        'frmStrati611
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.uecStrati)
        Me.Controls.Add(Me.pnlStruttura)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.Name = "frmStrati611"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.RibbonPanel1.ResumeLayout(False)
        Me.pnlStruttura.ResumeLayout(False)
        Me.pnlStruttura.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uecStrati As EcArch.clsCtlStratigrafia
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlStruttura As System.Windows.Forms.Panel
    Friend WithEvents txtDescPav As Valvano.uecText
    Friend WithEvents txtCodPav As Valvano.uecText
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace

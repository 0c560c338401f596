Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAltezzaFinestra
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAltezzaFinestra))
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHFinestra = New Valvano.uecText()
        Me.txtHSopraluce = New Valvano.uecText()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSopraluce = New System.Windows.Forms.CheckBox()
        Me.pnlSopraluce = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHTotale = New Valvano.uecText()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RibbonPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSopraluce.SuspendLayout()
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
        Me.cmdOK.Name = "cmdOK"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtHFinestra
        '
        Me.txtHFinestra.Alarm = False
        Me.txtHFinestra.AutoSizeMode = False
        Me.txtHFinestra.BackColor = System.Drawing.SystemColors.Window
        Me.txtHFinestra.BorderColor = System.Drawing.Color.Black
        Me.txtHFinestra.ComboSql = Nothing
        Me.txtHFinestra.CommandType = Valvano.uecText.eCmdType.Text
        Me.txtHFinestra.ControlType = Valvano.uecText.eTxtType.UText
        Me.txtHFinestra.CustomComboCtrl = Nothing
        Me.txtHFinestra.DisplayValue = Nothing
        Me.txtHFinestra.DroppedDown = False
        Me.txtHFinestra.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtHFinestra.Image = Nothing
        resources.ApplyResources(Me.txtHFinestra, "txtHFinestra")
        Me.txtHFinestra.MaxDropDownItems = 1
        Me.txtHFinestra.MaxLength = 32767
        Me.txtHFinestra.MaxValue = 0!
        Me.txtHFinestra.MinValue = 0!
        Me.txtHFinestra.Name = "txtHFinestra"
        Me.txtHFinestra.ReadOnly = False
        Me.txtHFinestra.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtHFinestra.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHFinestra.ReadWrite = True
        Me.txtHFinestra.SelectedIndex = -1
        Me.txtHFinestra.SelectedValue = Nothing
        Me.txtHFinestra.SelectionStart = 0
        Me.txtHFinestra.SubstCR = Valvano.uecText.eSubstCR.Space
        Me.txtHFinestra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHFinestra.TextD = 0.0R
        Me.txtHFinestra.TextFormat = "0.00"
        Me.txtHFinestra.TextL = CType(0, Long)
        '
        'txtHSopraluce
        '
        Me.txtHSopraluce.Alarm = False
        Me.txtHSopraluce.AutoSizeMode = False
        Me.txtHSopraluce.BackColor = System.Drawing.SystemColors.Window
        Me.txtHSopraluce.BorderColor = System.Drawing.Color.Black
        Me.txtHSopraluce.ComboSql = Nothing
        Me.txtHSopraluce.CommandType = Valvano.uecText.eCmdType.Text
        Me.txtHSopraluce.ControlType = Valvano.uecText.eTxtType.UText
        Me.txtHSopraluce.CustomComboCtrl = Nothing
        Me.txtHSopraluce.DisplayValue = Nothing
        Me.txtHSopraluce.DroppedDown = False
        Me.txtHSopraluce.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtHSopraluce.Image = Nothing
        resources.ApplyResources(Me.txtHSopraluce, "txtHSopraluce")
        Me.txtHSopraluce.MaxDropDownItems = 1
        Me.txtHSopraluce.MaxLength = 32767
        Me.txtHSopraluce.MaxValue = 0!
        Me.txtHSopraluce.MinValue = 0!
        Me.txtHSopraluce.Name = "txtHSopraluce"
        Me.txtHSopraluce.ReadOnly = False
        Me.txtHSopraluce.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtHSopraluce.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHSopraluce.ReadWrite = True
        Me.txtHSopraluce.SelectedIndex = -1
        Me.txtHSopraluce.SelectedValue = Nothing
        Me.txtHSopraluce.SelectionStart = 0
        Me.txtHSopraluce.SubstCR = Valvano.uecText.eSubstCR.Space
        Me.txtHSopraluce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHSopraluce.TextD = 0.0R
        Me.txtHSopraluce.TextFormat = "0.00"
        Me.txtHSopraluce.TextL = CType(0, Long)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSopraluce)
        Me.GroupBox1.Controls.Add(Me.pnlSopraluce)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'chkSopraluce
        '
        resources.ApplyResources(Me.chkSopraluce, "chkSopraluce")
        Me.chkSopraluce.Name = "chkSopraluce"
        Me.chkSopraluce.UseVisualStyleBackColor = True
        '
        'pnlSopraluce
        '
        Me.pnlSopraluce.Controls.Add(Me.Label4)
        Me.pnlSopraluce.Controls.Add(Me.Label2)
        Me.pnlSopraluce.Controls.Add(Me.txtHSopraluce)
        resources.ApplyResources(Me.pnlSopraluce, "pnlSopraluce")
        Me.pnlSopraluce.Name = "pnlSopraluce"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtHTotale
        '
        Me.txtHTotale.Alarm = False
        Me.txtHTotale.AutoSizeMode = False
        Me.txtHTotale.BackColor = System.Drawing.SystemColors.Window
        Me.txtHTotale.BorderColor = System.Drawing.Color.Black
        Me.txtHTotale.ComboSql = Nothing
        Me.txtHTotale.CommandType = Valvano.uecText.eCmdType.Text
        Me.txtHTotale.ControlType = Valvano.uecText.eTxtType.UText
        Me.txtHTotale.CustomComboCtrl = Nothing
        Me.txtHTotale.DisplayValue = Nothing
        Me.txtHTotale.DroppedDown = False
        Me.txtHTotale.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtHTotale.Image = Nothing
        resources.ApplyResources(Me.txtHTotale, "txtHTotale")
        Me.txtHTotale.MaxDropDownItems = 1
        Me.txtHTotale.MaxLength = 32767
        Me.txtHTotale.MaxValue = 0!
        Me.txtHTotale.MinValue = 0!
        Me.txtHTotale.Name = "txtHTotale"
        Me.txtHTotale.ReadOnly = True
        Me.txtHTotale.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtHTotale.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHTotale.ReadWrite = False
        Me.txtHTotale.SelectedIndex = -1
        Me.txtHTotale.SelectedValue = Nothing
        Me.txtHTotale.SelectionStart = 0
        Me.txtHTotale.SubstCR = Valvano.uecText.eSubstCR.Space
        Me.txtHTotale.TabStop = False
        Me.txtHTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHTotale.TextD = 0.0R
        Me.txtHTotale.TextFormat = "0.00"
        Me.txtHTotale.TextL = CType(0, Long)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'frmAltezzaFinestra
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtHTotale)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtHFinestra)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAltezzaFinestra"
        Me.RibbonPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlSopraluce.ResumeLayout(False)
        Me.pnlSopraluce.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHFinestra As Valvano.uecText
    Friend WithEvents txtHSopraluce As Valvano.uecText
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSopraluce As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSopraluce As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHTotale As Valvano.uecText
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
End Namespace

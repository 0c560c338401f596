Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCalFattCorrEndotermico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPompaCalFattCorrEndotermico))
        Me.tableCoeffEndotermico = New System.Windows.Forms.TableLayoutPanel
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtFattCd01 = New Valvano.uecText
        Me.txtFattCd02 = New Valvano.uecText
        Me.txtFattCd03 = New Valvano.uecText
        Me.Label91 = New System.Windows.Forms.Label
        Me.lbCR02_1 = New System.Windows.Forms.Label
        Me.lbCR03_1 = New System.Windows.Forms.Label
        Me.txtFattCd04 = New Valvano.uecText
        Me.lbCR04_1 = New System.Windows.Forms.Label
        Me.txtFattCrMin = New Valvano.uecText
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.tableCoeffEndotermico.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tableCoeffEndotermico
        '
        resources.ApplyResources(Me.tableCoeffEndotermico, "tableCoeffEndotermico")
        Me.tableCoeffEndotermico.Controls.Add(Me.Label90, 0, 1)
        Me.tableCoeffEndotermico.Controls.Add(Me.txtFattCd01, 1, 1)
        Me.tableCoeffEndotermico.Controls.Add(Me.txtFattCd02, 2, 1)
        Me.tableCoeffEndotermico.Controls.Add(Me.txtFattCd03, 3, 1)
        Me.tableCoeffEndotermico.Controls.Add(Me.Label91, 0, 0)
        Me.tableCoeffEndotermico.Controls.Add(Me.lbCR02_1, 2, 0)
        Me.tableCoeffEndotermico.Controls.Add(Me.lbCR03_1, 3, 0)
        Me.tableCoeffEndotermico.Controls.Add(Me.txtFattCd04, 4, 1)
        Me.tableCoeffEndotermico.Controls.Add(Me.lbCR04_1, 4, 0)
        Me.tableCoeffEndotermico.Controls.Add(Me.txtFattCrMin, 1, 0)
        Me.tableCoeffEndotermico.Name = "tableCoeffEndotermico"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.BackColor = System.Drawing.Color.Silver
        Me.Label90.Name = "Label90"
        '
        'txtFattCd01
        '
        Me.txtFattCd01.Alarm = False
        resources.ApplyResources(Me.txtFattCd01, "txtFattCd01")
        Me.txtFattCd01.AutoSizeMode = False
        Me.txtFattCd01.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCd01.BorderColor = System.Drawing.Color.Black
        Me.txtFattCd01.ComboSql = Nothing
        Me.txtFattCd01.CommandType = Valvano.uecText.eCmdType.Display
        Me.txtFattCd01.ControlType = Valvano.uecText.eTxtType.tDouble
        Me.txtFattCd01.CustomComboCtrl = Nothing
        Me.txtFattCd01.DisplayValue = Nothing
        Me.txtFattCd01.DroppedDown = False
        Me.txtFattCd01.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCd01.Image = CType(resources.GetObject("txtFattCd01.Image"), System.Drawing.Image)
        Me.txtFattCd01.MaxDropDownItems = 1
        Me.txtFattCd01.MaxLength = 32767
        Me.txtFattCd01.MaxValue = 1.0E+08!
        Me.txtFattCd01.MinValue = 0!
        Me.txtFattCd01.Name = "txtFattCd01"
        Me.txtFattCd01.ReadOnly = False
        Me.txtFattCd01.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCd01.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCd01.ReadWrite = True
        Me.txtFattCd01.SelectedIndex = -1
        Me.txtFattCd01.SelectedValue = Nothing
        Me.txtFattCd01.SelectionStart = 0
        Me.txtFattCd01.SubstCR = Valvano.uecText.eSubstCR.ReplaceWithPoint
        Me.txtFattCd01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCd01.TextD = 0
        Me.txtFattCd01.TextFormat = "0.00"
        Me.txtFattCd01.TextL = CType(0, Long)
        '
        'txtFattCd02
        '
        Me.txtFattCd02.Alarm = False
        resources.ApplyResources(Me.txtFattCd02, "txtFattCd02")
        Me.txtFattCd02.AutoSizeMode = False
        Me.txtFattCd02.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCd02.BorderColor = System.Drawing.Color.Black
        Me.txtFattCd02.ComboSql = Nothing
        Me.txtFattCd02.CommandType = Valvano.uecText.eCmdType.Display
        Me.txtFattCd02.ControlType = Valvano.uecText.eTxtType.tDouble
        Me.txtFattCd02.CustomComboCtrl = Nothing
        Me.txtFattCd02.DisplayValue = Nothing
        Me.txtFattCd02.DroppedDown = False
        Me.txtFattCd02.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCd02.Image = CType(resources.GetObject("txtFattCd02.Image"), System.Drawing.Image)
        Me.txtFattCd02.MaxDropDownItems = 1
        Me.txtFattCd02.MaxLength = 32767
        Me.txtFattCd02.MaxValue = 1.0E+08!
        Me.txtFattCd02.MinValue = 0!
        Me.txtFattCd02.Name = "txtFattCd02"
        Me.txtFattCd02.ReadOnly = False
        Me.txtFattCd02.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCd02.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCd02.ReadWrite = True
        Me.txtFattCd02.SelectedIndex = -1
        Me.txtFattCd02.SelectedValue = Nothing
        Me.txtFattCd02.SelectionStart = 0
        Me.txtFattCd02.SubstCR = Valvano.uecText.eSubstCR.ReplaceWithPoint
        Me.txtFattCd02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCd02.TextD = 0
        Me.txtFattCd02.TextFormat = "0.00"
        Me.txtFattCd02.TextL = CType(0, Long)
        '
        'txtFattCd03
        '
        Me.txtFattCd03.Alarm = False
        resources.ApplyResources(Me.txtFattCd03, "txtFattCd03")
        Me.txtFattCd03.AutoSizeMode = False
        Me.txtFattCd03.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCd03.BorderColor = System.Drawing.Color.Black
        Me.txtFattCd03.ComboSql = Nothing
        Me.txtFattCd03.CommandType = Valvano.uecText.eCmdType.Display
        Me.txtFattCd03.ControlType = Valvano.uecText.eTxtType.tDouble
        Me.txtFattCd03.CustomComboCtrl = Nothing
        Me.txtFattCd03.DisplayValue = Nothing
        Me.txtFattCd03.DroppedDown = False
        Me.txtFattCd03.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCd03.Image = CType(resources.GetObject("txtFattCd03.Image"), System.Drawing.Image)
        Me.txtFattCd03.MaxDropDownItems = 1
        Me.txtFattCd03.MaxLength = 32767
        Me.txtFattCd03.MaxValue = 1.0E+08!
        Me.txtFattCd03.MinValue = 0!
        Me.txtFattCd03.Name = "txtFattCd03"
        Me.txtFattCd03.ReadOnly = False
        Me.txtFattCd03.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCd03.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCd03.ReadWrite = True
        Me.txtFattCd03.SelectedIndex = -1
        Me.txtFattCd03.SelectedValue = Nothing
        Me.txtFattCd03.SelectionStart = 0
        Me.txtFattCd03.SubstCR = Valvano.uecText.eSubstCR.ReplaceWithPoint
        Me.txtFattCd03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCd03.TextD = 0
        Me.txtFattCd03.TextFormat = "0.00"
        Me.txtFattCd03.TextL = CType(0, Long)
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.BackColor = System.Drawing.Color.Silver
        Me.Label91.Name = "Label91"
        '
        'lbCR02_1
        '
        resources.ApplyResources(Me.lbCR02_1, "lbCR02_1")
        Me.lbCR02_1.BackColor = System.Drawing.Color.Silver
        Me.lbCR02_1.Name = "lbCR02_1"
        '
        'lbCR03_1
        '
        resources.ApplyResources(Me.lbCR03_1, "lbCR03_1")
        Me.lbCR03_1.BackColor = System.Drawing.Color.Silver
        Me.lbCR03_1.Name = "lbCR03_1"
        '
        'txtFattCd04
        '
        Me.txtFattCd04.Alarm = False
        resources.ApplyResources(Me.txtFattCd04, "txtFattCd04")
        Me.txtFattCd04.AutoSizeMode = False
        Me.txtFattCd04.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCd04.BorderColor = System.Drawing.Color.Black
        Me.txtFattCd04.ComboSql = Nothing
        Me.txtFattCd04.CommandType = Valvano.uecText.eCmdType.Display
        Me.txtFattCd04.ControlType = Valvano.uecText.eTxtType.tDouble
        Me.txtFattCd04.CustomComboCtrl = Nothing
        Me.txtFattCd04.DisplayValue = Nothing
        Me.txtFattCd04.DroppedDown = False
        Me.txtFattCd04.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCd04.Image = CType(resources.GetObject("txtFattCd04.Image"), System.Drawing.Image)
        Me.txtFattCd04.MaxDropDownItems = 1
        Me.txtFattCd04.MaxLength = 32767
        Me.txtFattCd04.MaxValue = 1.0E+08!
        Me.txtFattCd04.MinValue = 0!
        Me.txtFattCd04.Name = "txtFattCd04"
        Me.txtFattCd04.ReadOnly = False
        Me.txtFattCd04.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCd04.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCd04.ReadWrite = True
        Me.txtFattCd04.SelectedIndex = -1
        Me.txtFattCd04.SelectedValue = Nothing
        Me.txtFattCd04.SelectionStart = 0
        Me.txtFattCd04.SubstCR = Valvano.uecText.eSubstCR.ReplaceWithPoint
        Me.txtFattCd04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCd04.TextD = 0
        Me.txtFattCd04.TextFormat = "0.00"
        Me.txtFattCd04.TextL = CType(0, Long)
        '
        'lbCR04_1
        '
        resources.ApplyResources(Me.lbCR04_1, "lbCR04_1")
        Me.lbCR04_1.BackColor = System.Drawing.Color.Silver
        Me.lbCR04_1.Name = "lbCR04_1"
        '
        'txtFattCrMin
        '
        Me.txtFattCrMin.Alarm = False
        resources.ApplyResources(Me.txtFattCrMin, "txtFattCrMin")
        Me.txtFattCrMin.AutoSizeMode = False
        Me.txtFattCrMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCrMin.BorderColor = System.Drawing.Color.Black
        Me.txtFattCrMin.ComboSql = Nothing
        Me.txtFattCrMin.CommandType = Valvano.uecText.eCmdType.itemSelect
        Me.txtFattCrMin.ControlType = Valvano.uecText.eTxtType.tDouble
        Me.txtFattCrMin.CustomComboCtrl = Nothing
        Me.txtFattCrMin.DisplayValue = Nothing
        Me.txtFattCrMin.DroppedDown = False
        Me.txtFattCrMin.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCrMin.Image = CType(resources.GetObject("txtFattCrMin.Image"), System.Drawing.Image)
        Me.txtFattCrMin.MaxDropDownItems = 1
        Me.txtFattCrMin.MaxLength = 32767
        Me.txtFattCrMin.MaxValue = 0.49!
        Me.txtFattCrMin.MinValue = 0!
        Me.txtFattCrMin.Name = "txtFattCrMin"
        Me.txtFattCrMin.ReadOnly = True
        Me.txtFattCrMin.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCrMin.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCrMin.ReadWrite = False
        Me.txtFattCrMin.SelectedIndex = -1
        Me.txtFattCrMin.SelectedValue = Nothing
        Me.txtFattCrMin.SelectionStart = 0
        Me.txtFattCrMin.SubstCR = Valvano.uecText.eSubstCR.ReplaceWithPoint
        Me.txtFattCrMin.TabStop = False
        Me.txtFattCrMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCrMin.TextD = 0.1
        Me.txtFattCrMin.TextFormat = "0.00"
        Me.txtFattCrMin.TextL = CType(0, Long)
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
        'frmPompaCalFattCorrEndotermico
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.RibbonPanel1)
        Me.Controls.Add(Me.tableCoeffEndotermico)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPompaCalFattCorrEndotermico"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tableCoeffEndotermico.ResumeLayout(False)
        Me.tableCoeffEndotermico.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tableCoeffEndotermico As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtFattCd01 As Valvano.uecText
    Friend WithEvents txtFattCd02 As Valvano.uecText
    Friend WithEvents txtFattCd03 As Valvano.uecText
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents lbCR02_1 As System.Windows.Forms.Label
    Friend WithEvents lbCR03_1 As System.Windows.Forms.Label
    Friend WithEvents txtFattCd04 As Valvano.uecText
    Friend WithEvents lbCR04_1 As System.Windows.Forms.Label
    Friend WithEvents txtFattCrMin As Valvano.uecText
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

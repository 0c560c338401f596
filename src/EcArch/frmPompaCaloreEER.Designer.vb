Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCaloreEER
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
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPompaCaloreEER))
        Me.tableEER = New System.Windows.Forms.TableLayoutPanel
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtERR_1 = New Valvano.uecText
        Me.txtERR_2 = New Valvano.uecText
        Me.txtERR_5 = New Valvano.uecText
        Me.txtERR_10 = New Valvano.uecText
        Me.txtERR_15 = New Valvano.uecText
        Me.txtERR_20 = New Valvano.uecText
        Me.txtERR_25 = New Valvano.uecText
        Me.txtERR_50 = New Valvano.uecText
        Me.txtERR_75 = New Valvano.uecText
        Me.txtERR_100 = New Valvano.uecText
        Me.lbPuθf1 = New System.Windows.Forms.Label
        Me.lbPuθf2 = New System.Windows.Forms.Label
        Me.lbPuθf3 = New System.Windows.Forms.Label
        Me.lbPuθf4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.tableEER.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tableEER
        '
        resources.ApplyResources(Me.tableEER, "tableEER")
        Me.tableEER.Controls.Add(Me.Label54, 0, 2)
        Me.tableEER.Controls.Add(Me.Label57, 11, 0)
        Me.tableEER.Controls.Add(Me.txtERR_1, 10, 1)
        Me.tableEER.Controls.Add(Me.txtERR_2, 9, 1)
        Me.tableEER.Controls.Add(Me.txtERR_5, 8, 1)
        Me.tableEER.Controls.Add(Me.txtERR_10, 7, 1)
        Me.tableEER.Controls.Add(Me.txtERR_15, 6, 1)
        Me.tableEER.Controls.Add(Me.txtERR_20, 5, 1)
        Me.tableEER.Controls.Add(Me.txtERR_25, 4, 1)
        Me.tableEER.Controls.Add(Me.txtERR_50, 3, 1)
        Me.tableEER.Controls.Add(Me.txtERR_75, 2, 1)
        Me.tableEER.Controls.Add(Me.txtERR_100, 1, 1)
        Me.tableEER.Controls.Add(Me.lbPuθf1, 1, 0)
        Me.tableEER.Controls.Add(Me.lbPuθf2, 2, 0)
        Me.tableEER.Controls.Add(Me.lbPuθf3, 3, 0)
        Me.tableEER.Controls.Add(Me.lbPuθf4, 4, 0)
        Me.tableEER.Controls.Add(Me.Label2, 5, 0)
        Me.tableEER.Controls.Add(Me.Label17, 6, 0)
        Me.tableEER.Controls.Add(Me.Label23, 7, 0)
        Me.tableEER.Controls.Add(Me.Label24, 8, 0)
        Me.tableEER.Controls.Add(Me.Label25, 9, 0)
        Me.tableEER.Controls.Add(Me.Label27, 10, 0)
        Me.tableEER.Controls.Add(Me.Label38, 0, 1)
        Me.tableEER.Controls.Add(Me.Label53, 0, 0)
        Me.tableEER.Name = "tableEER"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.White
        Me.tableEER.SetColumnSpan(Me.Label54, 11)
        Me.Label54.Name = "Label54"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.BackColor = System.Drawing.Color.White
        Me.Label57.Name = "Label57"
        Me.tableEER.SetRowSpan(Me.Label57, 2)
        '
        'txtERR_1
        '
        Me.txtERR_1.Alarm = False
        resources.ApplyResources(Me.txtERR_1, "txtERR_1")
        Me.txtERR_1.AutoSizeMode = False
        Me.txtERR_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_1.BorderColor = System.Drawing.Color.Black
        Me.txtERR_1.ComboSql = Nothing
        Me.txtERR_1.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_1.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_1.CustomComboCtrl = Nothing
        Me.txtERR_1.DisplayValue = Nothing
        Me.txtERR_1.DroppedDown = False
        Me.txtERR_1.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_1.Image = CType(resources.GetObject("txtERR_1.Image"), System.Drawing.Image)
        Me.txtERR_1.MaxDropDownItems = 1
        Me.txtERR_1.MaxLength = 32767
        Me.txtERR_1.MaxValue = 100000000.0!
        Me.txtERR_1.MinValue = 0.0!
        Me.txtERR_1.Name = "txtERR_1"
        Me.txtERR_1.ReadOnly = True
        Me.txtERR_1.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_1.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_1.ReadWrite = False
        Me.txtERR_1.SelectedIndex = -1
        Me.txtERR_1.SelectedValue = Nothing
        Me.txtERR_1.SelectionStart = 0
        Me.txtERR_1.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_1.TabStop = False
        Me.txtERR_1.Tag = "9"
        Me.txtERR_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_1.TextD = 0
        Me.txtERR_1.TextFormat = "0.00"
        Me.txtERR_1.TextL = 0
        '
        'txtERR_2
        '
        Me.txtERR_2.Alarm = False
        resources.ApplyResources(Me.txtERR_2, "txtERR_2")
        Me.txtERR_2.AutoSizeMode = False
        Me.txtERR_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_2.BorderColor = System.Drawing.Color.Black
        Me.txtERR_2.ComboSql = Nothing
        Me.txtERR_2.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_2.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_2.CustomComboCtrl = Nothing
        Me.txtERR_2.DisplayValue = Nothing
        Me.txtERR_2.DroppedDown = False
        Me.txtERR_2.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_2.Image = CType(resources.GetObject("txtERR_2.Image"), System.Drawing.Image)
        Me.txtERR_2.MaxDropDownItems = 1
        Me.txtERR_2.MaxLength = 32767
        Me.txtERR_2.MaxValue = 100000000.0!
        Me.txtERR_2.MinValue = 0.0!
        Me.txtERR_2.Name = "txtERR_2"
        Me.txtERR_2.ReadOnly = True
        Me.txtERR_2.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_2.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_2.ReadWrite = False
        Me.txtERR_2.SelectedIndex = -1
        Me.txtERR_2.SelectedValue = Nothing
        Me.txtERR_2.SelectionStart = 0
        Me.txtERR_2.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_2.TabStop = False
        Me.txtERR_2.Tag = "8"
        Me.txtERR_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_2.TextD = 0
        Me.txtERR_2.TextFormat = "0.00"
        Me.txtERR_2.TextL = 0
        '
        'txtERR_5
        '
        Me.txtERR_5.Alarm = False
        resources.ApplyResources(Me.txtERR_5, "txtERR_5")
        Me.txtERR_5.AutoSizeMode = False
        Me.txtERR_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_5.BorderColor = System.Drawing.Color.Black
        Me.txtERR_5.ComboSql = Nothing
        Me.txtERR_5.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_5.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_5.CustomComboCtrl = Nothing
        Me.txtERR_5.DisplayValue = Nothing
        Me.txtERR_5.DroppedDown = False
        Me.txtERR_5.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_5.Image = CType(resources.GetObject("txtERR_5.Image"), System.Drawing.Image)
        Me.txtERR_5.MaxDropDownItems = 1
        Me.txtERR_5.MaxLength = 32767
        Me.txtERR_5.MaxValue = 100000000.0!
        Me.txtERR_5.MinValue = 0.0!
        Me.txtERR_5.Name = "txtERR_5"
        Me.txtERR_5.ReadOnly = True
        Me.txtERR_5.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_5.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_5.ReadWrite = False
        Me.txtERR_5.SelectedIndex = -1
        Me.txtERR_5.SelectedValue = Nothing
        Me.txtERR_5.SelectionStart = 0
        Me.txtERR_5.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_5.TabStop = False
        Me.txtERR_5.Tag = "7"
        Me.txtERR_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_5.TextD = 0
        Me.txtERR_5.TextFormat = "0.00"
        Me.txtERR_5.TextL = 0
        '
        'txtERR_10
        '
        Me.txtERR_10.Alarm = False
        resources.ApplyResources(Me.txtERR_10, "txtERR_10")
        Me.txtERR_10.AutoSizeMode = False
        Me.txtERR_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_10.BorderColor = System.Drawing.Color.Black
        Me.txtERR_10.ComboSql = Nothing
        Me.txtERR_10.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_10.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_10.CustomComboCtrl = Nothing
        Me.txtERR_10.DisplayValue = Nothing
        Me.txtERR_10.DroppedDown = False
        Me.txtERR_10.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_10.Image = CType(resources.GetObject("txtERR_10.Image"), System.Drawing.Image)
        Me.txtERR_10.MaxDropDownItems = 1
        Me.txtERR_10.MaxLength = 32767
        Me.txtERR_10.MaxValue = 100000000.0!
        Me.txtERR_10.MinValue = 0.0!
        Me.txtERR_10.Name = "txtERR_10"
        Me.txtERR_10.ReadOnly = True
        Me.txtERR_10.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_10.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_10.ReadWrite = False
        Me.txtERR_10.SelectedIndex = -1
        Me.txtERR_10.SelectedValue = Nothing
        Me.txtERR_10.SelectionStart = 0
        Me.txtERR_10.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_10.TabStop = False
        Me.txtERR_10.Tag = "6"
        Me.txtERR_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_10.TextD = 0
        Me.txtERR_10.TextFormat = "0.00"
        Me.txtERR_10.TextL = 0
        '
        'txtERR_15
        '
        Me.txtERR_15.Alarm = False
        resources.ApplyResources(Me.txtERR_15, "txtERR_15")
        Me.txtERR_15.AutoSizeMode = False
        Me.txtERR_15.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_15.BorderColor = System.Drawing.Color.Black
        Me.txtERR_15.ComboSql = Nothing
        Me.txtERR_15.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_15.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_15.CustomComboCtrl = Nothing
        Me.txtERR_15.DisplayValue = Nothing
        Me.txtERR_15.DroppedDown = False
        Me.txtERR_15.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_15.Image = CType(resources.GetObject("txtERR_15.Image"), System.Drawing.Image)
        Me.txtERR_15.MaxDropDownItems = 1
        Me.txtERR_15.MaxLength = 32767
        Me.txtERR_15.MaxValue = 100000000.0!
        Me.txtERR_15.MinValue = 0.0!
        Me.txtERR_15.Name = "txtERR_15"
        Me.txtERR_15.ReadOnly = True
        Me.txtERR_15.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_15.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_15.ReadWrite = False
        Me.txtERR_15.SelectedIndex = -1
        Me.txtERR_15.SelectedValue = Nothing
        Me.txtERR_15.SelectionStart = 0
        Me.txtERR_15.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_15.TabStop = False
        Me.txtERR_15.Tag = "5"
        Me.txtERR_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_15.TextD = 0
        Me.txtERR_15.TextFormat = "0.00"
        Me.txtERR_15.TextL = 0
        '
        'txtERR_20
        '
        Me.txtERR_20.Alarm = False
        resources.ApplyResources(Me.txtERR_20, "txtERR_20")
        Me.txtERR_20.AutoSizeMode = False
        Me.txtERR_20.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_20.BorderColor = System.Drawing.Color.Black
        Me.txtERR_20.ComboSql = Nothing
        Me.txtERR_20.CommandType = Valvano.uecText.eCmdType.Programmed
        Me.txtERR_20.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_20.CustomComboCtrl = Nothing
        Me.txtERR_20.DisplayValue = Nothing
        Me.txtERR_20.DroppedDown = False
        Me.txtERR_20.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_20.Image = CType(resources.GetObject("txtERR_20.Image"), System.Drawing.Image)
        Me.txtERR_20.MaxDropDownItems = 1
        Me.txtERR_20.MaxLength = 32767
        Me.txtERR_20.MaxValue = 100000000.0!
        Me.txtERR_20.MinValue = 0.0!
        Me.txtERR_20.Name = "txtERR_20"
        Me.txtERR_20.ReadOnly = True
        Me.txtERR_20.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_20.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_20.ReadWrite = False
        Me.txtERR_20.SelectedIndex = -1
        Me.txtERR_20.SelectedValue = Nothing
        Me.txtERR_20.SelectionStart = 0
        Me.txtERR_20.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_20.TabStop = False
        Me.txtERR_20.Tag = "4"
        Me.txtERR_20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_20.TextD = 0
        Me.txtERR_20.TextFormat = "0.00"
        Me.txtERR_20.TextL = 0
        '
        'txtERR_25
        '
        Me.txtERR_25.Alarm = False
        resources.ApplyResources(Me.txtERR_25, "txtERR_25")
        Me.txtERR_25.AutoSizeMode = False
        Me.txtERR_25.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_25.BorderColor = System.Drawing.Color.Black
        Me.txtERR_25.ComboSql = Nothing
        Me.txtERR_25.CommandType = Valvano.uecText.eCmdType.None
        Me.txtERR_25.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_25.CustomComboCtrl = Nothing
        Me.txtERR_25.DisplayValue = Nothing
        Me.txtERR_25.DroppedDown = False
        Me.txtERR_25.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_25.Image = Nothing
        Me.txtERR_25.MaxDropDownItems = 1
        Me.txtERR_25.MaxLength = 32767
        Me.txtERR_25.MaxValue = 100000000.0!
        Me.txtERR_25.MinValue = 0.0!
        Me.txtERR_25.Name = "txtERR_25"
        Me.txtERR_25.ReadOnly = False
        Me.txtERR_25.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_25.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_25.ReadWrite = True
        Me.txtERR_25.SelectedIndex = -1
        Me.txtERR_25.SelectedValue = Nothing
        Me.txtERR_25.SelectionStart = 0
        Me.txtERR_25.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_25.Tag = "3"
        Me.txtERR_25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_25.TextD = 0
        Me.txtERR_25.TextFormat = "0.00"
        Me.txtERR_25.TextL = 0
        '
        'txtERR_50
        '
        Me.txtERR_50.Alarm = False
        resources.ApplyResources(Me.txtERR_50, "txtERR_50")
        Me.txtERR_50.AutoSizeMode = False
        Me.txtERR_50.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_50.BorderColor = System.Drawing.Color.Black
        Me.txtERR_50.ComboSql = Nothing
        Me.txtERR_50.CommandType = Valvano.uecText.eCmdType.None
        Me.txtERR_50.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_50.CustomComboCtrl = Nothing
        Me.txtERR_50.DisplayValue = Nothing
        Me.txtERR_50.DroppedDown = False
        Me.txtERR_50.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_50.Image = Nothing
        Me.txtERR_50.MaxDropDownItems = 1
        Me.txtERR_50.MaxLength = 32767
        Me.txtERR_50.MaxValue = 100000000.0!
        Me.txtERR_50.MinValue = 0.0!
        Me.txtERR_50.Name = "txtERR_50"
        Me.txtERR_50.ReadOnly = False
        Me.txtERR_50.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_50.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_50.ReadWrite = True
        Me.txtERR_50.SelectedIndex = -1
        Me.txtERR_50.SelectedValue = Nothing
        Me.txtERR_50.SelectionStart = 0
        Me.txtERR_50.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_50.Tag = "2"
        Me.txtERR_50.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_50.TextD = 0
        Me.txtERR_50.TextFormat = "0.00"
        Me.txtERR_50.TextL = 0
        '
        'txtERR_75
        '
        Me.txtERR_75.Alarm = False
        resources.ApplyResources(Me.txtERR_75, "txtERR_75")
        Me.txtERR_75.AutoSizeMode = False
        Me.txtERR_75.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_75.BorderColor = System.Drawing.Color.Black
        Me.txtERR_75.ComboSql = Nothing
        Me.txtERR_75.CommandType = Valvano.uecText.eCmdType.None
        Me.txtERR_75.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_75.CustomComboCtrl = Nothing
        Me.txtERR_75.DisplayValue = Nothing
        Me.txtERR_75.DroppedDown = False
        Me.txtERR_75.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_75.Image = Nothing
        Me.txtERR_75.MaxDropDownItems = 1
        Me.txtERR_75.MaxLength = 32767
        Me.txtERR_75.MaxValue = 100000000.0!
        Me.txtERR_75.MinValue = 0.0!
        Me.txtERR_75.Name = "txtERR_75"
        Me.txtERR_75.ReadOnly = False
        Me.txtERR_75.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_75.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_75.ReadWrite = True
        Me.txtERR_75.SelectedIndex = -1
        Me.txtERR_75.SelectedValue = Nothing
        Me.txtERR_75.SelectionStart = 0
        Me.txtERR_75.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_75.Tag = "1"
        Me.txtERR_75.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_75.TextD = 0
        Me.txtERR_75.TextFormat = "0.00"
        Me.txtERR_75.TextL = 0
        '
        'txtERR_100
        '
        Me.txtERR_100.Alarm = False
        resources.ApplyResources(Me.txtERR_100, "txtERR_100")
        Me.txtERR_100.AutoSizeMode = False
        Me.txtERR_100.BackColor = System.Drawing.SystemColors.Window
        Me.txtERR_100.BorderColor = System.Drawing.Color.Black
        Me.txtERR_100.ComboSql = Nothing
        Me.txtERR_100.CommandType = Valvano.uecText.eCmdType.None
        Me.txtERR_100.ControlType = Valvano.uecText.eTxtType.[Double]
        Me.txtERR_100.CustomComboCtrl = Nothing
        Me.txtERR_100.DisplayValue = Nothing
        Me.txtERR_100.DroppedDown = False
        Me.txtERR_100.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtERR_100.Image = Nothing
        Me.txtERR_100.MaxDropDownItems = 1
        Me.txtERR_100.MaxLength = 32767
        Me.txtERR_100.MaxValue = 100000000.0!
        Me.txtERR_100.MinValue = 0.0!
        Me.txtERR_100.Name = "txtERR_100"
        Me.txtERR_100.ReadOnly = False
        Me.txtERR_100.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtERR_100.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtERR_100.ReadWrite = True
        Me.txtERR_100.SelectedIndex = -1
        Me.txtERR_100.SelectedValue = Nothing
        Me.txtERR_100.SelectionStart = 0
        Me.txtERR_100.SubstCR = Valvano.uecText.eSubstCR.T0000
        Me.txtERR_100.Tag = "0"
        Me.txtERR_100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtERR_100.TextD = 0
        Me.txtERR_100.TextFormat = "0.00"
        Me.txtERR_100.TextL = 0
        '
        'lbPuθf1
        '
        resources.ApplyResources(Me.lbPuθf1, "lbPuθf1")
        Me.lbPuθf1.BackColor = System.Drawing.Color.Silver
        Me.lbPuθf1.Name = "lbPuθf1"
        '
        'lbPuθf2
        '
        resources.ApplyResources(Me.lbPuθf2, "lbPuθf2")
        Me.lbPuθf2.BackColor = System.Drawing.Color.Silver
        Me.lbPuθf2.Name = "lbPuθf2"
        '
        'lbPuθf3
        '
        resources.ApplyResources(Me.lbPuθf3, "lbPuθf3")
        Me.lbPuθf3.BackColor = System.Drawing.Color.Silver
        Me.lbPuθf3.Name = "lbPuθf3"
        '
        'lbPuθf4
        '
        resources.ApplyResources(Me.lbPuθf4, "lbPuθf4")
        Me.lbPuθf4.BackColor = System.Drawing.Color.Silver
        Me.lbPuθf4.Name = "lbPuθf4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Name = "Label2"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.Name = "Label17"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Silver
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Silver
        Me.Label25.Name = "Label25"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Silver
        Me.Label27.Name = "Label27"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.BackColor = System.Drawing.Color.Silver
        Me.Label38.Name = "Label38"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Silver
        Me.Label53.Name = "Label53"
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
        'frmPompaCaloreEER
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.RibbonPanel1)
        Me.Controls.Add(Me.tableEER)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPompaCaloreEER"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tableEER.ResumeLayout(False)
        Me.tableEER.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tableEER As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtERR_1 As Valvano.uecText
    Friend WithEvents txtERR_2 As Valvano.uecText
    Friend WithEvents txtERR_5 As Valvano.uecText
    Friend WithEvents txtERR_10 As Valvano.uecText
    Friend WithEvents txtERR_15 As Valvano.uecText
    Friend WithEvents txtERR_20 As Valvano.uecText
    Friend WithEvents txtERR_25 As Valvano.uecText
    Friend WithEvents txtERR_50 As Valvano.uecText
    Friend WithEvents txtERR_75 As Valvano.uecText
    Friend WithEvents txtERR_100 As Valvano.uecText
    Friend WithEvents lbPuθf1 As System.Windows.Forms.Label
    Friend WithEvents lbPuθf2 As System.Windows.Forms.Label
    Friend WithEvents lbPuθf3 As System.Windows.Forms.Label
    Friend WithEvents lbPuθf4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCalFattCorrAssorbim
    Inherits System.Windows.Forms.Form

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPompaCalFattCorrAssorbim))
        Me.pnlCoeffElettrico = New System.Windows.Forms.Panel
        Me.cmdEditAll = New System.Windows.Forms.Button
        Me.tableCoeffElettrico = New System.Windows.Forms.TableLayoutPanel
        Me.lblCdCc02 = New System.Windows.Forms.Label
        Me.txtFattCorr01 = New Valvano.uecText
        Me.txtFattCorr02 = New Valvano.uecText
        Me.txtFattCorr03 = New Valvano.uecText
        Me.txtFattCorr04 = New Valvano.uecText
        Me.txtFattCorr05 = New Valvano.uecText
        Me.txtFattCorr06 = New Valvano.uecText
        Me.txtFattCorr07 = New Valvano.uecText
        Me.txtFattCorr08 = New Valvano.uecText
        Me.txtFattCorr09 = New Valvano.uecText
        Me.Label22 = New System.Windows.Forms.Label
        Me.lbCR01_2 = New System.Windows.Forms.Label
        Me.lbCR02_2 = New System.Windows.Forms.Label
        Me.lbCR03_2 = New System.Windows.Forms.Label
        Me.lbCR04_2 = New System.Windows.Forms.Label
        Me.lbCR05_2 = New System.Windows.Forms.Label
        Me.lbCR06_2 = New System.Windows.Forms.Label
        Me.lbCR07_2 = New System.Windows.Forms.Label
        Me.lbCR08_2 = New System.Windows.Forms.Label
        Me.lbCR09_2 = New System.Windows.Forms.Label
        Me.txtFattCorr10 = New Valvano.uecText
        Me.lbCR10_2 = New System.Windows.Forms.Label
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.pnlCoeffElettrico.SuspendLayout()
        Me.tableCoeffElettrico.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCoeffElettrico
        '
        Me.pnlCoeffElettrico.Controls.Add(Me.cmdEditAll)
        Me.pnlCoeffElettrico.Controls.Add(Me.tableCoeffElettrico)
        resources.ApplyResources(Me.pnlCoeffElettrico, "pnlCoeffElettrico")
        Me.pnlCoeffElettrico.Name = "pnlCoeffElettrico"
        '
        'cmdEditAll
        '
        Me.cmdEditAll.Image = Global.My.Resources.Resources.LucchettoChiuso
        resources.ApplyResources(Me.cmdEditAll, "cmdEditAll")
        Me.cmdEditAll.Name = "cmdEditAll"
        Me.cmdEditAll.UseVisualStyleBackColor = True
        '
        'tableCoeffElettrico
        '
        resources.ApplyResources(Me.tableCoeffElettrico, "tableCoeffElettrico")
        Me.tableCoeffElettrico.Controls.Add(Me.lblCdCc02, 0, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr01, 1, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr02, 2, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr03, 3, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr04, 4, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr05, 5, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr06, 6, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr07, 7, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr08, 8, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr09, 9, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.Label22, 0, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR01_2, 1, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR02_2, 2, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR03_2, 3, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR04_2, 4, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR05_2, 5, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR06_2, 6, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR07_2, 7, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR08_2, 8, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR09_2, 9, 0)
        Me.tableCoeffElettrico.Controls.Add(Me.txtFattCorr10, 10, 1)
        Me.tableCoeffElettrico.Controls.Add(Me.lbCR10_2, 10, 0)
        Me.tableCoeffElettrico.Name = "tableCoeffElettrico"
        '
        'lblCdCc02
        '
        resources.ApplyResources(Me.lblCdCc02, "lblCdCc02")
        Me.lblCdCc02.BackColor = System.Drawing.Color.Silver
        Me.lblCdCc02.Name = "lblCdCc02"
        '
        'txtFattCorr01
        '
        Me.txtFattCorr01.Alarm = False
        resources.ApplyResources(Me.txtFattCorr01, "txtFattCorr01")
        Me.txtFattCorr01.AutoSizeMode = False
        Me.txtFattCorr01.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr01.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr01.ComboSql = Nothing
        Me.txtFattCorr01.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr01.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr01.CustomComboCtrl = Nothing
        Me.txtFattCorr01.DisplayValue = Nothing
        Me.txtFattCorr01.DroppedDown = False
        Me.txtFattCorr01.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr01.Image = Nothing
        Me.txtFattCorr01.MaxDropDownItems = 1
        Me.txtFattCorr01.MaxLength = 32767
        Me.txtFattCorr01.MaxValue = 100000000!
        Me.txtFattCorr01.MinValue = 0!
        Me.txtFattCorr01.Name = "txtFattCorr01"
        Me.txtFattCorr01.ReadOnly = True
        Me.txtFattCorr01.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr01.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr01.ReadWrite = False
        Me.txtFattCorr01.SelectedIndex = -1
        Me.txtFattCorr01.SelectedValue = Nothing
        Me.txtFattCorr01.SelectionStart = 0
        Me.txtFattCorr01.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr01.TabStop = False
        Me.txtFattCorr01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr01.TextD = 0
        Me.txtFattCorr01.TextFormat = "0.00"
        Me.txtFattCorr01.TextL = CType(0, Long)
        '
        'txtFattCorr02
        '
        Me.txtFattCorr02.Alarm = False
        resources.ApplyResources(Me.txtFattCorr02, "txtFattCorr02")
        Me.txtFattCorr02.AutoSizeMode = False
        Me.txtFattCorr02.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr02.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr02.ComboSql = Nothing
        Me.txtFattCorr02.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr02.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr02.CustomComboCtrl = Nothing
        Me.txtFattCorr02.DisplayValue = Nothing
        Me.txtFattCorr02.DroppedDown = False
        Me.txtFattCorr02.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr02.Image = Nothing
        Me.txtFattCorr02.MaxDropDownItems = 1
        Me.txtFattCorr02.MaxLength = 32767
        Me.txtFattCorr02.MaxValue = 100000000!
        Me.txtFattCorr02.MinValue = 0!
        Me.txtFattCorr02.Name = "txtFattCorr02"
        Me.txtFattCorr02.ReadOnly = True
        Me.txtFattCorr02.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr02.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr02.ReadWrite = False
        Me.txtFattCorr02.SelectedIndex = -1
        Me.txtFattCorr02.SelectedValue = Nothing
        Me.txtFattCorr02.SelectionStart = 0
        Me.txtFattCorr02.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr02.TabStop = False
        Me.txtFattCorr02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr02.TextD = 0
        Me.txtFattCorr02.TextFormat = "0.00"
        Me.txtFattCorr02.TextL = CType(0, Long)
        '
        'txtFattCorr03
        '
        Me.txtFattCorr03.Alarm = False
        resources.ApplyResources(Me.txtFattCorr03, "txtFattCorr03")
        Me.txtFattCorr03.AutoSizeMode = False
        Me.txtFattCorr03.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr03.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr03.ComboSql = Nothing
        Me.txtFattCorr03.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr03.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr03.CustomComboCtrl = Nothing
        Me.txtFattCorr03.DisplayValue = Nothing
        Me.txtFattCorr03.DroppedDown = False
        Me.txtFattCorr03.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr03.Image = Nothing
        Me.txtFattCorr03.MaxDropDownItems = 1
        Me.txtFattCorr03.MaxLength = 32767
        Me.txtFattCorr03.MaxValue = 100000000!
        Me.txtFattCorr03.MinValue = 0!
        Me.txtFattCorr03.Name = "txtFattCorr03"
        Me.txtFattCorr03.ReadOnly = True
        Me.txtFattCorr03.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr03.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr03.ReadWrite = False
        Me.txtFattCorr03.SelectedIndex = -1
        Me.txtFattCorr03.SelectedValue = Nothing
        Me.txtFattCorr03.SelectionStart = 0
        Me.txtFattCorr03.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr03.TabStop = False
        Me.txtFattCorr03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr03.TextD = 0
        Me.txtFattCorr03.TextFormat = "0.00"
        Me.txtFattCorr03.TextL = CType(0, Long)
        '
        'txtFattCorr04
        '
        Me.txtFattCorr04.Alarm = False
        resources.ApplyResources(Me.txtFattCorr04, "txtFattCorr04")
        Me.txtFattCorr04.AutoSizeMode = False
        Me.txtFattCorr04.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr04.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr04.ComboSql = Nothing
        Me.txtFattCorr04.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr04.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr04.CustomComboCtrl = Nothing
        Me.txtFattCorr04.DisplayValue = Nothing
        Me.txtFattCorr04.DroppedDown = False
        Me.txtFattCorr04.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr04.Image = Nothing
        Me.txtFattCorr04.MaxDropDownItems = 1
        Me.txtFattCorr04.MaxLength = 32767
        Me.txtFattCorr04.MaxValue = 100000000!
        Me.txtFattCorr04.MinValue = 0!
        Me.txtFattCorr04.Name = "txtFattCorr04"
        Me.txtFattCorr04.ReadOnly = True
        Me.txtFattCorr04.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr04.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr04.ReadWrite = False
        Me.txtFattCorr04.SelectedIndex = -1
        Me.txtFattCorr04.SelectedValue = Nothing
        Me.txtFattCorr04.SelectionStart = 0
        Me.txtFattCorr04.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr04.TabStop = False
        Me.txtFattCorr04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr04.TextD = 0
        Me.txtFattCorr04.TextFormat = "0.00"
        Me.txtFattCorr04.TextL = CType(0, Long)
        '
        'txtFattCorr05
        '
        Me.txtFattCorr05.Alarm = False
        resources.ApplyResources(Me.txtFattCorr05, "txtFattCorr05")
        Me.txtFattCorr05.AutoSizeMode = False
        Me.txtFattCorr05.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr05.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr05.ComboSql = Nothing
        Me.txtFattCorr05.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr05.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr05.CustomComboCtrl = Nothing
        Me.txtFattCorr05.DisplayValue = Nothing
        Me.txtFattCorr05.DroppedDown = False
        Me.txtFattCorr05.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr05.Image = Nothing
        Me.txtFattCorr05.MaxDropDownItems = 1
        Me.txtFattCorr05.MaxLength = 32767
        Me.txtFattCorr05.MaxValue = 100000000!
        Me.txtFattCorr05.MinValue = 0!
        Me.txtFattCorr05.Name = "txtFattCorr05"
        Me.txtFattCorr05.ReadOnly = True
        Me.txtFattCorr05.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr05.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr05.ReadWrite = False
        Me.txtFattCorr05.SelectedIndex = -1
        Me.txtFattCorr05.SelectedValue = Nothing
        Me.txtFattCorr05.SelectionStart = 0
        Me.txtFattCorr05.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr05.TabStop = False
        Me.txtFattCorr05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr05.TextD = 0
        Me.txtFattCorr05.TextFormat = "0.00"
        Me.txtFattCorr05.TextL = CType(0, Long)
        '
        'txtFattCorr06
        '
        Me.txtFattCorr06.Alarm = False
        resources.ApplyResources(Me.txtFattCorr06, "txtFattCorr06")
        Me.txtFattCorr06.AutoSizeMode = False
        Me.txtFattCorr06.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr06.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr06.ComboSql = Nothing
        Me.txtFattCorr06.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr06.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr06.CustomComboCtrl = Nothing
        Me.txtFattCorr06.DisplayValue = Nothing
        Me.txtFattCorr06.DroppedDown = False
        Me.txtFattCorr06.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr06.Image = Nothing
        Me.txtFattCorr06.MaxDropDownItems = 1
        Me.txtFattCorr06.MaxLength = 32767
        Me.txtFattCorr06.MaxValue = 100000000!
        Me.txtFattCorr06.MinValue = 0!
        Me.txtFattCorr06.Name = "txtFattCorr06"
        Me.txtFattCorr06.ReadOnly = True
        Me.txtFattCorr06.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr06.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr06.ReadWrite = False
        Me.txtFattCorr06.SelectedIndex = -1
        Me.txtFattCorr06.SelectedValue = Nothing
        Me.txtFattCorr06.SelectionStart = 0
        Me.txtFattCorr06.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr06.TabStop = False
        Me.txtFattCorr06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr06.TextD = 0
        Me.txtFattCorr06.TextFormat = "0.00"
        Me.txtFattCorr06.TextL = CType(0, Long)
        '
        'txtFattCorr07
        '
        Me.txtFattCorr07.Alarm = False
        resources.ApplyResources(Me.txtFattCorr07, "txtFattCorr07")
        Me.txtFattCorr07.AutoSizeMode = False
        Me.txtFattCorr07.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr07.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr07.ComboSql = Nothing
        Me.txtFattCorr07.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr07.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr07.CustomComboCtrl = Nothing
        Me.txtFattCorr07.DisplayValue = Nothing
        Me.txtFattCorr07.DroppedDown = False
        Me.txtFattCorr07.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr07.Image = Nothing
        Me.txtFattCorr07.MaxDropDownItems = 1
        Me.txtFattCorr07.MaxLength = 32767
        Me.txtFattCorr07.MaxValue = 100000000!
        Me.txtFattCorr07.MinValue = 0!
        Me.txtFattCorr07.Name = "txtFattCorr07"
        Me.txtFattCorr07.ReadOnly = True
        Me.txtFattCorr07.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr07.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr07.ReadWrite = False
        Me.txtFattCorr07.SelectedIndex = -1
        Me.txtFattCorr07.SelectedValue = Nothing
        Me.txtFattCorr07.SelectionStart = 0
        Me.txtFattCorr07.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr07.TabStop = False
        Me.txtFattCorr07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr07.TextD = 0
        Me.txtFattCorr07.TextFormat = "0.00"
        Me.txtFattCorr07.TextL = CType(0, Long)
        '
        'txtFattCorr08
        '
        Me.txtFattCorr08.Alarm = False
        resources.ApplyResources(Me.txtFattCorr08, "txtFattCorr08")
        Me.txtFattCorr08.AutoSizeMode = False
        Me.txtFattCorr08.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr08.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr08.ComboSql = Nothing
        Me.txtFattCorr08.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr08.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr08.CustomComboCtrl = Nothing
        Me.txtFattCorr08.DisplayValue = Nothing
        Me.txtFattCorr08.DroppedDown = False
        Me.txtFattCorr08.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr08.Image = Nothing
        Me.txtFattCorr08.MaxDropDownItems = 1
        Me.txtFattCorr08.MaxLength = 32767
        Me.txtFattCorr08.MaxValue = 100000000!
        Me.txtFattCorr08.MinValue = 0!
        Me.txtFattCorr08.Name = "txtFattCorr08"
        Me.txtFattCorr08.ReadOnly = True
        Me.txtFattCorr08.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr08.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr08.ReadWrite = False
        Me.txtFattCorr08.SelectedIndex = -1
        Me.txtFattCorr08.SelectedValue = Nothing
        Me.txtFattCorr08.SelectionStart = 0
        Me.txtFattCorr08.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr08.TabStop = False
        Me.txtFattCorr08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr08.TextD = 0
        Me.txtFattCorr08.TextFormat = "0.00"
        Me.txtFattCorr08.TextL = CType(0, Long)
        '
        'txtFattCorr09
        '
        Me.txtFattCorr09.Alarm = False
        resources.ApplyResources(Me.txtFattCorr09, "txtFattCorr09")
        Me.txtFattCorr09.AutoSizeMode = False
        Me.txtFattCorr09.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr09.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr09.ComboSql = Nothing
        Me.txtFattCorr09.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr09.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr09.CustomComboCtrl = Nothing
        Me.txtFattCorr09.DisplayValue = Nothing
        Me.txtFattCorr09.DroppedDown = False
        Me.txtFattCorr09.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr09.Image = Nothing
        Me.txtFattCorr09.MaxDropDownItems = 1
        Me.txtFattCorr09.MaxLength = 32767
        Me.txtFattCorr09.MaxValue = 100000000!
        Me.txtFattCorr09.MinValue = 0!
        Me.txtFattCorr09.Name = "txtFattCorr09"
        Me.txtFattCorr09.ReadOnly = True
        Me.txtFattCorr09.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr09.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr09.ReadWrite = False
        Me.txtFattCorr09.SelectedIndex = -1
        Me.txtFattCorr09.SelectedValue = Nothing
        Me.txtFattCorr09.SelectionStart = 0
        Me.txtFattCorr09.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr09.TabStop = False
        Me.txtFattCorr09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr09.TextD = 0
        Me.txtFattCorr09.TextFormat = "0.00"
        Me.txtFattCorr09.TextL = CType(0, Long)
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Silver
        Me.Label22.Name = "Label22"
        '
        'lbCR01_2
        '
        resources.ApplyResources(Me.lbCR01_2, "lbCR01_2")
        Me.lbCR01_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR01_2.Name = "lbCR01_2"
        '
        'lbCR02_2
        '
        resources.ApplyResources(Me.lbCR02_2, "lbCR02_2")
        Me.lbCR02_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR02_2.Name = "lbCR02_2"
        '
        'lbCR03_2
        '
        resources.ApplyResources(Me.lbCR03_2, "lbCR03_2")
        Me.lbCR03_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR03_2.Name = "lbCR03_2"
        '
        'lbCR04_2
        '
        resources.ApplyResources(Me.lbCR04_2, "lbCR04_2")
        Me.lbCR04_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR04_2.Name = "lbCR04_2"
        '
        'lbCR05_2
        '
        resources.ApplyResources(Me.lbCR05_2, "lbCR05_2")
        Me.lbCR05_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR05_2.Name = "lbCR05_2"
        '
        'lbCR06_2
        '
        resources.ApplyResources(Me.lbCR06_2, "lbCR06_2")
        Me.lbCR06_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR06_2.Name = "lbCR06_2"
        '
        'lbCR07_2
        '
        resources.ApplyResources(Me.lbCR07_2, "lbCR07_2")
        Me.lbCR07_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR07_2.Name = "lbCR07_2"
        '
        'lbCR08_2
        '
        resources.ApplyResources(Me.lbCR08_2, "lbCR08_2")
        Me.lbCR08_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR08_2.Name = "lbCR08_2"
        '
        'lbCR09_2
        '
        resources.ApplyResources(Me.lbCR09_2, "lbCR09_2")
        Me.lbCR09_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR09_2.Name = "lbCR09_2"
        '
        'txtFattCorr10
        '
        Me.txtFattCorr10.Alarm = False
        resources.ApplyResources(Me.txtFattCorr10, "txtFattCorr10")
        Me.txtFattCorr10.AutoSizeMode = False
        Me.txtFattCorr10.BackColor = System.Drawing.SystemColors.Window
        Me.txtFattCorr10.BorderColor = System.Drawing.Color.Black
        Me.txtFattCorr10.ComboSql = Nothing
        Me.txtFattCorr10.CommandType = Valvano.uecText.eCmdType.ComboSql
        Me.txtFattCorr10.ControlType = Valvano.uecText.eTxtType.T_Real
        Me.txtFattCorr10.CustomComboCtrl = Nothing
        Me.txtFattCorr10.DisplayValue = Nothing
        Me.txtFattCorr10.DroppedDown = False
        Me.txtFattCorr10.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFattCorr10.Image = Nothing
        Me.txtFattCorr10.MaxDropDownItems = 1
        Me.txtFattCorr10.MaxLength = 32767
        Me.txtFattCorr10.MaxValue = 100000000!
        Me.txtFattCorr10.MinValue = 0!
        Me.txtFattCorr10.Name = "txtFattCorr10"
        Me.txtFattCorr10.ReadOnly = True
        Me.txtFattCorr10.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFattCorr10.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFattCorr10.ReadWrite = False
        Me.txtFattCorr10.SelectedIndex = -1
        Me.txtFattCorr10.SelectedValue = Nothing
        Me.txtFattCorr10.SelectionStart = 0
        Me.txtFattCorr10.SubstCR = Valvano.uecText.eSubstCR.Yes
        Me.txtFattCorr10.TabStop = False
        Me.txtFattCorr10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFattCorr10.TextD = 0
        Me.txtFattCorr10.TextFormat = "0.00"
        Me.txtFattCorr10.TextL = CType(0, Long)
        '
        'lbCR10_2
        '
        resources.ApplyResources(Me.lbCR10_2, "lbCR10_2")
        Me.lbCR10_2.BackColor = System.Drawing.Color.Silver
        Me.lbCR10_2.Name = "lbCR10_2"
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
        'frmPompaCalFattCorrAssorbim
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.pnlCoeffElettrico)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPompaCalFattCorrAssorbim"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.pnlCoeffElettrico.ResumeLayout(False)
        Me.tableCoeffElettrico.ResumeLayout(False)
        Me.tableCoeffElettrico.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCoeffElettrico As System.Windows.Forms.Panel
    Friend WithEvents cmdEditAll As System.Windows.Forms.Button
    Friend WithEvents tableCoeffElettrico As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCdCc02 As System.Windows.Forms.Label
    Friend WithEvents txtFattCorr01 As Valvano.uecText
    Friend WithEvents txtFattCorr02 As Valvano.uecText
    Friend WithEvents txtFattCorr03 As Valvano.uecText
    Friend WithEvents txtFattCorr04 As Valvano.uecText
    Friend WithEvents txtFattCorr05 As Valvano.uecText
    Friend WithEvents txtFattCorr06 As Valvano.uecText
    Friend WithEvents txtFattCorr07 As Valvano.uecText
    Friend WithEvents txtFattCorr08 As Valvano.uecText
    Friend WithEvents txtFattCorr09 As Valvano.uecText
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lbCR01_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR02_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR03_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR04_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR05_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR06_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR07_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR08_2 As System.Windows.Forms.Label
    Friend WithEvents lbCR09_2 As System.Windows.Forms.Label
    Friend WithEvents txtFattCorr10 As Valvano.uecText
    Friend WithEvents lbCR10_2 As System.Windows.Forms.Label
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

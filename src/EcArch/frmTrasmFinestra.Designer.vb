Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrasmFinestra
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrasmFinestra))
        Me.gbDatiUnota = New System.Windows.Forms.GroupBox
        Me.pnlNoti = New System.Windows.Forms.Panel
        Me.picUw = New System.Windows.Forms.PictureBox
        Me.txtUg = New Valvano.uecText
        Me.Label21 = New System.Windows.Forms.Label
        Me.lbUgUM = New System.Windows.Forms.Label
        Me.rbSoloUg = New System.Windows.Forms.RadioButton
        Me.lbUwUM = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.rbUg_Uw = New System.Windows.Forms.RadioButton
        Me.txtUw = New Valvano.uecText
        Me.picIdeaNoti = New System.Windows.Forms.PictureBox
        Me.chkNoti = New System.Windows.Forms.CheckBox
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel
        Me.gbVetri_i = New System.Windows.Forms.GroupBox
        Me.tableVetri_i = New System.Windows.Forms.TableLayoutPanel
        Me.txtUf_i = New Valvano.uecText
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tableVetriRes_i = New System.Windows.Forms.TableLayoutPanel
        Me.lbResistenza_i = New System.Windows.Forms.Label
        Me.txtRsInt23_i = New Valvano.uecText
        Me.lbDistanziale_i = New System.Windows.Forms.Label
        Me.txtUdist_i = New Valvano.uecText
        Me.txtRsInt12_i = New Valvano.uecText
        Me.cmdCopyRes01_i = New System.Windows.Forms.Button
        Me.lbUM3_i = New System.Windows.Forms.Label
        Me.lbUM4_i = New System.Windows.Forms.Label
        Me.txtLambda3_i = New Valvano.uecText
        Me.txtLambda2_i = New Valvano.uecText
        Me.txtSp1_i = New Valvano.uecText
        Me.txtSp3_i = New Valvano.uecText
        Me.txtSp2_i = New Valvano.uecText
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbSpessore_i = New System.Windows.Forms.Label
        Me.lbLambda_i = New System.Windows.Forms.Label
        Me.txtLambda1_i = New Valvano.uecText
        Me.picVetro_i = New System.Windows.Forms.PictureBox
        Me.optSingolo_i = New System.Windows.Forms.RadioButton
        Me.optDoppio_i = New System.Windows.Forms.RadioButton
        Me.optTriplo_i = New System.Windows.Forms.RadioButton
        Me.cmdCopy01_i = New System.Windows.Forms.Button
        Me.cmdCopy12_i = New System.Windows.Forms.Button
        Me.lbUM1_i = New System.Windows.Forms.Label
        Me.lbUM2_i = New System.Windows.Forms.Label
        Me.grpResIntTelai = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbRsInt = New System.Windows.Forms.Label
        Me.txtRsInt = New Valvano.uecText
        Me.gbVetri_e = New System.Windows.Forms.GroupBox
        Me.tableVetri_e = New System.Windows.Forms.TableLayoutPanel
        Me.txtUf_e = New Valvano.uecText
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.tableVetriRes_e = New System.Windows.Forms.TableLayoutPanel
        Me.lbResistenza_e = New System.Windows.Forms.Label
        Me.lbDistanziale_e = New System.Windows.Forms.Label
        Me.txtRsInt12_e = New Valvano.uecText
        Me.txtUdist_e = New Valvano.uecText
        Me.txtRsInt23_e = New Valvano.uecText
        Me.cmdCopyRes01_e = New System.Windows.Forms.Button
        Me.lbUM3_e = New System.Windows.Forms.Label
        Me.lbUM4_e = New System.Windows.Forms.Label
        Me.optTriplo_e = New System.Windows.Forms.RadioButton
        Me.optDoppio_e = New System.Windows.Forms.RadioButton
        Me.optSingolo_e = New System.Windows.Forms.RadioButton
        Me.txtLambda2_e = New Valvano.uecText
        Me.txtLambda3_e = New Valvano.uecText
        Me.txtSp2_e = New Valvano.uecText
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSp3_e = New Valvano.uecText
        Me.txtLambda1_e = New Valvano.uecText
        Me.txtSp1_e = New Valvano.uecText
        Me.lbSpessore_e = New System.Windows.Forms.Label
        Me.lbLambda_e = New System.Windows.Forms.Label
        Me.lbUM1_e = New System.Windows.Forms.Label
        Me.lbUM2_e = New System.Windows.Forms.Label
        Me.picVetro_e = New System.Windows.Forms.PictureBox
        Me.cmdCopy01_e = New System.Windows.Forms.Button
        Me.cmdCopy12_e = New System.Windows.Forms.Button
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.gbDatiUnota.SuspendLayout()
        Me.pnlNoti.SuspendLayout()
        CType(Me.picUw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIdeaNoti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableMain.SuspendLayout()
        Me.gbVetri_i.SuspendLayout()
        Me.tableVetri_i.SuspendLayout()
        Me.tableVetriRes_i.SuspendLayout()
        CType(Me.picVetro_i, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResIntTelai.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbVetri_e.SuspendLayout()
        Me.tableVetri_e.SuspendLayout()
        Me.tableVetriRes_e.SuspendLayout()
        CType(Me.picVetro_e, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDatiUnota
        '
        Me.gbDatiUnota.Controls.Add(Me.pnlNoti)
        Me.gbDatiUnota.Controls.Add(Me.picIdeaNoti)
        Me.gbDatiUnota.Controls.Add(Me.chkNoti)
        resources.ApplyResources(Me.gbDatiUnota, "gbDatiUnota")
        Me.gbDatiUnota.Name = "gbDatiUnota"
        Me.gbDatiUnota.TabStop = False
        '
        'pnlNoti
        '
        Me.pnlNoti.Controls.Add(Me.picUw)
        Me.pnlNoti.Controls.Add(Me.txtUg)
        Me.pnlNoti.Controls.Add(Me.Label21)
        Me.pnlNoti.Controls.Add(Me.lbUgUM)
        Me.pnlNoti.Controls.Add(Me.rbSoloUg)
        Me.pnlNoti.Controls.Add(Me.lbUwUM)
        Me.pnlNoti.Controls.Add(Me.Label1)
        Me.pnlNoti.Controls.Add(Me.rbUg_Uw)
        Me.pnlNoti.Controls.Add(Me.txtUw)
        resources.ApplyResources(Me.pnlNoti, "pnlNoti")
        Me.pnlNoti.Name = "pnlNoti"
        '
        'picUw
        '
        resources.ApplyResources(Me.picUw, "picUw")
        Me.picUw.Name = "picUw"
        Me.picUw.TabStop = False
        '
        'txtUg
        '
        Me.txtUg.Alarm = False
        Me.txtUg.AutoSizeMode = False
        Me.txtUg.BackColor = System.Drawing.SystemColors.Window
        Me.txtUg.BorderColor = System.Drawing.Color.Black
        Me.txtUg.ComboSql = Nothing
        Me.txtUg.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtUg.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUg.CustomComboCtrl = Nothing
        Me.txtUg.DisplayValue = Nothing
        Me.txtUg.DroppedDown = False
        resources.ApplyResources(Me.txtUg, "txtUg")
        Me.txtUg.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUg.Image = Nothing
        Me.txtUg.MaxDropDownItems = CType(1, Short)
        Me.txtUg.MaxLength = 32767
        Me.txtUg.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUg.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUg.Name = "txtUg"
        Me.txtUg.ReadOnly = False
        Me.txtUg.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUg.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUg.ReadWrite = True
        Me.txtUg.SelectedIndex = -1
        Me.txtUg.SelectedValue = Nothing
        Me.txtUg.SelectionStart = 0
        Me.txtUg.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUg.TextD = Nothing
        Me.txtUg.TextFormat = "0.000"
        Me.txtUg.TextL = Nothing
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'lbUgUM
        '
        resources.ApplyResources(Me.lbUgUM, "lbUgUM")
        Me.lbUgUM.Name = "lbUgUM"
        '
        'rbSoloUg
        '
        resources.ApplyResources(Me.rbSoloUg, "rbSoloUg")
        Me.rbSoloUg.Checked = True
        Me.rbSoloUg.Name = "rbSoloUg"
        Me.rbSoloUg.TabStop = True
        Me.rbSoloUg.UseVisualStyleBackColor = True
        '
        'lbUwUM
        '
        resources.ApplyResources(Me.lbUwUM, "lbUwUM")
        Me.lbUwUM.Name = "lbUwUM"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'rbUg_Uw
        '
        resources.ApplyResources(Me.rbUg_Uw, "rbUg_Uw")
        Me.rbUg_Uw.Name = "rbUg_Uw"
        Me.rbUg_Uw.TabStop = True
        Me.rbUg_Uw.UseVisualStyleBackColor = True
        '
        'txtUw
        '
        Me.txtUw.Alarm = False
        Me.txtUw.AutoSizeMode = False
        Me.txtUw.BackColor = System.Drawing.SystemColors.Window
        Me.txtUw.BorderColor = System.Drawing.Color.Black
        Me.txtUw.ComboSql = Nothing
        Me.txtUw.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtUw.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUw.CustomComboCtrl = Nothing
        Me.txtUw.DisplayValue = Nothing
        Me.txtUw.DroppedDown = False
        resources.ApplyResources(Me.txtUw, "txtUw")
        Me.txtUw.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUw.Image = Nothing
        Me.txtUw.MaxDropDownItems = CType(1, Short)
        Me.txtUw.MaxLength = 32767
        Me.txtUw.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUw.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUw.Name = "txtUw"
        Me.txtUw.ReadOnly = False
        Me.txtUw.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUw.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUw.ReadWrite = True
        Me.txtUw.SelectedIndex = -1
        Me.txtUw.SelectedValue = Nothing
        Me.txtUw.SelectionStart = 0
        Me.txtUw.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUw.TextD = Nothing
        Me.txtUw.TextFormat = "0.000"
        Me.txtUw.TextL = Nothing
        '
        'picIdeaNoti
        '
        resources.ApplyResources(Me.picIdeaNoti, "picIdeaNoti")
        Me.picIdeaNoti.Name = "picIdeaNoti"
        Me.picIdeaNoti.TabStop = False
        '
        'chkNoti
        '
        resources.ApplyResources(Me.chkNoti, "chkNoti")
        Me.chkNoti.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.chkNoti.Name = "chkNoti"
        Me.chkNoti.UseVisualStyleBackColor = True
        '
        'tableMain
        '
        resources.ApplyResources(Me.tableMain, "tableMain")
        Me.tableMain.Controls.Add(Me.gbVetri_i, 0, 0)
        Me.tableMain.Controls.Add(Me.grpResIntTelai, 0, 1)
        Me.tableMain.Controls.Add(Me.gbVetri_e, 1, 0)
        Me.tableMain.Name = "tableMain"
        '
        'gbVetri_i
        '
        Me.gbVetri_i.Controls.Add(Me.tableVetri_i)
        resources.ApplyResources(Me.gbVetri_i, "gbVetri_i")
        Me.gbVetri_i.Name = "gbVetri_i"
        Me.gbVetri_i.TabStop = False
        '
        'tableVetri_i
        '
        resources.ApplyResources(Me.tableVetri_i, "tableVetri_i")
        Me.tableVetri_i.Controls.Add(Me.txtUf_i, 3, 0)
        Me.tableVetri_i.Controls.Add(Me.Label4, 2, 0)
        Me.tableVetri_i.Controls.Add(Me.Label3, 0, 0)
        Me.tableVetri_i.Controls.Add(Me.tableVetriRes_i, 0, 5)
        Me.tableVetri_i.Controls.Add(Me.txtLambda3_i, 5, 3)
        Me.tableVetri_i.Controls.Add(Me.txtLambda2_i, 3, 3)
        Me.tableVetri_i.Controls.Add(Me.txtSp1_i, 1, 2)
        Me.tableVetri_i.Controls.Add(Me.txtSp3_i, 5, 2)
        Me.tableVetri_i.Controls.Add(Me.txtSp2_i, 3, 2)
        Me.tableVetri_i.Controls.Add(Me.Label6, 0, 1)
        Me.tableVetri_i.Controls.Add(Me.lbSpessore_i, 0, 2)
        Me.tableVetri_i.Controls.Add(Me.lbLambda_i, 0, 3)
        Me.tableVetri_i.Controls.Add(Me.txtLambda1_i, 1, 3)
        Me.tableVetri_i.Controls.Add(Me.picVetro_i, 1, 4)
        Me.tableVetri_i.Controls.Add(Me.optSingolo_i, 1, 1)
        Me.tableVetri_i.Controls.Add(Me.optDoppio_i, 3, 1)
        Me.tableVetri_i.Controls.Add(Me.optTriplo_i, 5, 1)
        Me.tableVetri_i.Controls.Add(Me.cmdCopy01_i, 2, 2)
        Me.tableVetri_i.Controls.Add(Me.cmdCopy12_i, 4, 2)
        Me.tableVetri_i.Controls.Add(Me.lbUM1_i, 6, 2)
        Me.tableVetri_i.Controls.Add(Me.lbUM2_i, 6, 3)
        Me.tableVetri_i.Name = "tableVetri_i"
        '
        'txtUf_i
        '
        Me.txtUf_i.Alarm = False
        resources.ApplyResources(Me.txtUf_i, "txtUf_i")
        Me.txtUf_i.AutoSizeMode = False
        Me.txtUf_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtUf_i.BorderColor = System.Drawing.Color.Black
        Me.txtUf_i.ComboSql = Nothing
        Me.txtUf_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtUf_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUf_i.CustomComboCtrl = Nothing
        Me.txtUf_i.DisplayValue = Nothing
        Me.txtUf_i.DroppedDown = False
        Me.txtUf_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUf_i.Image = Nothing
        Me.txtUf_i.MaxDropDownItems = CType(8, Short)
        Me.txtUf_i.MaxLength = 32767
        Me.txtUf_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUf_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUf_i.Name = "txtUf_i"
        Me.txtUf_i.ReadOnly = False
        Me.txtUf_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUf_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUf_i.ReadWrite = True
        Me.txtUf_i.SelectedIndex = -1
        Me.txtUf_i.SelectedValue = Nothing
        Me.txtUf_i.SelectionStart = 0
        Me.txtUf_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUf_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUf_i.TextD = Nothing
        Me.txtUf_i.TextFormat = "0.00"
        Me.txtUf_i.TextL = Nothing
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.tableVetri_i.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Name = "Label3"
        '
        'tableVetriRes_i
        '
        resources.ApplyResources(Me.tableVetriRes_i, "tableVetriRes_i")
        Me.tableVetri_i.SetColumnSpan(Me.tableVetriRes_i, 8)
        Me.tableVetriRes_i.Controls.Add(Me.lbResistenza_i, 0, 0)
        Me.tableVetriRes_i.Controls.Add(Me.txtRsInt23_i, 3, 0)
        Me.tableVetriRes_i.Controls.Add(Me.lbDistanziale_i, 0, 1)
        Me.tableVetriRes_i.Controls.Add(Me.txtUdist_i, 1, 1)
        Me.tableVetriRes_i.Controls.Add(Me.txtRsInt12_i, 1, 0)
        Me.tableVetriRes_i.Controls.Add(Me.cmdCopyRes01_i, 2, 0)
        Me.tableVetriRes_i.Controls.Add(Me.lbUM3_i, 4, 0)
        Me.tableVetriRes_i.Controls.Add(Me.lbUM4_i, 2, 1)
        Me.tableVetriRes_i.Name = "tableVetriRes_i"
        Me.tableVetri_i.SetRowSpan(Me.tableVetriRes_i, 2)
        '
        'lbResistenza_i
        '
        resources.ApplyResources(Me.lbResistenza_i, "lbResistenza_i")
        Me.lbResistenza_i.Name = "lbResistenza_i"
        '
        'txtRsInt23_i
        '
        Me.txtRsInt23_i.Alarm = False
        resources.ApplyResources(Me.txtRsInt23_i, "txtRsInt23_i")
        Me.txtRsInt23_i.AutoSizeMode = False
        Me.txtRsInt23_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtRsInt23_i.BorderColor = System.Drawing.Color.Black
        Me.txtRsInt23_i.ComboSql = Nothing
        Me.txtRsInt23_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtRsInt23_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtRsInt23_i.CustomComboCtrl = Nothing
        Me.txtRsInt23_i.DisplayValue = Nothing
        Me.txtRsInt23_i.DroppedDown = False
        Me.txtRsInt23_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtRsInt23_i.Image = Nothing
        Me.txtRsInt23_i.MaxDropDownItems = CType(10, Short)
        Me.txtRsInt23_i.MaxLength = 32767
        Me.txtRsInt23_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtRsInt23_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRsInt23_i.Name = "txtRsInt23_i"
        Me.txtRsInt23_i.ReadOnly = False
        Me.txtRsInt23_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtRsInt23_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRsInt23_i.ReadWrite = True
        Me.txtRsInt23_i.SelectedIndex = -1
        Me.txtRsInt23_i.SelectedValue = Nothing
        Me.txtRsInt23_i.SelectionStart = 0
        Me.txtRsInt23_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtRsInt23_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRsInt23_i.TextD = Nothing
        Me.txtRsInt23_i.TextFormat = "0.000"
        Me.txtRsInt23_i.TextL = Nothing
        '
        'lbDistanziale_i
        '
        resources.ApplyResources(Me.lbDistanziale_i, "lbDistanziale_i")
        Me.lbDistanziale_i.Name = "lbDistanziale_i"
        '
        'txtUdist_i
        '
        Me.txtUdist_i.Alarm = False
        resources.ApplyResources(Me.txtUdist_i, "txtUdist_i")
        Me.txtUdist_i.AutoSizeMode = False
        Me.txtUdist_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtUdist_i.BorderColor = System.Drawing.Color.Black
        Me.txtUdist_i.ComboSql = Nothing
        Me.txtUdist_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtUdist_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUdist_i.CustomComboCtrl = Nothing
        Me.txtUdist_i.DisplayValue = Nothing
        Me.txtUdist_i.DroppedDown = False
        Me.txtUdist_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUdist_i.Image = Nothing
        Me.txtUdist_i.MaxDropDownItems = CType(10, Short)
        Me.txtUdist_i.MaxLength = 32767
        Me.txtUdist_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUdist_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUdist_i.Name = "txtUdist_i"
        Me.txtUdist_i.ReadOnly = False
        Me.txtUdist_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUdist_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUdist_i.ReadWrite = True
        Me.txtUdist_i.SelectedIndex = -1
        Me.txtUdist_i.SelectedValue = Nothing
        Me.txtUdist_i.SelectionStart = 0
        Me.txtUdist_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUdist_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUdist_i.TextD = Nothing
        Me.txtUdist_i.TextFormat = "0.00"
        Me.txtUdist_i.TextL = Nothing
        '
        'txtRsInt12_i
        '
        Me.txtRsInt12_i.Alarm = False
        resources.ApplyResources(Me.txtRsInt12_i, "txtRsInt12_i")
        Me.txtRsInt12_i.AutoSizeMode = False
        Me.txtRsInt12_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtRsInt12_i.BorderColor = System.Drawing.Color.Black
        Me.txtRsInt12_i.ComboSql = Nothing
        Me.txtRsInt12_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtRsInt12_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtRsInt12_i.CustomComboCtrl = Nothing
        Me.txtRsInt12_i.DisplayValue = Nothing
        Me.txtRsInt12_i.DroppedDown = False
        Me.txtRsInt12_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtRsInt12_i.Image = Nothing
        Me.txtRsInt12_i.MaxDropDownItems = CType(10, Short)
        Me.txtRsInt12_i.MaxLength = 32767
        Me.txtRsInt12_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtRsInt12_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRsInt12_i.Name = "txtRsInt12_i"
        Me.txtRsInt12_i.ReadOnly = False
        Me.txtRsInt12_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtRsInt12_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRsInt12_i.ReadWrite = True
        Me.txtRsInt12_i.SelectedIndex = -1
        Me.txtRsInt12_i.SelectedValue = Nothing
        Me.txtRsInt12_i.SelectionStart = 0
        Me.txtRsInt12_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtRsInt12_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRsInt12_i.TextD = Nothing
        Me.txtRsInt12_i.TextFormat = "0.000"
        Me.txtRsInt12_i.TextL = Nothing
        '
        'cmdCopyRes01_i
        '
        resources.ApplyResources(Me.cmdCopyRes01_i, "cmdCopyRes01_i")
        Me.cmdCopyRes01_i.ForeColor = System.Drawing.Color.Red
        Me.cmdCopyRes01_i.Name = "cmdCopyRes01_i"
        Me.cmdCopyRes01_i.UseVisualStyleBackColor = True
        '
        'lbUM3_i
        '
        resources.ApplyResources(Me.lbUM3_i, "lbUM3_i")
        Me.lbUM3_i.Name = "lbUM3_i"
        '
        'lbUM4_i
        '
        resources.ApplyResources(Me.lbUM4_i, "lbUM4_i")
        Me.tableVetriRes_i.SetColumnSpan(Me.lbUM4_i, 2)
        Me.lbUM4_i.Name = "lbUM4_i"
        '
        'txtLambda3_i
        '
        Me.txtLambda3_i.Alarm = False
        resources.ApplyResources(Me.txtLambda3_i, "txtLambda3_i")
        Me.txtLambda3_i.AutoSizeMode = False
        Me.txtLambda3_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda3_i.BorderColor = System.Drawing.Color.Black
        Me.txtLambda3_i.ComboSql = Nothing
        Me.txtLambda3_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda3_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda3_i.CustomComboCtrl = Nothing
        Me.txtLambda3_i.DisplayValue = Nothing
        Me.txtLambda3_i.DroppedDown = False
        Me.txtLambda3_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda3_i.Image = Nothing
        Me.txtLambda3_i.MaxDropDownItems = CType(8, Short)
        Me.txtLambda3_i.MaxLength = 32767
        Me.txtLambda3_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda3_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda3_i.Name = "txtLambda3_i"
        Me.txtLambda3_i.ReadOnly = False
        Me.txtLambda3_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda3_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda3_i.ReadWrite = True
        Me.txtLambda3_i.SelectedIndex = -1
        Me.txtLambda3_i.SelectedValue = Nothing
        Me.txtLambda3_i.SelectionStart = 0
        Me.txtLambda3_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda3_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda3_i.TextD = Nothing
        Me.txtLambda3_i.TextFormat = "0.00"
        Me.txtLambda3_i.TextL = Nothing
        '
        'txtLambda2_i
        '
        Me.txtLambda2_i.Alarm = False
        resources.ApplyResources(Me.txtLambda2_i, "txtLambda2_i")
        Me.txtLambda2_i.AutoSizeMode = False
        Me.txtLambda2_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda2_i.BorderColor = System.Drawing.Color.Black
        Me.txtLambda2_i.ComboSql = Nothing
        Me.txtLambda2_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda2_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda2_i.CustomComboCtrl = Nothing
        Me.txtLambda2_i.DisplayValue = Nothing
        Me.txtLambda2_i.DroppedDown = False
        Me.txtLambda2_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda2_i.Image = Nothing
        Me.txtLambda2_i.MaxDropDownItems = CType(8, Short)
        Me.txtLambda2_i.MaxLength = 32767
        Me.txtLambda2_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda2_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda2_i.Name = "txtLambda2_i"
        Me.txtLambda2_i.ReadOnly = False
        Me.txtLambda2_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda2_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda2_i.ReadWrite = True
        Me.txtLambda2_i.SelectedIndex = -1
        Me.txtLambda2_i.SelectedValue = Nothing
        Me.txtLambda2_i.SelectionStart = 0
        Me.txtLambda2_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda2_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda2_i.TextD = Nothing
        Me.txtLambda2_i.TextFormat = "0.00"
        Me.txtLambda2_i.TextL = Nothing
        '
        'txtSp1_i
        '
        Me.txtSp1_i.Alarm = False
        resources.ApplyResources(Me.txtSp1_i, "txtSp1_i")
        Me.txtSp1_i.AutoSizeMode = False
        Me.txtSp1_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp1_i.BorderColor = System.Drawing.Color.Black
        Me.txtSp1_i.ComboSql = Nothing
        Me.txtSp1_i.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp1_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp1_i.CustomComboCtrl = Nothing
        Me.txtSp1_i.DisplayValue = Nothing
        Me.txtSp1_i.DroppedDown = False
        Me.txtSp1_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp1_i.Image = Nothing
        Me.txtSp1_i.MaxDropDownItems = CType(1, Short)
        Me.txtSp1_i.MaxLength = 32767
        Me.txtSp1_i.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp1_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp1_i.Name = "txtSp1_i"
        Me.txtSp1_i.ReadOnly = False
        Me.txtSp1_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp1_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp1_i.ReadWrite = True
        Me.txtSp1_i.SelectedIndex = -1
        Me.txtSp1_i.SelectedValue = Nothing
        Me.txtSp1_i.SelectionStart = 0
        Me.txtSp1_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp1_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp1_i.TextD = Nothing
        Me.txtSp1_i.TextFormat = "0.0"
        Me.txtSp1_i.TextL = Nothing
        '
        'txtSp3_i
        '
        Me.txtSp3_i.Alarm = False
        resources.ApplyResources(Me.txtSp3_i, "txtSp3_i")
        Me.txtSp3_i.AutoSizeMode = False
        Me.txtSp3_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp3_i.BorderColor = System.Drawing.Color.Black
        Me.txtSp3_i.ComboSql = Nothing
        Me.txtSp3_i.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp3_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp3_i.CustomComboCtrl = Nothing
        Me.txtSp3_i.DisplayValue = Nothing
        Me.txtSp3_i.DroppedDown = False
        Me.txtSp3_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp3_i.Image = Nothing
        Me.txtSp3_i.MaxDropDownItems = CType(1, Short)
        Me.txtSp3_i.MaxLength = 32767
        Me.txtSp3_i.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp3_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp3_i.Name = "txtSp3_i"
        Me.txtSp3_i.ReadOnly = False
        Me.txtSp3_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp3_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp3_i.ReadWrite = True
        Me.txtSp3_i.SelectedIndex = -1
        Me.txtSp3_i.SelectedValue = Nothing
        Me.txtSp3_i.SelectionStart = 0
        Me.txtSp3_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp3_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp3_i.TextD = Nothing
        Me.txtSp3_i.TextFormat = "0.0"
        Me.txtSp3_i.TextL = Nothing
        '
        'txtSp2_i
        '
        Me.txtSp2_i.Alarm = False
        resources.ApplyResources(Me.txtSp2_i, "txtSp2_i")
        Me.txtSp2_i.AutoSizeMode = False
        Me.txtSp2_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp2_i.BorderColor = System.Drawing.Color.Black
        Me.txtSp2_i.ComboSql = Nothing
        Me.txtSp2_i.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp2_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp2_i.CustomComboCtrl = Nothing
        Me.txtSp2_i.DisplayValue = Nothing
        Me.txtSp2_i.DroppedDown = False
        Me.txtSp2_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp2_i.Image = Nothing
        Me.txtSp2_i.MaxDropDownItems = CType(1, Short)
        Me.txtSp2_i.MaxLength = 32767
        Me.txtSp2_i.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp2_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp2_i.Name = "txtSp2_i"
        Me.txtSp2_i.ReadOnly = False
        Me.txtSp2_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp2_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp2_i.ReadWrite = True
        Me.txtSp2_i.SelectedIndex = -1
        Me.txtSp2_i.SelectedValue = Nothing
        Me.txtSp2_i.SelectionStart = 0
        Me.txtSp2_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp2_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp2_i.TextD = Nothing
        Me.txtSp2_i.TextFormat = "0.0"
        Me.txtSp2_i.TextL = Nothing
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lbSpessore_i
        '
        resources.ApplyResources(Me.lbSpessore_i, "lbSpessore_i")
        Me.lbSpessore_i.Name = "lbSpessore_i"
        '
        'lbLambda_i
        '
        resources.ApplyResources(Me.lbLambda_i, "lbLambda_i")
        Me.lbLambda_i.Name = "lbLambda_i"
        '
        'txtLambda1_i
        '
        Me.txtLambda1_i.Alarm = False
        resources.ApplyResources(Me.txtLambda1_i, "txtLambda1_i")
        Me.txtLambda1_i.AutoSizeMode = False
        Me.txtLambda1_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda1_i.BorderColor = System.Drawing.Color.Black
        Me.txtLambda1_i.ComboSql = Nothing
        Me.txtLambda1_i.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda1_i.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda1_i.CustomComboCtrl = Nothing
        Me.txtLambda1_i.DisplayValue = Nothing
        Me.txtLambda1_i.DroppedDown = False
        Me.txtLambda1_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda1_i.Image = Nothing
        Me.txtLambda1_i.MaxDropDownItems = CType(8, Short)
        Me.txtLambda1_i.MaxLength = 32767
        Me.txtLambda1_i.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda1_i.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda1_i.Name = "txtLambda1_i"
        Me.txtLambda1_i.ReadOnly = False
        Me.txtLambda1_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda1_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda1_i.ReadWrite = True
        Me.txtLambda1_i.SelectedIndex = -1
        Me.txtLambda1_i.SelectedValue = Nothing
        Me.txtLambda1_i.SelectionStart = 0
        Me.txtLambda1_i.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda1_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda1_i.TextD = Nothing
        Me.txtLambda1_i.TextFormat = "0.00"
        Me.txtLambda1_i.TextL = Nothing
        '
        'picVetro_i
        '
        resources.ApplyResources(Me.picVetro_i, "picVetro_i")
        Me.tableVetri_i.SetColumnSpan(Me.picVetro_i, 6)
        Me.picVetro_i.Name = "picVetro_i"
        Me.picVetro_i.TabStop = False
        '
        'optSingolo_i
        '
        resources.ApplyResources(Me.optSingolo_i, "optSingolo_i")
        Me.optSingolo_i.Checked = True
        Me.optSingolo_i.Name = "optSingolo_i"
        Me.optSingolo_i.TabStop = True
        Me.optSingolo_i.UseVisualStyleBackColor = True
        '
        'optDoppio_i
        '
        resources.ApplyResources(Me.optDoppio_i, "optDoppio_i")
        Me.optDoppio_i.Name = "optDoppio_i"
        Me.optDoppio_i.UseVisualStyleBackColor = True
        '
        'optTriplo_i
        '
        resources.ApplyResources(Me.optTriplo_i, "optTriplo_i")
        Me.optTriplo_i.Name = "optTriplo_i"
        Me.optTriplo_i.UseVisualStyleBackColor = True
        '
        'cmdCopy01_i
        '
        resources.ApplyResources(Me.cmdCopy01_i, "cmdCopy01_i")
        Me.cmdCopy01_i.ForeColor = System.Drawing.Color.Red
        Me.cmdCopy01_i.Name = "cmdCopy01_i"
        Me.tableVetri_i.SetRowSpan(Me.cmdCopy01_i, 2)
        Me.cmdCopy01_i.UseVisualStyleBackColor = True
        '
        'cmdCopy12_i
        '
        resources.ApplyResources(Me.cmdCopy12_i, "cmdCopy12_i")
        Me.cmdCopy12_i.ForeColor = System.Drawing.Color.Red
        Me.cmdCopy12_i.Name = "cmdCopy12_i"
        Me.tableVetri_i.SetRowSpan(Me.cmdCopy12_i, 2)
        Me.cmdCopy12_i.UseVisualStyleBackColor = True
        '
        'lbUM1_i
        '
        resources.ApplyResources(Me.lbUM1_i, "lbUM1_i")
        Me.lbUM1_i.Name = "lbUM1_i"
        '
        'lbUM2_i
        '
        resources.ApplyResources(Me.lbUM2_i, "lbUM2_i")
        Me.lbUM2_i.Name = "lbUM2_i"
        '
        'grpResIntTelai
        '
        Me.tableMain.SetColumnSpan(Me.grpResIntTelai, 2)
        Me.grpResIntTelai.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.grpResIntTelai, "grpResIntTelai")
        Me.grpResIntTelai.Name = "grpResIntTelai"
        Me.grpResIntTelai.TabStop = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.lbRsInt)
        Me.Panel2.Controls.Add(Me.txtRsInt)
        Me.Panel2.Name = "Panel2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'lbRsInt
        '
        resources.ApplyResources(Me.lbRsInt, "lbRsInt")
        Me.lbRsInt.Name = "lbRsInt"
        '
        'txtRsInt
        '
        Me.txtRsInt.Alarm = False
        Me.txtRsInt.AutoSizeMode = False
        Me.txtRsInt.BackColor = System.Drawing.SystemColors.Window
        Me.txtRsInt.BorderColor = System.Drawing.Color.Black
        Me.txtRsInt.ComboSql = Nothing
        Me.txtRsInt.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtRsInt.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtRsInt.CustomComboCtrl = Nothing
        Me.txtRsInt.DisplayValue = Nothing
        Me.txtRsInt.DroppedDown = False
        Me.txtRsInt.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtRsInt.Image = Nothing
        resources.ApplyResources(Me.txtRsInt, "txtRsInt")
        Me.txtRsInt.MaxDropDownItems = CType(10, Short)
        Me.txtRsInt.MaxLength = 32767
        Me.txtRsInt.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtRsInt.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRsInt.Name = "txtRsInt"
        Me.txtRsInt.ReadOnly = False
        Me.txtRsInt.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtRsInt.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRsInt.ReadWrite = True
        Me.txtRsInt.SelectedIndex = -1
        Me.txtRsInt.SelectedValue = Nothing
        Me.txtRsInt.SelectionStart = 0
        Me.txtRsInt.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtRsInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRsInt.TextD = Nothing
        Me.txtRsInt.TextFormat = "0.000"
        Me.txtRsInt.TextL = Nothing
        '
        'gbVetri_e
        '
        Me.gbVetri_e.Controls.Add(Me.tableVetri_e)
        resources.ApplyResources(Me.gbVetri_e, "gbVetri_e")
        Me.gbVetri_e.Name = "gbVetri_e"
        Me.gbVetri_e.TabStop = False
        '
        'tableVetri_e
        '
        resources.ApplyResources(Me.tableVetri_e, "tableVetri_e")
        Me.tableVetri_e.Controls.Add(Me.txtUf_e, 3, 0)
        Me.tableVetri_e.Controls.Add(Me.Label7, 2, 0)
        Me.tableVetri_e.Controls.Add(Me.Label5, 0, 0)
        Me.tableVetri_e.Controls.Add(Me.tableVetriRes_e, 0, 5)
        Me.tableVetri_e.Controls.Add(Me.optTriplo_e, 5, 1)
        Me.tableVetri_e.Controls.Add(Me.optDoppio_e, 3, 1)
        Me.tableVetri_e.Controls.Add(Me.optSingolo_e, 1, 1)
        Me.tableVetri_e.Controls.Add(Me.txtLambda2_e, 3, 3)
        Me.tableVetri_e.Controls.Add(Me.txtLambda3_e, 5, 3)
        Me.tableVetri_e.Controls.Add(Me.txtSp2_e, 3, 2)
        Me.tableVetri_e.Controls.Add(Me.Label2, 0, 1)
        Me.tableVetri_e.Controls.Add(Me.txtSp3_e, 5, 2)
        Me.tableVetri_e.Controls.Add(Me.txtLambda1_e, 1, 3)
        Me.tableVetri_e.Controls.Add(Me.txtSp1_e, 1, 2)
        Me.tableVetri_e.Controls.Add(Me.lbSpessore_e, 0, 2)
        Me.tableVetri_e.Controls.Add(Me.lbLambda_e, 0, 3)
        Me.tableVetri_e.Controls.Add(Me.lbUM1_e, 6, 2)
        Me.tableVetri_e.Controls.Add(Me.lbUM2_e, 6, 3)
        Me.tableVetri_e.Controls.Add(Me.picVetro_e, 1, 4)
        Me.tableVetri_e.Controls.Add(Me.cmdCopy01_e, 2, 2)
        Me.tableVetri_e.Controls.Add(Me.cmdCopy12_e, 4, 2)
        Me.tableVetri_e.Name = "tableVetri_e"
        '
        'txtUf_e
        '
        Me.txtUf_e.Alarm = False
        resources.ApplyResources(Me.txtUf_e, "txtUf_e")
        Me.txtUf_e.AutoSizeMode = False
        Me.txtUf_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtUf_e.BorderColor = System.Drawing.Color.Black
        Me.txtUf_e.ComboSql = Nothing
        Me.txtUf_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtUf_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUf_e.CustomComboCtrl = Nothing
        Me.txtUf_e.DisplayValue = Nothing
        Me.txtUf_e.DroppedDown = False
        Me.txtUf_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUf_e.Image = Nothing
        Me.txtUf_e.MaxDropDownItems = CType(8, Short)
        Me.txtUf_e.MaxLength = 32767
        Me.txtUf_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUf_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUf_e.Name = "txtUf_e"
        Me.txtUf_e.ReadOnly = False
        Me.txtUf_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUf_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUf_e.ReadWrite = True
        Me.txtUf_e.SelectedIndex = -1
        Me.txtUf_e.SelectedValue = Nothing
        Me.txtUf_e.SelectionStart = 0
        Me.txtUf_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUf_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUf_e.TextD = Nothing
        Me.txtUf_e.TextFormat = "0.00"
        Me.txtUf_e.TextL = Nothing
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.tableVetri_e.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Name = "Label5"
        '
        'tableVetriRes_e
        '
        resources.ApplyResources(Me.tableVetriRes_e, "tableVetriRes_e")
        Me.tableVetri_e.SetColumnSpan(Me.tableVetriRes_e, 8)
        Me.tableVetriRes_e.Controls.Add(Me.lbResistenza_e, 0, 0)
        Me.tableVetriRes_e.Controls.Add(Me.lbDistanziale_e, 0, 1)
        Me.tableVetriRes_e.Controls.Add(Me.txtRsInt12_e, 1, 0)
        Me.tableVetriRes_e.Controls.Add(Me.txtUdist_e, 1, 1)
        Me.tableVetriRes_e.Controls.Add(Me.txtRsInt23_e, 3, 0)
        Me.tableVetriRes_e.Controls.Add(Me.cmdCopyRes01_e, 2, 0)
        Me.tableVetriRes_e.Controls.Add(Me.lbUM3_e, 4, 0)
        Me.tableVetriRes_e.Controls.Add(Me.lbUM4_e, 2, 1)
        Me.tableVetriRes_e.Name = "tableVetriRes_e"
        Me.tableVetri_e.SetRowSpan(Me.tableVetriRes_e, 2)
        '
        'lbResistenza_e
        '
        resources.ApplyResources(Me.lbResistenza_e, "lbResistenza_e")
        Me.lbResistenza_e.Name = "lbResistenza_e"
        '
        'lbDistanziale_e
        '
        resources.ApplyResources(Me.lbDistanziale_e, "lbDistanziale_e")
        Me.lbDistanziale_e.Name = "lbDistanziale_e"
        '
        'txtRsInt12_e
        '
        Me.txtRsInt12_e.Alarm = False
        resources.ApplyResources(Me.txtRsInt12_e, "txtRsInt12_e")
        Me.txtRsInt12_e.AutoSizeMode = False
        Me.txtRsInt12_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtRsInt12_e.BorderColor = System.Drawing.Color.Black
        Me.txtRsInt12_e.ComboSql = Nothing
        Me.txtRsInt12_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtRsInt12_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtRsInt12_e.CustomComboCtrl = Nothing
        Me.txtRsInt12_e.DisplayValue = Nothing
        Me.txtRsInt12_e.DroppedDown = False
        Me.txtRsInt12_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtRsInt12_e.Image = Nothing
        Me.txtRsInt12_e.MaxDropDownItems = CType(10, Short)
        Me.txtRsInt12_e.MaxLength = 32767
        Me.txtRsInt12_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtRsInt12_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRsInt12_e.Name = "txtRsInt12_e"
        Me.txtRsInt12_e.ReadOnly = False
        Me.txtRsInt12_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtRsInt12_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRsInt12_e.ReadWrite = True
        Me.txtRsInt12_e.SelectedIndex = -1
        Me.txtRsInt12_e.SelectedValue = Nothing
        Me.txtRsInt12_e.SelectionStart = 0
        Me.txtRsInt12_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtRsInt12_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRsInt12_e.TextD = Nothing
        Me.txtRsInt12_e.TextFormat = "0.000"
        Me.txtRsInt12_e.TextL = Nothing
        '
        'txtUdist_e
        '
        Me.txtUdist_e.Alarm = False
        resources.ApplyResources(Me.txtUdist_e, "txtUdist_e")
        Me.txtUdist_e.AutoSizeMode = False
        Me.txtUdist_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtUdist_e.BorderColor = System.Drawing.Color.Black
        Me.txtUdist_e.ComboSql = Nothing
        Me.txtUdist_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtUdist_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtUdist_e.CustomComboCtrl = Nothing
        Me.txtUdist_e.DisplayValue = Nothing
        Me.txtUdist_e.DroppedDown = False
        Me.txtUdist_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtUdist_e.Image = Nothing
        Me.txtUdist_e.MaxDropDownItems = CType(10, Short)
        Me.txtUdist_e.MaxLength = 32767
        Me.txtUdist_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtUdist_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUdist_e.Name = "txtUdist_e"
        Me.txtUdist_e.ReadOnly = False
        Me.txtUdist_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtUdist_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUdist_e.ReadWrite = True
        Me.txtUdist_e.SelectedIndex = -1
        Me.txtUdist_e.SelectedValue = Nothing
        Me.txtUdist_e.SelectionStart = 0
        Me.txtUdist_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtUdist_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUdist_e.TextD = Nothing
        Me.txtUdist_e.TextFormat = "0.00"
        Me.txtUdist_e.TextL = Nothing
        '
        'txtRsInt23_e
        '
        Me.txtRsInt23_e.Alarm = False
        resources.ApplyResources(Me.txtRsInt23_e, "txtRsInt23_e")
        Me.txtRsInt23_e.AutoSizeMode = False
        Me.txtRsInt23_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtRsInt23_e.BorderColor = System.Drawing.Color.Black
        Me.txtRsInt23_e.ComboSql = Nothing
        Me.txtRsInt23_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtRsInt23_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtRsInt23_e.CustomComboCtrl = Nothing
        Me.txtRsInt23_e.DisplayValue = Nothing
        Me.txtRsInt23_e.DroppedDown = False
        Me.txtRsInt23_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtRsInt23_e.Image = Nothing
        Me.txtRsInt23_e.MaxDropDownItems = CType(10, Short)
        Me.txtRsInt23_e.MaxLength = 32767
        Me.txtRsInt23_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtRsInt23_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRsInt23_e.Name = "txtRsInt23_e"
        Me.txtRsInt23_e.ReadOnly = False
        Me.txtRsInt23_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtRsInt23_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRsInt23_e.ReadWrite = True
        Me.txtRsInt23_e.SelectedIndex = -1
        Me.txtRsInt23_e.SelectedValue = Nothing
        Me.txtRsInt23_e.SelectionStart = 0
        Me.txtRsInt23_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtRsInt23_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRsInt23_e.TextD = Nothing
        Me.txtRsInt23_e.TextFormat = "0.000"
        Me.txtRsInt23_e.TextL = Nothing
        '
        'cmdCopyRes01_e
        '
        resources.ApplyResources(Me.cmdCopyRes01_e, "cmdCopyRes01_e")
        Me.cmdCopyRes01_e.ForeColor = System.Drawing.Color.Red
        Me.cmdCopyRes01_e.Name = "cmdCopyRes01_e"
        Me.cmdCopyRes01_e.UseVisualStyleBackColor = True
        '
        'lbUM3_e
        '
        resources.ApplyResources(Me.lbUM3_e, "lbUM3_e")
        Me.lbUM3_e.Name = "lbUM3_e"
        '
        'lbUM4_e
        '
        resources.ApplyResources(Me.lbUM4_e, "lbUM4_e")
        Me.tableVetriRes_e.SetColumnSpan(Me.lbUM4_e, 2)
        Me.lbUM4_e.Name = "lbUM4_e"
        '
        'optTriplo_e
        '
        resources.ApplyResources(Me.optTriplo_e, "optTriplo_e")
        Me.optTriplo_e.Name = "optTriplo_e"
        Me.optTriplo_e.UseVisualStyleBackColor = True
        '
        'optDoppio_e
        '
        resources.ApplyResources(Me.optDoppio_e, "optDoppio_e")
        Me.optDoppio_e.Name = "optDoppio_e"
        Me.optDoppio_e.UseVisualStyleBackColor = True
        '
        'optSingolo_e
        '
        resources.ApplyResources(Me.optSingolo_e, "optSingolo_e")
        Me.optSingolo_e.Checked = True
        Me.optSingolo_e.Name = "optSingolo_e"
        Me.optSingolo_e.TabStop = True
        Me.optSingolo_e.UseVisualStyleBackColor = True
        '
        'txtLambda2_e
        '
        Me.txtLambda2_e.Alarm = False
        resources.ApplyResources(Me.txtLambda2_e, "txtLambda2_e")
        Me.txtLambda2_e.AutoSizeMode = False
        Me.txtLambda2_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda2_e.BorderColor = System.Drawing.Color.Black
        Me.txtLambda2_e.ComboSql = Nothing
        Me.txtLambda2_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda2_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda2_e.CustomComboCtrl = Nothing
        Me.txtLambda2_e.DisplayValue = Nothing
        Me.txtLambda2_e.DroppedDown = False
        Me.txtLambda2_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda2_e.Image = Nothing
        Me.txtLambda2_e.MaxDropDownItems = CType(8, Short)
        Me.txtLambda2_e.MaxLength = 32767
        Me.txtLambda2_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda2_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda2_e.Name = "txtLambda2_e"
        Me.txtLambda2_e.ReadOnly = False
        Me.txtLambda2_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda2_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda2_e.ReadWrite = True
        Me.txtLambda2_e.SelectedIndex = -1
        Me.txtLambda2_e.SelectedValue = Nothing
        Me.txtLambda2_e.SelectionStart = 0
        Me.txtLambda2_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda2_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda2_e.TextD = Nothing
        Me.txtLambda2_e.TextFormat = "0.00"
        Me.txtLambda2_e.TextL = Nothing
        '
        'txtLambda3_e
        '
        Me.txtLambda3_e.Alarm = False
        resources.ApplyResources(Me.txtLambda3_e, "txtLambda3_e")
        Me.txtLambda3_e.AutoSizeMode = False
        Me.txtLambda3_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda3_e.BorderColor = System.Drawing.Color.Black
        Me.txtLambda3_e.ComboSql = Nothing
        Me.txtLambda3_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda3_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda3_e.CustomComboCtrl = Nothing
        Me.txtLambda3_e.DisplayValue = Nothing
        Me.txtLambda3_e.DroppedDown = False
        Me.txtLambda3_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda3_e.Image = Nothing
        Me.txtLambda3_e.MaxDropDownItems = CType(8, Short)
        Me.txtLambda3_e.MaxLength = 32767
        Me.txtLambda3_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda3_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda3_e.Name = "txtLambda3_e"
        Me.txtLambda3_e.ReadOnly = False
        Me.txtLambda3_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda3_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda3_e.ReadWrite = True
        Me.txtLambda3_e.SelectedIndex = -1
        Me.txtLambda3_e.SelectedValue = Nothing
        Me.txtLambda3_e.SelectionStart = 0
        Me.txtLambda3_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda3_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda3_e.TextD = Nothing
        Me.txtLambda3_e.TextFormat = "0.00"
        Me.txtLambda3_e.TextL = Nothing
        '
        'txtSp2_e
        '
        Me.txtSp2_e.Alarm = False
        resources.ApplyResources(Me.txtSp2_e, "txtSp2_e")
        Me.txtSp2_e.AutoSizeMode = False
        Me.txtSp2_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp2_e.BorderColor = System.Drawing.Color.Black
        Me.txtSp2_e.ComboSql = Nothing
        Me.txtSp2_e.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp2_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp2_e.CustomComboCtrl = Nothing
        Me.txtSp2_e.DisplayValue = Nothing
        Me.txtSp2_e.DroppedDown = False
        Me.txtSp2_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp2_e.Image = Nothing
        Me.txtSp2_e.MaxDropDownItems = CType(1, Short)
        Me.txtSp2_e.MaxLength = 32767
        Me.txtSp2_e.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp2_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp2_e.Name = "txtSp2_e"
        Me.txtSp2_e.ReadOnly = False
        Me.txtSp2_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp2_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp2_e.ReadWrite = True
        Me.txtSp2_e.SelectedIndex = -1
        Me.txtSp2_e.SelectedValue = Nothing
        Me.txtSp2_e.SelectionStart = 0
        Me.txtSp2_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp2_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp2_e.TextD = Nothing
        Me.txtSp2_e.TextFormat = "0.0"
        Me.txtSp2_e.TextL = Nothing
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtSp3_e
        '
        Me.txtSp3_e.Alarm = False
        resources.ApplyResources(Me.txtSp3_e, "txtSp3_e")
        Me.txtSp3_e.AutoSizeMode = False
        Me.txtSp3_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp3_e.BorderColor = System.Drawing.Color.Black
        Me.txtSp3_e.ComboSql = Nothing
        Me.txtSp3_e.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp3_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp3_e.CustomComboCtrl = Nothing
        Me.txtSp3_e.DisplayValue = Nothing
        Me.txtSp3_e.DroppedDown = False
        Me.txtSp3_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp3_e.Image = Nothing
        Me.txtSp3_e.MaxDropDownItems = CType(1, Short)
        Me.txtSp3_e.MaxLength = 32767
        Me.txtSp3_e.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp3_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp3_e.Name = "txtSp3_e"
        Me.txtSp3_e.ReadOnly = False
        Me.txtSp3_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp3_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp3_e.ReadWrite = True
        Me.txtSp3_e.SelectedIndex = -1
        Me.txtSp3_e.SelectedValue = Nothing
        Me.txtSp3_e.SelectionStart = 0
        Me.txtSp3_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp3_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp3_e.TextD = Nothing
        Me.txtSp3_e.TextFormat = "0.0"
        Me.txtSp3_e.TextL = Nothing
        '
        'txtLambda1_e
        '
        Me.txtLambda1_e.Alarm = False
        resources.ApplyResources(Me.txtLambda1_e, "txtLambda1_e")
        Me.txtLambda1_e.AutoSizeMode = False
        Me.txtLambda1_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtLambda1_e.BorderColor = System.Drawing.Color.Black
        Me.txtLambda1_e.ComboSql = Nothing
        Me.txtLambda1_e.CommandType = Valvano.uecText.eCmdType.Selection
        Me.txtLambda1_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtLambda1_e.CustomComboCtrl = Nothing
        Me.txtLambda1_e.DisplayValue = Nothing
        Me.txtLambda1_e.DroppedDown = False
        Me.txtLambda1_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLambda1_e.Image = Nothing
        Me.txtLambda1_e.MaxDropDownItems = CType(8, Short)
        Me.txtLambda1_e.MaxLength = 32767
        Me.txtLambda1_e.MaxValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtLambda1_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLambda1_e.Name = "txtLambda1_e"
        Me.txtLambda1_e.ReadOnly = False
        Me.txtLambda1_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLambda1_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLambda1_e.ReadWrite = True
        Me.txtLambda1_e.SelectedIndex = -1
        Me.txtLambda1_e.SelectedValue = Nothing
        Me.txtLambda1_e.SelectionStart = 0
        Me.txtLambda1_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtLambda1_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLambda1_e.TextD = Nothing
        Me.txtLambda1_e.TextFormat = "0.00"
        Me.txtLambda1_e.TextL = Nothing
        '
        'txtSp1_e
        '
        Me.txtSp1_e.Alarm = False
        resources.ApplyResources(Me.txtSp1_e, "txtSp1_e")
        Me.txtSp1_e.AutoSizeMode = False
        Me.txtSp1_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtSp1_e.BorderColor = System.Drawing.Color.Black
        Me.txtSp1_e.ComboSql = Nothing
        Me.txtSp1_e.CommandType = Valvano.uecText.eCmdType.Normal
        Me.txtSp1_e.ControlType = Valvano.uecText.eTxtType.NUMBER
        Me.txtSp1_e.CustomComboCtrl = Nothing
        Me.txtSp1_e.DisplayValue = Nothing
        Me.txtSp1_e.DroppedDown = False
        Me.txtSp1_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSp1_e.Image = Nothing
        Me.txtSp1_e.MaxDropDownItems = CType(1, Short)
        Me.txtSp1_e.MaxLength = 32767
        Me.txtSp1_e.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSp1_e.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSp1_e.Name = "txtSp1_e"
        Me.txtSp1_e.ReadOnly = False
        Me.txtSp1_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSp1_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSp1_e.ReadWrite = True
        Me.txtSp1_e.SelectedIndex = -1
        Me.txtSp1_e.SelectedValue = Nothing
        Me.txtSp1_e.SelectionStart = 0
        Me.txtSp1_e.SubstCR = Valvano.uecText.eSubstCR.Normal
        Me.txtSp1_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSp1_e.TextD = Nothing
        Me.txtSp1_e.TextFormat = "0.0"
        Me.txtSp1_e.TextL = Nothing
        '
        'lbSpessore_e
        '
        resources.ApplyResources(Me.lbSpessore_e, "lbSpessore_e")
        Me.lbSpessore_e.Name = "lbSpessore_e"
        '
        'lbLambda_e
        '
        resources.ApplyResources(Me.lbLambda_e, "lbLambda_e")
        Me.lbLambda_e.Name = "lbLambda_e"
        '
        'lbUM1_e
        '
        resources.ApplyResources(Me.lbUM1_e, "lbUM1_e")
        Me.lbUM1_e.Name = "lbUM1_e"
        '
        'lbUM2_e
        '
        resources.ApplyResources(Me.lbUM2_e, "lbUM2_e")
        Me.lbUM2_e.Name = "lbUM2_e"
        '
        'picVetro_e
        '
        resources.ApplyResources(Me.picVetro_e, "picVetro_e")
        Me.tableVetri_e.SetColumnSpan(Me.picVetro_e, 6)
        Me.picVetro_e.Name = "picVetro_e"
        Me.picVetro_e.TabStop = False
        '
        'cmdCopy01_e
        '
        resources.ApplyResources(Me.cmdCopy01_e, "cmdCopy01_e")
        Me.cmdCopy01_e.ForeColor = System.Drawing.Color.Red
        Me.cmdCopy01_e.Name = "cmdCopy01_e"
        Me.tableVetri_e.SetRowSpan(Me.cmdCopy01_e, 2)
        Me.cmdCopy01_e.UseVisualStyleBackColor = True
        '
        'cmdCopy12_e
        '
        resources.ApplyResources(Me.cmdCopy12_e, "cmdCopy12_e")
        Me.cmdCopy12_e.ForeColor = System.Drawing.Color.Red
        Me.cmdCopy12_e.Name = "cmdCopy12_e"
        Me.tableVetri_e.SetRowSpan(Me.cmdCopy12_e, 2)
        Me.cmdCopy12_e.UseVisualStyleBackColor = True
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
        Me.RibbonPanel1.Opacity = CType(255, Short)
        Me.RibbonPanel1.ShowEllipsed = True
        Me.RibbonPanel1.Speed = CType(8, Short)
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
        'frmTrasmFinestra
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.RibbonPanel1)
        Me.Controls.Add(Me.tableMain)
        Me.Controls.Add(Me.gbDatiUnota)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrasmFinestra"
        Me.ShowInTaskbar = False
        Me.gbDatiUnota.ResumeLayout(False)
        Me.gbDatiUnota.PerformLayout()
        Me.pnlNoti.ResumeLayout(False)
        Me.pnlNoti.PerformLayout()
        CType(Me.picUw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIdeaNoti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableMain.ResumeLayout(False)
        Me.gbVetri_i.ResumeLayout(False)
        Me.tableVetri_i.ResumeLayout(False)
        Me.tableVetri_i.PerformLayout()
        Me.tableVetriRes_i.ResumeLayout(False)
        Me.tableVetriRes_i.PerformLayout()
        CType(Me.picVetro_i, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResIntTelai.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbVetri_e.ResumeLayout(False)
        Me.tableVetri_e.ResumeLayout(False)
        Me.tableVetri_e.PerformLayout()
        Me.tableVetriRes_e.ResumeLayout(False)
        Me.tableVetriRes_e.PerformLayout()
        CType(Me.picVetro_e, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbDatiUnota As System.Windows.Forms.GroupBox
    Friend WithEvents picIdeaNoti As System.Windows.Forms.PictureBox
   Friend WithEvents chkNoti As System.Windows.Forms.CheckBox
   Friend WithEvents picUw As System.Windows.Forms.PictureBox
   Friend WithEvents rbSoloUg As System.Windows.Forms.RadioButton
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents txtUg As Valvano.uecText
   Friend WithEvents lbUgUM As System.Windows.Forms.Label
   Friend WithEvents txtUw As Valvano.uecText
   Friend WithEvents lbUwUM As System.Windows.Forms.Label
   Friend WithEvents Label21 As System.Windows.Forms.Label
   Friend WithEvents rbUg_Uw As System.Windows.Forms.RadioButton
   Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents gbVetri_i As System.Windows.Forms.GroupBox
   Friend WithEvents tableVetri_i As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents txtUf_i As Valvano.uecText
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents tableVetriRes_i As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents lbResistenza_i As System.Windows.Forms.Label
   Friend WithEvents txtRsInt23_i As Valvano.uecText
   Friend WithEvents lbDistanziale_i As System.Windows.Forms.Label
   Friend WithEvents txtUdist_i As Valvano.uecText
   Friend WithEvents txtRsInt12_i As Valvano.uecText
   Friend WithEvents cmdCopyRes01_i As System.Windows.Forms.Button
   Friend WithEvents lbUM3_i As System.Windows.Forms.Label
   Friend WithEvents lbUM4_i As System.Windows.Forms.Label
   Friend WithEvents txtLambda3_i As Valvano.uecText
   Friend WithEvents txtLambda2_i As Valvano.uecText
   Friend WithEvents txtSp1_i As Valvano.uecText
   Friend WithEvents txtSp3_i As Valvano.uecText
   Friend WithEvents txtSp2_i As Valvano.uecText
   Friend WithEvents Label6 As System.Windows.Forms.Label
   Friend WithEvents lbSpessore_i As System.Windows.Forms.Label
   Friend WithEvents lbLambda_i As System.Windows.Forms.Label
   Friend WithEvents txtLambda1_i As Valvano.uecText
   Friend WithEvents picVetro_i As System.Windows.Forms.PictureBox
   Friend WithEvents optSingolo_i As System.Windows.Forms.RadioButton
   Friend WithEvents optDoppio_i As System.Windows.Forms.RadioButton
   Friend WithEvents optTriplo_i As System.Windows.Forms.RadioButton
   Friend WithEvents cmdCopy01_i As System.Windows.Forms.Button
   Friend WithEvents cmdCopy12_i As System.Windows.Forms.Button
   Friend WithEvents lbUM1_i As System.Windows.Forms.Label
   Friend WithEvents lbUM2_i As System.Windows.Forms.Label
   Friend WithEvents grpResIntTelai As System.Windows.Forms.GroupBox
   Friend WithEvents Panel2 As System.Windows.Forms.Panel
   Friend WithEvents Label11 As System.Windows.Forms.Label
   Friend WithEvents lbRsInt As System.Windows.Forms.Label
   Friend WithEvents txtRsInt As Valvano.uecText
   Friend WithEvents gbVetri_e As System.Windows.Forms.GroupBox
   Friend WithEvents tableVetri_e As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents txtUf_e As Valvano.uecText
   Friend WithEvents Label7 As System.Windows.Forms.Label
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents tableVetriRes_e As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents lbResistenza_e As System.Windows.Forms.Label
   Friend WithEvents lbDistanziale_e As System.Windows.Forms.Label
   Friend WithEvents txtRsInt12_e As Valvano.uecText
   Friend WithEvents txtUdist_e As Valvano.uecText
   Friend WithEvents txtRsInt23_e As Valvano.uecText
   Friend WithEvents cmdCopyRes01_e As System.Windows.Forms.Button
   Friend WithEvents lbUM3_e As System.Windows.Forms.Label
   Friend WithEvents lbUM4_e As System.Windows.Forms.Label
   Friend WithEvents optTriplo_e As System.Windows.Forms.RadioButton
   Friend WithEvents optDoppio_e As System.Windows.Forms.RadioButton
   Friend WithEvents optSingolo_e As System.Windows.Forms.RadioButton
   Friend WithEvents txtLambda2_e As Valvano.uecText
   Friend WithEvents txtLambda3_e As Valvano.uecText
   Friend WithEvents txtSp2_e As Valvano.uecText
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents txtSp3_e As Valvano.uecText
   Friend WithEvents txtLambda1_e As Valvano.uecText
   Friend WithEvents txtSp1_e As Valvano.uecText
   Friend WithEvents lbSpessore_e As System.Windows.Forms.Label
   Friend WithEvents lbLambda_e As System.Windows.Forms.Label
   Friend WithEvents lbUM1_e As System.Windows.Forms.Label
   Friend WithEvents lbUM2_e As System.Windows.Forms.Label
   Friend WithEvents picVetro_e As System.Windows.Forms.PictureBox
   Friend WithEvents cmdCopy01_e As System.Windows.Forms.Button
   Friend WithEvents cmdCopy12_e As System.Windows.Forms.Button
   Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
   Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
   Friend WithEvents cmdOK As System.Windows.Forms.Button
   Friend WithEvents pnlNoti As System.Windows.Forms.Panel
End Class
End Namespace

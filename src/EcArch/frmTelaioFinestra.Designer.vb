Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTelaioFinestra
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTelaioFinestra))
        Me.gbDimensioniSerramento = New System.Windows.Forms.GroupBox()
        Me.tableDimensioniSerramento = New System.Windows.Forms.TableLayoutPanel()
        Me.TabTelai = New System.Windows.Forms.TabControl()
        Me.tbPgInterno = New System.Windows.Forms.TabPage()
        Me.tableTelInt = New System.Windows.Forms.TableLayoutPanel()
        Me.gbSop_i = New System.Windows.Forms.GroupBox()
        Me.tableSop_i = New System.Windows.Forms.TableLayoutPanel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtHsop_i = New Valvano.uecText()
        Me.txtG_i = New Valvano.uecText()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.tableTel_iDimA = New System.Windows.Forms.TableLayoutPanel()
        Me.picIdea = New System.Windows.Forms.PictureBox()
        Me.lblDimLatDxTelIntUM = New System.Windows.Forms.Label()
        Me.lblDimSupTelInt = New System.Windows.Forms.Label()
        Me.lblDimInfTelIntUM = New System.Windows.Forms.Label()
        Me.lblDimLatSxTelInt = New System.Windows.Forms.Label()
        Me.txtD_i = New Valvano.uecText()
        Me.lblDimLatSxTelIntUM = New System.Windows.Forms.Label()
        Me.txtB_i = New Valvano.uecText()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tableE_i = New System.Windows.Forms.TableLayoutPanel()
        Me.lbSpE_i = New System.Windows.Forms.Label()
        Me.lbE_i = New System.Windows.Forms.Label()
        Me.txtE_i = New Valvano.uecText()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblDimLatDxTelIntSimb = New System.Windows.Forms.Label()
        Me.tableF_i = New System.Windows.Forms.TableLayoutPanel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtF_i = New Valvano.uecText()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblDimLatDxTelInt = New System.Windows.Forms.Label()
        Me.lblDimInfTelIntSimb = New System.Windows.Forms.Label()
        Me.lblDimSupTelIntUM = New System.Windows.Forms.Label()
        Me.lblDimSupTelIntSimb = New System.Windows.Forms.Label()
        Me.txtNV_i = New Valvano.uecText()
        Me.lblDimLatSxTelIntSimb = New System.Windows.Forms.Label()
        Me.lblDimInfTelInt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtA_i = New Valvano.uecText()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtC_i = New Valvano.uecText()
        Me.txtNO_i = New Valvano.uecText()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.tableTel_iDimS = New System.Windows.Forms.TableLayoutPanel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtAgf_i = New Valvano.uecText()
        Me.txtLgf_i = New Valvano.uecText()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtFf_i = New Valvano.uecText()
        Me.tbPgEsterno = New System.Windows.Forms.TabPage()
        Me.tableTelEst = New System.Windows.Forms.TableLayoutPanel()
        Me.gbSop_e = New System.Windows.Forms.GroupBox()
        Me.tableSop_e = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtG_e = New Valvano.uecText()
        Me.txtHsop_e = New Valvano.uecText()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.tableTel_eDimA = New System.Windows.Forms.TableLayoutPanel()
        Me.picIdea2 = New System.Windows.Forms.PictureBox()
        Me.lblDimSupTelEst = New System.Windows.Forms.Label()
        Me.lblDimLatSxTelEst = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblDimLatDxTelEstUM = New System.Windows.Forms.Label()
        Me.lblDimInfTelEstUM = New System.Windows.Forms.Label()
        Me.lblDimLatSxTelEstUM = New System.Windows.Forms.Label()
        Me.lblDimSupTelEstUM = New System.Windows.Forms.Label()
        Me.txtA_e = New Valvano.uecText()
        Me.lblDimSupTelEstSimb = New System.Windows.Forms.Label()
        Me.tableF_e = New System.Windows.Forms.TableLayoutPanel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtF_e = New Valvano.uecText()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tableE_e = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtE_e = New Valvano.uecText()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblDimLatSxTelEstSimb = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtNV_e = New Valvano.uecText()
        Me.lblDimLatDxTelEst = New System.Windows.Forms.Label()
        Me.txtD_e = New Valvano.uecText()
        Me.txtB_e = New Valvano.uecText()
        Me.lblDimInfTelEst = New System.Windows.Forms.Label()
        Me.txtC_e = New Valvano.uecText()
        Me.txtNO_e = New Valvano.uecText()
        Me.lblDimInfTelEstSimb = New System.Windows.Forms.Label()
        Me.lblDimLatDxTelEstSimb = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.tableTel_eDimS = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtAgf_e = New Valvano.uecText()
        Me.txtLgf_e = New Valvano.uecText()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtFf_e = New Valvano.uecText()
        Me.chkDimSempl = New Valvano.ctlEcCheckBox()
        Me.tableCopiaTelaio = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCopiaIE = New System.Windows.Forms.Button()
        Me.btnCopiaEI = New System.Windows.Forms.Button()
        Me.picFinestra = New System.Windows.Forms.PictureBox()
        Me.errPrAreaVetro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.gbDimensioniSerramento.SuspendLayout()
        Me.tableDimensioniSerramento.SuspendLayout()
        Me.TabTelai.SuspendLayout()
        Me.tbPgInterno.SuspendLayout()
        Me.tableTelInt.SuspendLayout()
        Me.gbSop_i.SuspendLayout()
        Me.tableSop_i.SuspendLayout()
        Me.tableTel_iDimA.SuspendLayout()
        CType(Me.picIdea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableE_i.SuspendLayout()
        Me.tableF_i.SuspendLayout()
        Me.tableTel_iDimS.SuspendLayout()
        Me.tbPgEsterno.SuspendLayout()
        Me.tableTelEst.SuspendLayout()
        Me.gbSop_e.SuspendLayout()
        Me.tableSop_e.SuspendLayout()
        Me.tableTel_eDimA.SuspendLayout()
        CType(Me.picIdea2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableF_e.SuspendLayout()
        Me.tableE_e.SuspendLayout()
        Me.tableTel_eDimS.SuspendLayout()
        Me.tableCopiaTelaio.SuspendLayout()
        CType(Me.picFinestra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errPrAreaVetro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDimensioniSerramento
        '
        Me.gbDimensioniSerramento.Controls.Add(Me.tableDimensioniSerramento)
        resources.ApplyResources(Me.gbDimensioniSerramento, "gbDimensioniSerramento")
        Me.gbDimensioniSerramento.Name = "gbDimensioniSerramento"
        Me.gbDimensioniSerramento.TabStop = False
        '
        'tableDimensioniSerramento
        '
        resources.ApplyResources(Me.tableDimensioniSerramento, "tableDimensioniSerramento")
        Me.tableDimensioniSerramento.Controls.Add(Me.TabTelai, 0, 1)
        Me.tableDimensioniSerramento.Controls.Add(Me.chkDimSempl, 0, 0)
        Me.tableDimensioniSerramento.Controls.Add(Me.tableCopiaTelaio, 7, 2)
        Me.tableDimensioniSerramento.Name = "tableDimensioniSerramento"
        '
        'TabTelai
        '
        Me.tableDimensioniSerramento.SetColumnSpan(Me.TabTelai, 9)
        Me.TabTelai.Controls.Add(Me.tbPgInterno)
        Me.TabTelai.Controls.Add(Me.tbPgEsterno)
        resources.ApplyResources(Me.TabTelai, "TabTelai")
        Me.TabTelai.Name = "TabTelai"
        Me.TabTelai.SelectedIndex = 0
        Me.TabTelai.TabStop = False
        '
        'tbPgInterno
        '
        Me.tbPgInterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbPgInterno.Controls.Add(Me.tableTelInt)
        resources.ApplyResources(Me.tbPgInterno, "tbPgInterno")
        Me.tbPgInterno.Name = "tbPgInterno"
        '
        'tableTelInt
        '
        resources.ApplyResources(Me.tableTelInt, "tableTelInt")
        Me.tableTelInt.Controls.Add(Me.gbSop_i, 0, 4)
        Me.tableTelInt.Controls.Add(Me.tableTel_iDimA, 0, 0)
        Me.tableTelInt.Controls.Add(Me.tableTel_iDimS, 0, 1)
        Me.tableTelInt.Controls.Add(Me.Label62, 0, 2)
        Me.tableTelInt.Controls.Add(Me.Label70, 1, 2)
        Me.tableTelInt.Controls.Add(Me.txtFf_i, 2, 2)
        Me.tableTelInt.Name = "tableTelInt"
        '
        'gbSop_i
        '
        resources.ApplyResources(Me.gbSop_i, "gbSop_i")
        Me.tableTelInt.SetColumnSpan(Me.gbSop_i, 9)
        Me.gbSop_i.Controls.Add(Me.tableSop_i)
        Me.gbSop_i.Name = "gbSop_i"
        Me.gbSop_i.TabStop = False
        '
        'tableSop_i
        '
        resources.ApplyResources(Me.tableSop_i, "tableSop_i")
        Me.tableSop_i.Controls.Add(Me.Label39, 0, 0)
        Me.tableSop_i.Controls.Add(Me.Label40, 3, 0)
        Me.tableSop_i.Controls.Add(Me.Label41, 4, 0)
        Me.tableSop_i.Controls.Add(Me.Label42, 7, 0)
        Me.tableSop_i.Controls.Add(Me.txtHsop_i, 2, 0)
        Me.tableSop_i.Controls.Add(Me.txtG_i, 6, 0)
        Me.tableSop_i.Controls.Add(Me.Label71, 1, 0)
        Me.tableSop_i.Controls.Add(Me.Label72, 5, 0)
        Me.tableSop_i.Name = "tableSop_i"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'txtHsop_i
        '
        Me.txtHsop_i.Alarm = False
        resources.ApplyResources(Me.txtHsop_i, "txtHsop_i")
        Me.txtHsop_i.AutoSizeMode = False
        Me.txtHsop_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtHsop_i.BorderColor = System.Drawing.Color.Black
        Me.txtHsop_i.ComboSql = Nothing
        Me.txtHsop_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtHsop_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtHsop_i.CustomComboCtrl = Nothing
        Me.txtHsop_i.DisplayValue = Nothing
        Me.txtHsop_i.DroppedDown = False
        Me.txtHsop_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtHsop_i.Image = Nothing
        Me.txtHsop_i.MaxDropDownItems = 1
        Me.txtHsop_i.MaxLength = 32767
        Me.txtHsop_i.MaxValue = 100.0!
        Me.txtHsop_i.MinValue = 0.0!
        Me.txtHsop_i.Name = "txtHsop_i"
        Me.txtHsop_i.ReadOnly = True
        Me.txtHsop_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtHsop_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHsop_i.ReadWrite = False
        Me.txtHsop_i.SelectedIndex = -1
        Me.txtHsop_i.SelectedValue = Nothing
        Me.txtHsop_i.SelectionStart = 0
        Me.txtHsop_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtHsop_i.TabStop = False
        Me.txtHsop_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHsop_i.TextD = 0.0R
        Me.txtHsop_i.TextFormat = "0.0"
        Me.txtHsop_i.TextL = CType(0, Long)
        '
        'txtG_i
        '
        Me.txtG_i.Alarm = False
        resources.ApplyResources(Me.txtG_i, "txtG_i")
        Me.txtG_i.AutoSizeMode = False
        Me.txtG_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtG_i.BorderColor = System.Drawing.Color.Black
        Me.txtG_i.ComboSql = Nothing
        Me.txtG_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtG_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtG_i.CustomComboCtrl = Nothing
        Me.txtG_i.DisplayValue = Nothing
        Me.txtG_i.DroppedDown = False
        Me.txtG_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtG_i.Image = Nothing
        Me.txtG_i.MaxDropDownItems = 1
        Me.txtG_i.MaxLength = 32767
        Me.txtG_i.MaxValue = 100.0!
        Me.txtG_i.MinValue = 0.0!
        Me.txtG_i.Name = "txtG_i"
        Me.txtG_i.ReadOnly = False
        Me.txtG_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtG_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtG_i.ReadWrite = True
        Me.txtG_i.SelectedIndex = -1
        Me.txtG_i.SelectedValue = Nothing
        Me.txtG_i.SelectionStart = 0
        Me.txtG_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtG_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtG_i.TextD = 0.0R
        Me.txtG_i.TextFormat = "0.0"
        Me.txtG_i.TextL = CType(0, Long)
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'tableTel_iDimA
        '
        resources.ApplyResources(Me.tableTel_iDimA, "tableTel_iDimA")
        Me.tableTelInt.SetColumnSpan(Me.tableTel_iDimA, 9)
        Me.tableTel_iDimA.Controls.Add(Me.picIdea, 8, 0)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatDxTelIntUM, 7, 2)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimSupTelInt, 0, 1)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimInfTelIntUM, 7, 1)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatSxTelInt, 0, 2)
        Me.tableTel_iDimA.Controls.Add(Me.txtD_i, 6, 2)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatSxTelIntUM, 3, 2)
        Me.tableTel_iDimA.Controls.Add(Me.txtB_i, 6, 1)
        Me.tableTel_iDimA.Controls.Add(Me.Label43, 0, 3)
        Me.tableTel_iDimA.Controls.Add(Me.tableE_i, 0, 4)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatDxTelIntSimb, 5, 2)
        Me.tableTel_iDimA.Controls.Add(Me.tableF_i, 4, 4)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatDxTelInt, 4, 2)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimInfTelIntSimb, 5, 1)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimSupTelIntUM, 3, 1)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimSupTelIntSimb, 1, 1)
        Me.tableTel_iDimA.Controls.Add(Me.txtNV_i, 6, 3)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimLatSxTelIntSimb, 1, 2)
        Me.tableTel_iDimA.Controls.Add(Me.lblDimInfTelInt, 4, 1)
        Me.tableTel_iDimA.Controls.Add(Me.Label10, 1, 3)
        Me.tableTel_iDimA.Controls.Add(Me.txtA_i, 2, 1)
        Me.tableTel_iDimA.Controls.Add(Me.Label54, 4, 3)
        Me.tableTel_iDimA.Controls.Add(Me.txtC_i, 2, 2)
        Me.tableTel_iDimA.Controls.Add(Me.txtNO_i, 2, 3)
        Me.tableTel_iDimA.Controls.Add(Me.Label66, 5, 3)
        Me.tableTel_iDimA.Name = "tableTel_iDimA"
        '
        'picIdea
        '
        resources.ApplyResources(Me.picIdea, "picIdea")
        Me.picIdea.Image = My.Resources.Resources.Idea
        Me.picIdea.Name = "picIdea"
        Me.tableTel_iDimA.SetRowSpan(Me.picIdea, 2)
        Me.picIdea.TabStop = False
        '
        'lblDimLatDxTelIntUM
        '
        resources.ApplyResources(Me.lblDimLatDxTelIntUM, "lblDimLatDxTelIntUM")
        Me.lblDimLatDxTelIntUM.Name = "lblDimLatDxTelIntUM"
        '
        'lblDimSupTelInt
        '
        resources.ApplyResources(Me.lblDimSupTelInt, "lblDimSupTelInt")
        Me.lblDimSupTelInt.Name = "lblDimSupTelInt"
        '
        'lblDimInfTelIntUM
        '
        resources.ApplyResources(Me.lblDimInfTelIntUM, "lblDimInfTelIntUM")
        Me.lblDimInfTelIntUM.Name = "lblDimInfTelIntUM"
        '
        'lblDimLatSxTelInt
        '
        resources.ApplyResources(Me.lblDimLatSxTelInt, "lblDimLatSxTelInt")
        Me.lblDimLatSxTelInt.Name = "lblDimLatSxTelInt"
        '
        'txtD_i
        '
        Me.txtD_i.Alarm = False
        resources.ApplyResources(Me.txtD_i, "txtD_i")
        Me.txtD_i.AutoSizeMode = False
        Me.txtD_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtD_i.BorderColor = System.Drawing.Color.Black
        Me.txtD_i.ComboSql = Nothing
        Me.txtD_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtD_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtD_i.CustomComboCtrl = Nothing
        Me.txtD_i.DisplayValue = Nothing
        Me.txtD_i.DroppedDown = False
        Me.txtD_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtD_i.Image = Nothing
        Me.txtD_i.MaxDropDownItems = 1
        Me.txtD_i.MaxLength = 32767
        Me.txtD_i.MaxValue = 0!
        Me.txtD_i.MinValue = 0!
        Me.txtD_i.Name = "txtD_i"
        Me.txtD_i.ReadOnly = False
        Me.txtD_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtD_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtD_i.ReadWrite = True
        Me.txtD_i.SelectedIndex = -1
        Me.txtD_i.SelectedValue = Nothing
        Me.txtD_i.SelectionStart = 0
        Me.txtD_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtD_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtD_i.TextD = 0.0R
        Me.txtD_i.TextFormat = "0.0"
        Me.txtD_i.TextL = CType(0, Long)
        '
        'lblDimLatSxTelIntUM
        '
        resources.ApplyResources(Me.lblDimLatSxTelIntUM, "lblDimLatSxTelIntUM")
        Me.lblDimLatSxTelIntUM.Name = "lblDimLatSxTelIntUM"
        '
        'txtB_i
        '
        Me.txtB_i.Alarm = False
        resources.ApplyResources(Me.txtB_i, "txtB_i")
        Me.txtB_i.AutoSizeMode = False
        Me.txtB_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtB_i.BorderColor = System.Drawing.Color.Black
        Me.txtB_i.ComboSql = Nothing
        Me.txtB_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtB_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtB_i.CustomComboCtrl = Nothing
        Me.txtB_i.DisplayValue = Nothing
        Me.txtB_i.DroppedDown = False
        Me.txtB_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtB_i.Image = Nothing
        Me.txtB_i.MaxDropDownItems = 1
        Me.txtB_i.MaxLength = 32767
        Me.txtB_i.MaxValue = 0!
        Me.txtB_i.MinValue = 0!
        Me.txtB_i.Name = "txtB_i"
        Me.txtB_i.ReadOnly = False
        Me.txtB_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtB_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB_i.ReadWrite = True
        Me.txtB_i.SelectedIndex = -1
        Me.txtB_i.SelectedValue = Nothing
        Me.txtB_i.SelectionStart = 0
        Me.txtB_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtB_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtB_i.TextD = 0.0R
        Me.txtB_i.TextFormat = "0.0"
        Me.txtB_i.TextL = CType(0, Long)
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'tableE_i
        '
        resources.ApplyResources(Me.tableE_i, "tableE_i")
        Me.tableTel_iDimA.SetColumnSpan(Me.tableE_i, 4)
        Me.tableE_i.Controls.Add(Me.lbSpE_i, 0, 0)
        Me.tableE_i.Controls.Add(Me.lbE_i, 1, 0)
        Me.tableE_i.Controls.Add(Me.txtE_i, 2, 0)
        Me.tableE_i.Controls.Add(Me.Label59, 3, 0)
        Me.tableE_i.Name = "tableE_i"
        '
        'lbSpE_i
        '
        resources.ApplyResources(Me.lbSpE_i, "lbSpE_i")
        Me.lbSpE_i.Name = "lbSpE_i"
        '
        'lbE_i
        '
        resources.ApplyResources(Me.lbE_i, "lbE_i")
        Me.lbE_i.Name = "lbE_i"
        '
        'txtE_i
        '
        Me.txtE_i.Alarm = False
        resources.ApplyResources(Me.txtE_i, "txtE_i")
        Me.txtE_i.AutoSizeMode = False
        Me.txtE_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtE_i.BorderColor = System.Drawing.Color.Black
        Me.txtE_i.ComboSql = Nothing
        Me.txtE_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtE_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtE_i.CustomComboCtrl = Nothing
        Me.txtE_i.DisplayValue = Nothing
        Me.txtE_i.DroppedDown = False
        Me.txtE_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtE_i.Image = Nothing
        Me.txtE_i.MaxDropDownItems = 1
        Me.txtE_i.MaxLength = 32767
        Me.txtE_i.MaxValue = 100.0!
        Me.txtE_i.MinValue = 0.0!
        Me.txtE_i.Name = "txtE_i"
        Me.txtE_i.ReadOnly = False
        Me.txtE_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtE_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtE_i.ReadWrite = True
        Me.txtE_i.SelectedIndex = -1
        Me.txtE_i.SelectedValue = Nothing
        Me.txtE_i.SelectionStart = 0
        Me.txtE_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtE_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtE_i.TextD = 0.0R
        Me.txtE_i.TextFormat = "0.0"
        Me.txtE_i.TextL = CType(0, Long)
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'lblDimLatDxTelIntSimb
        '
        resources.ApplyResources(Me.lblDimLatDxTelIntSimb, "lblDimLatDxTelIntSimb")
        Me.lblDimLatDxTelIntSimb.Name = "lblDimLatDxTelIntSimb"
        '
        'tableF_i
        '
        resources.ApplyResources(Me.tableF_i, "tableF_i")
        Me.tableTel_iDimA.SetColumnSpan(Me.tableF_i, 4)
        Me.tableF_i.Controls.Add(Me.Label60, 0, 0)
        Me.tableF_i.Controls.Add(Me.Label63, 1, 0)
        Me.tableF_i.Controls.Add(Me.txtF_i, 2, 0)
        Me.tableF_i.Controls.Add(Me.Label51, 3, 0)
        Me.tableF_i.Name = "tableF_i"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.Name = "Label60"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.Name = "Label63"
        '
        'txtF_i
        '
        Me.txtF_i.Alarm = False
        resources.ApplyResources(Me.txtF_i, "txtF_i")
        Me.txtF_i.AutoSizeMode = False
        Me.txtF_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtF_i.BorderColor = System.Drawing.Color.Black
        Me.txtF_i.ComboSql = Nothing
        Me.txtF_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtF_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtF_i.CustomComboCtrl = Nothing
        Me.txtF_i.DisplayValue = Nothing
        Me.txtF_i.DroppedDown = False
        Me.txtF_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtF_i.Image = Nothing
        Me.txtF_i.MaxDropDownItems = 1
        Me.txtF_i.MaxLength = 32767
        Me.txtF_i.MaxValue = 100.0!
        Me.txtF_i.MinValue = 0.0!
        Me.txtF_i.Name = "txtF_i"
        Me.txtF_i.ReadOnly = False
        Me.txtF_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtF_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtF_i.ReadWrite = True
        Me.txtF_i.SelectedIndex = -1
        Me.txtF_i.SelectedValue = Nothing
        Me.txtF_i.SelectionStart = 0
        Me.txtF_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtF_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtF_i.TextD = 0.0R
        Me.txtF_i.TextFormat = "0.0"
        Me.txtF_i.TextL = CType(0, Long)
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'lblDimLatDxTelInt
        '
        resources.ApplyResources(Me.lblDimLatDxTelInt, "lblDimLatDxTelInt")
        Me.lblDimLatDxTelInt.Name = "lblDimLatDxTelInt"
        '
        'lblDimInfTelIntSimb
        '
        resources.ApplyResources(Me.lblDimInfTelIntSimb, "lblDimInfTelIntSimb")
        Me.lblDimInfTelIntSimb.Name = "lblDimInfTelIntSimb"
        '
        'lblDimSupTelIntUM
        '
        resources.ApplyResources(Me.lblDimSupTelIntUM, "lblDimSupTelIntUM")
        Me.lblDimSupTelIntUM.Name = "lblDimSupTelIntUM"
        '
        'lblDimSupTelIntSimb
        '
        resources.ApplyResources(Me.lblDimSupTelIntSimb, "lblDimSupTelIntSimb")
        Me.lblDimSupTelIntSimb.Name = "lblDimSupTelIntSimb"
        '
        'txtNV_i
        '
        Me.txtNV_i.Alarm = False
        resources.ApplyResources(Me.txtNV_i, "txtNV_i")
        Me.txtNV_i.AutoSizeMode = False
        Me.txtNV_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtNV_i.BorderColor = System.Drawing.Color.Black
        Me.txtNV_i.ComboSql = Nothing
        Me.txtNV_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtNV_i.ControlType = Valvano.uecText.eTxtType.Integer
        Me.txtNV_i.CustomComboCtrl = Nothing
        Me.txtNV_i.DisplayValue = Nothing
        Me.txtNV_i.DroppedDown = False
        Me.txtNV_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtNV_i.Image = Nothing
        Me.txtNV_i.MaxDropDownItems = 1
        Me.txtNV_i.MaxLength = 32767
        Me.txtNV_i.MaxValue = 100.0!
        Me.txtNV_i.MinValue = 0.0!
        Me.txtNV_i.Name = "txtNV_i"
        Me.txtNV_i.ReadOnly = False
        Me.txtNV_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNV_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNV_i.ReadWrite = True
        Me.txtNV_i.SelectedIndex = -1
        Me.txtNV_i.SelectedValue = Nothing
        Me.txtNV_i.SelectionStart = 0
        Me.txtNV_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtNV_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNV_i.TextD = 0.0R
        Me.txtNV_i.TextFormat = "0"
        Me.txtNV_i.TextL = CType(0, Long)
        '
        'lblDimLatSxTelIntSimb
        '
        resources.ApplyResources(Me.lblDimLatSxTelIntSimb, "lblDimLatSxTelIntSimb")
        Me.lblDimLatSxTelIntSimb.Name = "lblDimLatSxTelIntSimb"
        '
        'lblDimInfTelInt
        '
        resources.ApplyResources(Me.lblDimInfTelInt, "lblDimInfTelInt")
        Me.lblDimInfTelInt.Name = "lblDimInfTelInt"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtA_i
        '
        Me.txtA_i.Alarm = False
        resources.ApplyResources(Me.txtA_i, "txtA_i")
        Me.txtA_i.AutoSizeMode = False
        Me.txtA_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtA_i.BorderColor = System.Drawing.Color.Black
        Me.txtA_i.ComboSql = Nothing
        Me.txtA_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtA_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtA_i.CustomComboCtrl = Nothing
        Me.txtA_i.DisplayValue = Nothing
        Me.txtA_i.DroppedDown = False
        Me.txtA_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtA_i.Image = Nothing
        Me.txtA_i.MaxDropDownItems = 1
        Me.txtA_i.MaxLength = 32767
        Me.txtA_i.MaxValue = 0!
        Me.txtA_i.MinValue = 0!
        Me.txtA_i.Name = "txtA_i"
        Me.txtA_i.ReadOnly = False
        Me.txtA_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtA_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtA_i.ReadWrite = True
        Me.txtA_i.SelectedIndex = -1
        Me.txtA_i.SelectedValue = Nothing
        Me.txtA_i.SelectionStart = 0
        Me.txtA_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtA_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtA_i.TextD = 0.0R
        Me.txtA_i.TextFormat = "0.0"
        Me.txtA_i.TextL = CType(0, Long)
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        '
        'txtC_i
        '
        Me.txtC_i.Alarm = False
        resources.ApplyResources(Me.txtC_i, "txtC_i")
        Me.txtC_i.AutoSizeMode = False
        Me.txtC_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtC_i.BorderColor = System.Drawing.Color.Black
        Me.txtC_i.ComboSql = Nothing
        Me.txtC_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtC_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtC_i.CustomComboCtrl = Nothing
        Me.txtC_i.DisplayValue = Nothing
        Me.txtC_i.DroppedDown = False
        Me.txtC_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtC_i.Image = Nothing
        Me.txtC_i.MaxDropDownItems = 1
        Me.txtC_i.MaxLength = 32767
        Me.txtC_i.MaxValue = 0!
        Me.txtC_i.MinValue = 0!
        Me.txtC_i.Name = "txtC_i"
        Me.txtC_i.ReadOnly = False
        Me.txtC_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtC_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtC_i.ReadWrite = True
        Me.txtC_i.SelectedIndex = -1
        Me.txtC_i.SelectedValue = Nothing
        Me.txtC_i.SelectionStart = 0
        Me.txtC_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtC_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC_i.TextD = 0.0R
        Me.txtC_i.TextFormat = "0.0"
        Me.txtC_i.TextL = CType(0, Long)
        '
        'txtNO_i
        '
        Me.txtNO_i.Alarm = False
        resources.ApplyResources(Me.txtNO_i, "txtNO_i")
        Me.txtNO_i.AutoSizeMode = False
        Me.txtNO_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtNO_i.BorderColor = System.Drawing.Color.Black
        Me.txtNO_i.ComboSql = Nothing
        Me.txtNO_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtNO_i.ControlType = Valvano.uecText.eTxtType.Integer
        Me.txtNO_i.CustomComboCtrl = Nothing
        Me.txtNO_i.DisplayValue = Nothing
        Me.txtNO_i.DroppedDown = False
        Me.txtNO_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtNO_i.Image = Nothing
        Me.txtNO_i.MaxDropDownItems = 1
        Me.txtNO_i.MaxLength = 32767
        Me.txtNO_i.MaxValue = 100.0!
        Me.txtNO_i.MinValue = 0.0!
        Me.txtNO_i.Name = "txtNO_i"
        Me.txtNO_i.ReadOnly = False
        Me.txtNO_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNO_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNO_i.ReadWrite = True
        Me.txtNO_i.SelectedIndex = -1
        Me.txtNO_i.SelectedValue = Nothing
        Me.txtNO_i.SelectionStart = 0
        Me.txtNO_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtNO_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNO_i.TextD = 0.0R
        Me.txtNO_i.TextFormat = "0"
        Me.txtNO_i.TextL = CType(0, Long)
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'tableTel_iDimS
        '
        resources.ApplyResources(Me.tableTel_iDimS, "tableTel_iDimS")
        Me.tableTelInt.SetColumnSpan(Me.tableTel_iDimS, 9)
        Me.tableTel_iDimS.Controls.Add(Me.Label44, 0, 1)
        Me.tableTel_iDimS.Controls.Add(Me.Label45, 0, 2)
        Me.tableTel_iDimS.Controls.Add(Me.Label53, 3, 2)
        Me.tableTel_iDimS.Controls.Add(Me.Label52, 3, 1)
        Me.tableTel_iDimS.Controls.Add(Me.Label64, 1, 1)
        Me.tableTel_iDimS.Controls.Add(Me.Label65, 1, 2)
        Me.tableTel_iDimS.Controls.Add(Me.txtAgf_i, 2, 1)
        Me.tableTel_iDimS.Controls.Add(Me.txtLgf_i, 2, 2)
        Me.tableTel_iDimS.Name = "tableTel_iDimS"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.Name = "Label64"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'txtAgf_i
        '
        Me.txtAgf_i.Alarm = False
        resources.ApplyResources(Me.txtAgf_i, "txtAgf_i")
        Me.txtAgf_i.AutoSizeMode = False
        Me.txtAgf_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgf_i.BorderColor = System.Drawing.Color.Black
        Me.txtAgf_i.ComboSql = Nothing
        Me.txtAgf_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtAgf_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtAgf_i.CustomComboCtrl = Nothing
        Me.txtAgf_i.DisplayValue = Nothing
        Me.txtAgf_i.DroppedDown = False
        Me.txtAgf_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtAgf_i.Image = Nothing
        Me.txtAgf_i.MaxDropDownItems = 1
        Me.txtAgf_i.MaxLength = 32767
        Me.txtAgf_i.MaxValue = 1000000.0!
        Me.txtAgf_i.MinValue = 0.0!
        Me.txtAgf_i.Name = "txtAgf_i"
        Me.txtAgf_i.ReadOnly = False
        Me.txtAgf_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtAgf_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgf_i.ReadWrite = True
        Me.txtAgf_i.SelectedIndex = -1
        Me.txtAgf_i.SelectedValue = Nothing
        Me.txtAgf_i.SelectionStart = 0
        Me.txtAgf_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtAgf_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAgf_i.TextD = 0.0R
        Me.txtAgf_i.TextFormat = "0.000"
        Me.txtAgf_i.TextL = CType(0, Long)
        '
        'txtLgf_i
        '
        Me.txtLgf_i.Alarm = False
        resources.ApplyResources(Me.txtLgf_i, "txtLgf_i")
        Me.txtLgf_i.AutoSizeMode = False
        Me.txtLgf_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtLgf_i.BorderColor = System.Drawing.Color.Black
        Me.txtLgf_i.ComboSql = Nothing
        Me.txtLgf_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtLgf_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtLgf_i.CustomComboCtrl = Nothing
        Me.txtLgf_i.DisplayValue = Nothing
        Me.txtLgf_i.DroppedDown = False
        Me.txtLgf_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLgf_i.Image = Nothing
        Me.txtLgf_i.MaxDropDownItems = 1
        Me.txtLgf_i.MaxLength = 32767
        Me.txtLgf_i.MaxValue = 1000000.0!
        Me.txtLgf_i.MinValue = 0.0!
        Me.txtLgf_i.Name = "txtLgf_i"
        Me.txtLgf_i.ReadOnly = False
        Me.txtLgf_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLgf_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLgf_i.ReadWrite = True
        Me.txtLgf_i.SelectedIndex = -1
        Me.txtLgf_i.SelectedValue = Nothing
        Me.txtLgf_i.SelectionStart = 0
        Me.txtLgf_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtLgf_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLgf_i.TextD = 0.0R
        Me.txtLgf_i.TextFormat = "0.000"
        Me.txtLgf_i.TextL = CType(0, Long)
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.Name = "Label62"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'txtFf_i
        '
        Me.txtFf_i.Alarm = False
        resources.ApplyResources(Me.txtFf_i, "txtFf_i")
        Me.txtFf_i.AutoSizeMode = False
        Me.txtFf_i.BackColor = System.Drawing.SystemColors.Window
        Me.txtFf_i.BorderColor = System.Drawing.Color.Black
        Me.txtFf_i.ComboSql = Nothing
        Me.txtFf_i.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtFf_i.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtFf_i.CustomComboCtrl = Nothing
        Me.txtFf_i.DisplayValue = Nothing
        Me.txtFf_i.DroppedDown = False
        Me.txtFf_i.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFf_i.Image = Nothing
        Me.txtFf_i.MaxDropDownItems = 1
        Me.txtFf_i.MaxLength = 32767
        Me.txtFf_i.MaxValue = 0!
        Me.txtFf_i.MinValue = 0!
        Me.txtFf_i.Name = "txtFf_i"
        Me.txtFf_i.ReadOnly = True
        Me.txtFf_i.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFf_i.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFf_i.ReadWrite = False
        Me.txtFf_i.SelectedIndex = -1
        Me.txtFf_i.SelectedValue = Nothing
        Me.txtFf_i.SelectionStart = 0
        Me.txtFf_i.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtFf_i.TabStop = False
        Me.txtFf_i.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFf_i.TextD = 0.0R
        Me.txtFf_i.TextFormat = "0.00"
        Me.txtFf_i.TextL = CType(0, Long)
        '
        'tbPgEsterno
        '
        Me.tbPgEsterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbPgEsterno.Controls.Add(Me.tableTelEst)
        resources.ApplyResources(Me.tbPgEsterno, "tbPgEsterno")
        Me.tbPgEsterno.Name = "tbPgEsterno"
        '
        'tableTelEst
        '
        resources.ApplyResources(Me.tableTelEst, "tableTelEst")
        Me.tableTelEst.Controls.Add(Me.gbSop_e, 0, 4)
        Me.tableTelEst.Controls.Add(Me.tableTel_eDimA, 0, 0)
        Me.tableTelEst.Controls.Add(Me.tableTel_eDimS, 0, 1)
        Me.tableTelEst.Controls.Add(Me.Label61, 0, 2)
        Me.tableTelEst.Controls.Add(Me.Label83, 1, 2)
        Me.tableTelEst.Controls.Add(Me.txtFf_e, 2, 2)
        Me.tableTelEst.Name = "tableTelEst"
        '
        'gbSop_e
        '
        resources.ApplyResources(Me.gbSop_e, "gbSop_e")
        Me.tableTelEst.SetColumnSpan(Me.gbSop_e, 9)
        Me.gbSop_e.Controls.Add(Me.tableSop_e)
        Me.gbSop_e.Name = "gbSop_e"
        Me.gbSop_e.TabStop = False
        '
        'tableSop_e
        '
        resources.ApplyResources(Me.tableSop_e, "tableSop_e")
        Me.tableSop_e.Controls.Add(Me.Label1, 0, 0)
        Me.tableSop_e.Controls.Add(Me.Label2, 3, 0)
        Me.tableSop_e.Controls.Add(Me.Label3, 4, 0)
        Me.tableSop_e.Controls.Add(Me.Label4, 7, 0)
        Me.tableSop_e.Controls.Add(Me.txtG_e, 6, 0)
        Me.tableSop_e.Controls.Add(Me.txtHsop_e, 2, 0)
        Me.tableSop_e.Controls.Add(Me.Label88, 1, 0)
        Me.tableSop_e.Controls.Add(Me.Label89, 5, 0)
        Me.tableSop_e.Name = "tableSop_e"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtG_e
        '
        Me.txtG_e.Alarm = False
        resources.ApplyResources(Me.txtG_e, "txtG_e")
        Me.txtG_e.AutoSizeMode = False
        Me.txtG_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtG_e.BorderColor = System.Drawing.Color.Black
        Me.txtG_e.ComboSql = Nothing
        Me.txtG_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtG_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtG_e.CustomComboCtrl = Nothing
        Me.txtG_e.DisplayValue = Nothing
        Me.txtG_e.DroppedDown = False
        Me.txtG_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtG_e.Image = Nothing
        Me.txtG_e.MaxDropDownItems = 1
        Me.txtG_e.MaxLength = 32767
        Me.txtG_e.MaxValue = 100.0!
        Me.txtG_e.MinValue = 0.0!
        Me.txtG_e.Name = "txtG_e"
        Me.txtG_e.ReadOnly = False
        Me.txtG_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtG_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtG_e.ReadWrite = True
        Me.txtG_e.SelectedIndex = -1
        Me.txtG_e.SelectedValue = Nothing
        Me.txtG_e.SelectionStart = 0
        Me.txtG_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtG_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtG_e.TextD = 0.0R
        Me.txtG_e.TextFormat = "0.0"
        Me.txtG_e.TextL = CType(0, Long)
        '
        'txtHsop_e
        '
        Me.txtHsop_e.Alarm = False
        resources.ApplyResources(Me.txtHsop_e, "txtHsop_e")
        Me.txtHsop_e.AutoSizeMode = False
        Me.txtHsop_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtHsop_e.BorderColor = System.Drawing.Color.Black
        Me.txtHsop_e.ComboSql = Nothing
        Me.txtHsop_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtHsop_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtHsop_e.CustomComboCtrl = Nothing
        Me.txtHsop_e.DisplayValue = Nothing
        Me.txtHsop_e.DroppedDown = False
        Me.txtHsop_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtHsop_e.Image = Nothing
        Me.txtHsop_e.MaxDropDownItems = 1
        Me.txtHsop_e.MaxLength = 32767
        Me.txtHsop_e.MaxValue = 100.0!
        Me.txtHsop_e.MinValue = 0.0!
        Me.txtHsop_e.Name = "txtHsop_e"
        Me.txtHsop_e.ReadOnly = True
        Me.txtHsop_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtHsop_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHsop_e.ReadWrite = False
        Me.txtHsop_e.SelectedIndex = -1
        Me.txtHsop_e.SelectedValue = Nothing
        Me.txtHsop_e.SelectionStart = 0
        Me.txtHsop_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtHsop_e.TabStop = False
        Me.txtHsop_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHsop_e.TextD = 0.0R
        Me.txtHsop_e.TextFormat = "0.0"
        Me.txtHsop_e.TextL = CType(0, Long)
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'tableTel_eDimA
        '
        resources.ApplyResources(Me.tableTel_eDimA, "tableTel_eDimA")
        Me.tableTelEst.SetColumnSpan(Me.tableTel_eDimA, 9)
        Me.tableTel_eDimA.Controls.Add(Me.picIdea2, 8, 0)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimSupTelEst, 0, 1)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatSxTelEst, 0, 2)
        Me.tableTel_eDimA.Controls.Add(Me.Label16, 0, 3)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatDxTelEstUM, 7, 2)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimInfTelEstUM, 7, 1)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatSxTelEstUM, 3, 2)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimSupTelEstUM, 3, 1)
        Me.tableTel_eDimA.Controls.Add(Me.txtA_e, 2, 1)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimSupTelEstSimb, 1, 1)
        Me.tableTel_eDimA.Controls.Add(Me.tableF_e, 4, 4)
        Me.tableTel_eDimA.Controls.Add(Me.tableE_e, 0, 4)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatSxTelEstSimb, 1, 2)
        Me.tableTel_eDimA.Controls.Add(Me.Label17, 4, 3)
        Me.tableTel_eDimA.Controls.Add(Me.Label78, 1, 3)
        Me.tableTel_eDimA.Controls.Add(Me.txtNV_e, 6, 3)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatDxTelEst, 4, 2)
        Me.tableTel_eDimA.Controls.Add(Me.txtD_e, 6, 2)
        Me.tableTel_eDimA.Controls.Add(Me.txtB_e, 6, 1)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimInfTelEst, 4, 1)
        Me.tableTel_eDimA.Controls.Add(Me.txtC_e, 2, 2)
        Me.tableTel_eDimA.Controls.Add(Me.txtNO_e, 2, 3)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimInfTelEstSimb, 5, 1)
        Me.tableTel_eDimA.Controls.Add(Me.lblDimLatDxTelEstSimb, 5, 2)
        Me.tableTel_eDimA.Controls.Add(Me.Label85, 5, 3)
        Me.tableTel_eDimA.Name = "tableTel_eDimA"
        '
        'picIdea2
        '
        resources.ApplyResources(Me.picIdea2, "picIdea2")
        Me.picIdea2.Name = "picIdea2"
        Me.tableTel_eDimA.SetRowSpan(Me.picIdea2, 2)
        Me.picIdea2.TabStop = False
        '
        'lblDimSupTelEst
        '
        resources.ApplyResources(Me.lblDimSupTelEst, "lblDimSupTelEst")
        Me.lblDimSupTelEst.Name = "lblDimSupTelEst"
        '
        'lblDimLatSxTelEst
        '
        resources.ApplyResources(Me.lblDimLatSxTelEst, "lblDimLatSxTelEst")
        Me.lblDimLatSxTelEst.Name = "lblDimLatSxTelEst"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'lblDimLatDxTelEstUM
        '
        resources.ApplyResources(Me.lblDimLatDxTelEstUM, "lblDimLatDxTelEstUM")
        Me.lblDimLatDxTelEstUM.Name = "lblDimLatDxTelEstUM"
        '
        'lblDimInfTelEstUM
        '
        resources.ApplyResources(Me.lblDimInfTelEstUM, "lblDimInfTelEstUM")
        Me.lblDimInfTelEstUM.Name = "lblDimInfTelEstUM"
        '
        'lblDimLatSxTelEstUM
        '
        resources.ApplyResources(Me.lblDimLatSxTelEstUM, "lblDimLatSxTelEstUM")
        Me.lblDimLatSxTelEstUM.Name = "lblDimLatSxTelEstUM"
        '
        'lblDimSupTelEstUM
        '
        resources.ApplyResources(Me.lblDimSupTelEstUM, "lblDimSupTelEstUM")
        Me.lblDimSupTelEstUM.Name = "lblDimSupTelEstUM"
        '
        'txtA_e
        '
        Me.txtA_e.Alarm = False
        resources.ApplyResources(Me.txtA_e, "txtA_e")
        Me.txtA_e.AutoSizeMode = False
        Me.txtA_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtA_e.BorderColor = System.Drawing.Color.Black
        Me.txtA_e.ComboSql = Nothing
        Me.txtA_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtA_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtA_e.CustomComboCtrl = Nothing
        Me.txtA_e.DisplayValue = Nothing
        Me.txtA_e.DroppedDown = False
        Me.txtA_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtA_e.Image = Nothing
        Me.txtA_e.MaxDropDownItems = 1
        Me.txtA_e.MaxLength = 32767
        Me.txtA_e.MaxValue = 0!
        Me.txtA_e.MinValue = 0!
        Me.txtA_e.Name = "txtA_e"
        Me.txtA_e.ReadOnly = False
        Me.txtA_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtA_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtA_e.ReadWrite = True
        Me.txtA_e.SelectedIndex = -1
        Me.txtA_e.SelectedValue = Nothing
        Me.txtA_e.SelectionStart = 0
        Me.txtA_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtA_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtA_e.TextD = 0.0R
        Me.txtA_e.TextFormat = "0.0"
        Me.txtA_e.TextL = CType(0, Long)
        '
        'lblDimSupTelEstSimb
        '
        resources.ApplyResources(Me.lblDimSupTelEstSimb, "lblDimSupTelEstSimb")
        Me.lblDimSupTelEstSimb.Name = "lblDimSupTelEstSimb"
        '
        'tableF_e
        '
        resources.ApplyResources(Me.tableF_e, "tableF_e")
        Me.tableTel_eDimA.SetColumnSpan(Me.tableF_e, 4)
        Me.tableF_e.Controls.Add(Me.Label36, 0, 0)
        Me.tableF_e.Controls.Add(Me.Label84, 1, 0)
        Me.tableF_e.Controls.Add(Me.txtF_e, 2, 0)
        Me.tableF_e.Controls.Add(Me.Label28, 3, 0)
        Me.tableF_e.Name = "tableF_e"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'txtF_e
        '
        Me.txtF_e.Alarm = False
        resources.ApplyResources(Me.txtF_e, "txtF_e")
        Me.txtF_e.AutoSizeMode = False
        Me.txtF_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtF_e.BorderColor = System.Drawing.Color.Black
        Me.txtF_e.ComboSql = Nothing
        Me.txtF_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtF_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtF_e.CustomComboCtrl = Nothing
        Me.txtF_e.DisplayValue = Nothing
        Me.txtF_e.DroppedDown = False
        Me.txtF_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtF_e.Image = Nothing
        Me.txtF_e.MaxDropDownItems = 1
        Me.txtF_e.MaxLength = 32767
        Me.txtF_e.MaxValue = 100.0!
        Me.txtF_e.MinValue = 0.0!
        Me.txtF_e.Name = "txtF_e"
        Me.txtF_e.ReadOnly = False
        Me.txtF_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtF_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtF_e.ReadWrite = True
        Me.txtF_e.SelectedIndex = -1
        Me.txtF_e.SelectedValue = Nothing
        Me.txtF_e.SelectionStart = 0
        Me.txtF_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtF_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtF_e.TextD = 0.0R
        Me.txtF_e.TextFormat = "0.0"
        Me.txtF_e.TextL = CType(0, Long)
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'tableE_e
        '
        resources.ApplyResources(Me.tableE_e, "tableE_e")
        Me.tableTel_eDimA.SetColumnSpan(Me.tableE_e, 4)
        Me.tableE_e.Controls.Add(Me.Label35, 0, 0)
        Me.tableE_e.Controls.Add(Me.Label79, 1, 0)
        Me.tableE_e.Controls.Add(Me.txtE_e, 2, 0)
        Me.tableE_e.Controls.Add(Me.Label27, 3, 0)
        Me.tableE_e.Name = "tableE_e"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        '
        'txtE_e
        '
        Me.txtE_e.Alarm = False
        resources.ApplyResources(Me.txtE_e, "txtE_e")
        Me.txtE_e.AutoSizeMode = False
        Me.txtE_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtE_e.BorderColor = System.Drawing.Color.Black
        Me.txtE_e.ComboSql = Nothing
        Me.txtE_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtE_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtE_e.CustomComboCtrl = Nothing
        Me.txtE_e.DisplayValue = Nothing
        Me.txtE_e.DroppedDown = False
        Me.txtE_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtE_e.Image = Nothing
        Me.txtE_e.MaxDropDownItems = 1
        Me.txtE_e.MaxLength = 32767
        Me.txtE_e.MaxValue = 100.0!
        Me.txtE_e.MinValue = 0.0!
        Me.txtE_e.Name = "txtE_e"
        Me.txtE_e.ReadOnly = False
        Me.txtE_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtE_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtE_e.ReadWrite = True
        Me.txtE_e.SelectedIndex = -1
        Me.txtE_e.SelectedValue = Nothing
        Me.txtE_e.SelectionStart = 0
        Me.txtE_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtE_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtE_e.TextD = 0.0R
        Me.txtE_e.TextFormat = "0.0"
        Me.txtE_e.TextL = CType(0, Long)
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'lblDimLatSxTelEstSimb
        '
        resources.ApplyResources(Me.lblDimLatSxTelEstSimb, "lblDimLatSxTelEstSimb")
        Me.lblDimLatSxTelEstSimb.Name = "lblDimLatSxTelEstSimb"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        '
        'txtNV_e
        '
        Me.txtNV_e.Alarm = False
        resources.ApplyResources(Me.txtNV_e, "txtNV_e")
        Me.txtNV_e.AutoSizeMode = False
        Me.txtNV_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtNV_e.BorderColor = System.Drawing.Color.Black
        Me.txtNV_e.ComboSql = Nothing
        Me.txtNV_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtNV_e.ControlType = Valvano.uecText.eTxtType.Integer
        Me.txtNV_e.CustomComboCtrl = Nothing
        Me.txtNV_e.DisplayValue = Nothing
        Me.txtNV_e.DroppedDown = False
        Me.txtNV_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtNV_e.Image = Nothing
        Me.txtNV_e.MaxDropDownItems = 1
        Me.txtNV_e.MaxLength = 32767
        Me.txtNV_e.MaxValue = 100.0!
        Me.txtNV_e.MinValue = 0.0!
        Me.txtNV_e.Name = "txtNV_e"
        Me.txtNV_e.ReadOnly = False
        Me.txtNV_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNV_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNV_e.ReadWrite = True
        Me.txtNV_e.SelectedIndex = -1
        Me.txtNV_e.SelectedValue = Nothing
        Me.txtNV_e.SelectionStart = 0
        Me.txtNV_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtNV_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNV_e.TextD = 0.0R
        Me.txtNV_e.TextFormat = "0"
        Me.txtNV_e.TextL = CType(0, Long)
        '
        'lblDimLatDxTelEst
        '
        resources.ApplyResources(Me.lblDimLatDxTelEst, "lblDimLatDxTelEst")
        Me.lblDimLatDxTelEst.Name = "lblDimLatDxTelEst"
        '
        'txtD_e
        '
        Me.txtD_e.Alarm = False
        resources.ApplyResources(Me.txtD_e, "txtD_e")
        Me.txtD_e.AutoSizeMode = False
        Me.txtD_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtD_e.BorderColor = System.Drawing.Color.Black
        Me.txtD_e.ComboSql = Nothing
        Me.txtD_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtD_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtD_e.CustomComboCtrl = Nothing
        Me.txtD_e.DisplayValue = Nothing
        Me.txtD_e.DroppedDown = False
        Me.txtD_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtD_e.Image = Nothing
        Me.txtD_e.MaxDropDownItems = 1
        Me.txtD_e.MaxLength = 32767
        Me.txtD_e.MaxValue = 0!
        Me.txtD_e.MinValue = 0!
        Me.txtD_e.Name = "txtD_e"
        Me.txtD_e.ReadOnly = False
        Me.txtD_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtD_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtD_e.ReadWrite = True
        Me.txtD_e.SelectedIndex = -1
        Me.txtD_e.SelectedValue = Nothing
        Me.txtD_e.SelectionStart = 0
        Me.txtD_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtD_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtD_e.TextD = 0.0R
        Me.txtD_e.TextFormat = "0.0"
        Me.txtD_e.TextL = CType(0, Long)
        '
        'txtB_e
        '
        Me.txtB_e.Alarm = False
        resources.ApplyResources(Me.txtB_e, "txtB_e")
        Me.txtB_e.AutoSizeMode = False
        Me.txtB_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtB_e.BorderColor = System.Drawing.Color.Black
        Me.txtB_e.ComboSql = Nothing
        Me.txtB_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtB_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtB_e.CustomComboCtrl = Nothing
        Me.txtB_e.DisplayValue = Nothing
        Me.txtB_e.DroppedDown = False
        Me.txtB_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtB_e.Image = Nothing
        Me.txtB_e.MaxDropDownItems = 1
        Me.txtB_e.MaxLength = 32767
        Me.txtB_e.MaxValue = 0!
        Me.txtB_e.MinValue = 0!
        Me.txtB_e.Name = "txtB_e"
        Me.txtB_e.ReadOnly = False
        Me.txtB_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtB_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB_e.ReadWrite = True
        Me.txtB_e.SelectedIndex = -1
        Me.txtB_e.SelectedValue = Nothing
        Me.txtB_e.SelectionStart = 0
        Me.txtB_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtB_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtB_e.TextD = 0.0R
        Me.txtB_e.TextFormat = "0.0"
        Me.txtB_e.TextL = CType(0, Long)
        '
        'lblDimInfTelEst
        '
        resources.ApplyResources(Me.lblDimInfTelEst, "lblDimInfTelEst")
        Me.lblDimInfTelEst.Name = "lblDimInfTelEst"
        '
        'txtC_e
        '
        Me.txtC_e.Alarm = False
        resources.ApplyResources(Me.txtC_e, "txtC_e")
        Me.txtC_e.AutoSizeMode = False
        Me.txtC_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtC_e.BorderColor = System.Drawing.Color.Black
        Me.txtC_e.ComboSql = Nothing
        Me.txtC_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtC_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtC_e.CustomComboCtrl = Nothing
        Me.txtC_e.DisplayValue = Nothing
        Me.txtC_e.DroppedDown = False
        Me.txtC_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtC_e.Image = Nothing
        Me.txtC_e.MaxDropDownItems = 1
        Me.txtC_e.MaxLength = 32767
        Me.txtC_e.MaxValue = 0!
        Me.txtC_e.MinValue = 0!
        Me.txtC_e.Name = "txtC_e"
        Me.txtC_e.ReadOnly = False
        Me.txtC_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtC_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtC_e.ReadWrite = True
        Me.txtC_e.SelectedIndex = -1
        Me.txtC_e.SelectedValue = Nothing
        Me.txtC_e.SelectionStart = 0
        Me.txtC_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtC_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC_e.TextD = 0.0R
        Me.txtC_e.TextFormat = "0.0"
        Me.txtC_e.TextL = CType(0, Long)
        '
        'txtNO_e
        '
        Me.txtNO_e.Alarm = False
        resources.ApplyResources(Me.txtNO_e, "txtNO_e")
        Me.txtNO_e.AutoSizeMode = False
        Me.txtNO_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtNO_e.BorderColor = System.Drawing.Color.Black
        Me.txtNO_e.ComboSql = Nothing
        Me.txtNO_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtNO_e.ControlType = Valvano.uecText.eTxtType.Integer
        Me.txtNO_e.CustomComboCtrl = Nothing
        Me.txtNO_e.DisplayValue = Nothing
        Me.txtNO_e.DroppedDown = False
        Me.txtNO_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtNO_e.Image = Nothing
        Me.txtNO_e.MaxDropDownItems = 1
        Me.txtNO_e.MaxLength = 32767
        Me.txtNO_e.MaxValue = 100.0!
        Me.txtNO_e.MinValue = 0.0!
        Me.txtNO_e.Name = "txtNO_e"
        Me.txtNO_e.ReadOnly = False
        Me.txtNO_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtNO_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNO_e.ReadWrite = True
        Me.txtNO_e.SelectedIndex = -1
        Me.txtNO_e.SelectedValue = Nothing
        Me.txtNO_e.SelectionStart = 0
        Me.txtNO_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtNO_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNO_e.TextD = 0.0R
        Me.txtNO_e.TextFormat = "0"
        Me.txtNO_e.TextL = CType(0, Long)
        '
        'lblDimInfTelEstSimb
        '
        resources.ApplyResources(Me.lblDimInfTelEstSimb, "lblDimInfTelEstSimb")
        Me.lblDimInfTelEstSimb.Name = "lblDimInfTelEstSimb"
        '
        'lblDimLatDxTelEstSimb
        '
        resources.ApplyResources(Me.lblDimLatDxTelEstSimb, "lblDimLatDxTelEstSimb")
        Me.lblDimLatDxTelEstSimb.Name = "lblDimLatDxTelEstSimb"
        '
        'Label85
        '
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        '
        'tableTel_eDimS
        '
        resources.ApplyResources(Me.tableTel_eDimS, "tableTel_eDimS")
        Me.tableTelEst.SetColumnSpan(Me.tableTel_eDimS, 9)
        Me.tableTel_eDimS.Controls.Add(Me.Label18, 0, 1)
        Me.tableTel_eDimS.Controls.Add(Me.Label29, 3, 1)
        Me.tableTel_eDimS.Controls.Add(Me.Label30, 3, 2)
        Me.tableTel_eDimS.Controls.Add(Me.Label19, 0, 2)
        Me.tableTel_eDimS.Controls.Add(Me.Label80, 1, 1)
        Me.tableTel_eDimS.Controls.Add(Me.Label81, 1, 2)
        Me.tableTel_eDimS.Controls.Add(Me.txtAgf_e, 2, 1)
        Me.tableTel_eDimS.Controls.Add(Me.txtLgf_e, 2, 2)
        Me.tableTel_eDimS.Name = "tableTel_eDimS"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        '
        'txtAgf_e
        '
        Me.txtAgf_e.Alarm = False
        resources.ApplyResources(Me.txtAgf_e, "txtAgf_e")
        Me.txtAgf_e.AutoSizeMode = False
        Me.txtAgf_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgf_e.BorderColor = System.Drawing.Color.Black
        Me.txtAgf_e.ComboSql = Nothing
        Me.txtAgf_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtAgf_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtAgf_e.CustomComboCtrl = Nothing
        Me.txtAgf_e.DisplayValue = Nothing
        Me.txtAgf_e.DroppedDown = False
        Me.txtAgf_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtAgf_e.Image = Nothing
        Me.txtAgf_e.MaxDropDownItems = 1
        Me.txtAgf_e.MaxLength = 32767
        Me.txtAgf_e.MaxValue = 1000000.0!
        Me.txtAgf_e.MinValue = 0.0!
        Me.txtAgf_e.Name = "txtAgf_e"
        Me.txtAgf_e.ReadOnly = False
        Me.txtAgf_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtAgf_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgf_e.ReadWrite = True
        Me.txtAgf_e.SelectedIndex = -1
        Me.txtAgf_e.SelectedValue = Nothing
        Me.txtAgf_e.SelectionStart = 0
        Me.txtAgf_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtAgf_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAgf_e.TextD = 0.0R
        Me.txtAgf_e.TextFormat = "0.000"
        Me.txtAgf_e.TextL = CType(0, Long)
        '
        'txtLgf_e
        '
        Me.txtLgf_e.Alarm = False
        resources.ApplyResources(Me.txtLgf_e, "txtLgf_e")
        Me.txtLgf_e.AutoSizeMode = False
        Me.txtLgf_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtLgf_e.BorderColor = System.Drawing.Color.Black
        Me.txtLgf_e.ComboSql = Nothing
        Me.txtLgf_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtLgf_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtLgf_e.CustomComboCtrl = Nothing
        Me.txtLgf_e.DisplayValue = Nothing
        Me.txtLgf_e.DroppedDown = False
        Me.txtLgf_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtLgf_e.Image = Nothing
        Me.txtLgf_e.MaxDropDownItems = 1
        Me.txtLgf_e.MaxLength = 32767
        Me.txtLgf_e.MaxValue = 1000000.0!
        Me.txtLgf_e.MinValue = 0.0!
        Me.txtLgf_e.Name = "txtLgf_e"
        Me.txtLgf_e.ReadOnly = False
        Me.txtLgf_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtLgf_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLgf_e.ReadWrite = True
        Me.txtLgf_e.SelectedIndex = -1
        Me.txtLgf_e.SelectedValue = Nothing
        Me.txtLgf_e.SelectionStart = 0
        Me.txtLgf_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtLgf_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLgf_e.TextD = 0.0R
        Me.txtLgf_e.TextFormat = "0.000"
        Me.txtLgf_e.TextL = CType(0, Long)
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.Name = "Label61"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        '
        'txtFf_e
        '
        Me.txtFf_e.Alarm = False
        resources.ApplyResources(Me.txtFf_e, "txtFf_e")
        Me.txtFf_e.AutoSizeMode = False
        Me.txtFf_e.BackColor = System.Drawing.SystemColors.Window
        Me.txtFf_e.BorderColor = System.Drawing.Color.Black
        Me.txtFf_e.ComboSql = Nothing
        Me.txtFf_e.CommandType = Valvano.uecText.eCmdType.TextCommand
        Me.txtFf_e.ControlType = Valvano.uecText.eTxtType.Real
        Me.txtFf_e.CustomComboCtrl = Nothing
        Me.txtFf_e.DisplayValue = Nothing
        Me.txtFf_e.DroppedDown = False
        Me.txtFf_e.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtFf_e.Image = Nothing
        Me.txtFf_e.MaxDropDownItems = 1
        Me.txtFf_e.MaxLength = 32767
        Me.txtFf_e.MaxValue = 0!
        Me.txtFf_e.MinValue = 0!
        Me.txtFf_e.Name = "txtFf_e"
        Me.txtFf_e.ReadOnly = True
        Me.txtFf_e.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtFf_e.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFf_e.ReadWrite = False
        Me.txtFf_e.SelectedIndex = -1
        Me.txtFf_e.SelectedValue = Nothing
        Me.txtFf_e.SelectionStart = 0
        Me.txtFf_e.SubstCR = Valvano.uecText.eSubstCR.None
        Me.txtFf_e.TabStop = False
        Me.txtFf_e.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFf_e.TextD = 0.0R
        Me.txtFf_e.TextFormat = "0.00"
        Me.txtFf_e.TextL = CType(0, Long)
        '
        'chkDimSempl
        '
        resources.ApplyResources(Me.chkDimSempl, "chkDimSempl")
        Me.tableDimensioniSerramento.SetColumnSpan(Me.chkDimSempl, 2)
        Me.chkDimSempl.Name = "chkDimSempl"
        Me.chkDimSempl.UseVisualStyleBackColor = True
        '
        'tableCopiaTelaio
        '
        resources.ApplyResources(Me.tableCopiaTelaio, "tableCopiaTelaio")
        Me.tableCopiaTelaio.Controls.Add(Me.btnCopiaIE, 0, 0)
        Me.tableCopiaTelaio.Controls.Add(Me.btnCopiaEI, 1, 0)
        Me.tableCopiaTelaio.Name = "tableCopiaTelaio"
        '
        'btnCopiaIE
        '
        resources.ApplyResources(Me.btnCopiaIE, "btnCopiaIE")
        Me.btnCopiaIE.Image = My.Resources.Resources.copiaTelaioIE
        Me.btnCopiaIE.Name = "btnCopiaIE"
        Me.btnCopiaIE.UseVisualStyleBackColor = True
        '
        'btnCopiaEI
        '
        resources.ApplyResources(Me.btnCopiaEI, "btnCopiaEI")
        Me.btnCopiaEI.Name = "btnCopiaEI"
        Me.btnCopiaEI.UseVisualStyleBackColor = True
        '
        'picFinestra
        '
        Me.picFinestra.BackColor = System.Drawing.SystemColors.Window
        Me.picFinestra.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picFinestra, "picFinestra")
        Me.picFinestra.Name = "picFinestra"
        Me.picFinestra.TabStop = False
        '
        'errPrAreaVetro
        '
        Me.errPrAreaVetro.ContainerControl = Me
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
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
        'frmTelaioFinestra
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.picFinestra)
        Me.Controls.Add(Me.gbDimensioniSerramento)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTelaioFinestra"
        Me.ShowInTaskbar = False
        Me.gbDimensioniSerramento.ResumeLayout(False)
        Me.tableDimensioniSerramento.ResumeLayout(False)
        Me.tableDimensioniSerramento.PerformLayout()
        Me.TabTelai.ResumeLayout(False)
        Me.tbPgInterno.ResumeLayout(False)
        Me.tableTelInt.ResumeLayout(False)
        Me.tableTelInt.PerformLayout()
        Me.gbSop_i.ResumeLayout(False)
        Me.tableSop_i.ResumeLayout(False)
        Me.tableSop_i.PerformLayout()
        Me.tableTel_iDimA.ResumeLayout(False)
        Me.tableTel_iDimA.PerformLayout()
        CType(Me.picIdea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableE_i.ResumeLayout(False)
        Me.tableE_i.PerformLayout()
        Me.tableF_i.ResumeLayout(False)
        Me.tableF_i.PerformLayout()
        Me.tableTel_iDimS.ResumeLayout(False)
        Me.tableTel_iDimS.PerformLayout()
        Me.tbPgEsterno.ResumeLayout(False)
        Me.tableTelEst.ResumeLayout(False)
        Me.tableTelEst.PerformLayout()
        Me.gbSop_e.ResumeLayout(False)
        Me.tableSop_e.ResumeLayout(False)
        Me.tableSop_e.PerformLayout()
        Me.tableTel_eDimA.ResumeLayout(False)
        Me.tableTel_eDimA.PerformLayout()
        CType(Me.picIdea2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableF_e.ResumeLayout(False)
        Me.tableF_e.PerformLayout()
        Me.tableE_e.ResumeLayout(False)
        Me.tableE_e.PerformLayout()
        Me.tableTel_eDimS.ResumeLayout(False)
        Me.tableTel_eDimS.PerformLayout()
        Me.tableCopiaTelaio.ResumeLayout(False)
        CType(Me.picFinestra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errPrAreaVetro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents gbDimensioniSerramento As System.Windows.Forms.GroupBox
    Friend WithEvents tableDimensioniSerramento As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabTelai As System.Windows.Forms.TabControl
    Friend WithEvents tbPgInterno As System.Windows.Forms.TabPage
    Friend WithEvents tableTelInt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbSop_i As System.Windows.Forms.GroupBox
    Friend WithEvents tableSop_i As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtHsop_i As Valvano.uecText
    Friend WithEvents txtG_i As Valvano.uecText
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents tableTel_iDimA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picIdea As System.Windows.Forms.PictureBox
    Friend WithEvents lblDimLatDxTelIntUM As System.Windows.Forms.Label
    Friend WithEvents lblDimSupTelInt As System.Windows.Forms.Label
    Friend WithEvents lblDimInfTelIntUM As System.Windows.Forms.Label
    Friend WithEvents lblDimLatSxTelInt As System.Windows.Forms.Label
    Friend WithEvents txtD_i As Valvano.uecText
    Friend WithEvents lblDimLatSxTelIntUM As System.Windows.Forms.Label
    Friend WithEvents txtB_i As Valvano.uecText
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents tableE_i As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbSpE_i As System.Windows.Forms.Label
    Friend WithEvents lbE_i As System.Windows.Forms.Label
    Friend WithEvents txtE_i As Valvano.uecText
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents lblDimLatDxTelIntSimb As System.Windows.Forms.Label
    Friend WithEvents tableF_i As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtF_i As Valvano.uecText
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents lblDimLatDxTelInt As System.Windows.Forms.Label
    Friend WithEvents lblDimInfTelIntSimb As System.Windows.Forms.Label
    Friend WithEvents lblDimSupTelIntUM As System.Windows.Forms.Label
    Friend WithEvents lblDimSupTelIntSimb As System.Windows.Forms.Label
    Friend WithEvents txtNV_i As Valvano.uecText
    Friend WithEvents lblDimLatSxTelIntSimb As System.Windows.Forms.Label
    Friend WithEvents lblDimInfTelInt As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtA_i As Valvano.uecText
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtC_i As Valvano.uecText
    Friend WithEvents txtNO_i As Valvano.uecText
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtFf_i As Valvano.uecText
    Friend WithEvents tableTel_iDimS As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtAgf_i As Valvano.uecText
    Friend WithEvents txtLgf_i As Valvano.uecText
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents tbPgEsterno As System.Windows.Forms.TabPage
    Friend WithEvents tableTelEst As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbSop_e As System.Windows.Forms.GroupBox
    Friend WithEvents tableSop_e As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtG_e As Valvano.uecText
    Friend WithEvents txtHsop_e As Valvano.uecText
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents tableTel_eDimA As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picIdea2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDimSupTelEst As System.Windows.Forms.Label
    Friend WithEvents lblDimLatSxTelEst As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDimLatDxTelEstUM As System.Windows.Forms.Label
    Friend WithEvents lblDimInfTelEstUM As System.Windows.Forms.Label
    Friend WithEvents lblDimLatSxTelEstUM As System.Windows.Forms.Label
    Friend WithEvents lblDimSupTelEstUM As System.Windows.Forms.Label
    Friend WithEvents txtA_e As Valvano.uecText
    Friend WithEvents lblDimSupTelEstSimb As System.Windows.Forms.Label
    Friend WithEvents tableF_e As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtF_e As Valvano.uecText
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents tableE_e As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtE_e As Valvano.uecText
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblDimLatSxTelEstSimb As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents txtNV_e As Valvano.uecText
    Friend WithEvents lblDimLatDxTelEst As System.Windows.Forms.Label
    Friend WithEvents txtD_e As Valvano.uecText
    Friend WithEvents txtB_e As Valvano.uecText
    Friend WithEvents lblDimInfTelEst As System.Windows.Forms.Label
    Friend WithEvents txtC_e As Valvano.uecText
    Friend WithEvents txtNO_e As Valvano.uecText
    Friend WithEvents lblDimInfTelEstSimb As System.Windows.Forms.Label
    Friend WithEvents lblDimLatDxTelEstSimb As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents tableTel_eDimS As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents txtAgf_e As Valvano.uecText
    Friend WithEvents txtLgf_e As Valvano.uecText
    Friend WithEvents txtFf_e As Valvano.uecText
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents chkDimSempl As Valvano.ctlEcCheckBox
    Friend WithEvents tableCopiaTelaio As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCopiaIE As System.Windows.Forms.Button
    Friend WithEvents btnCopiaEI As System.Windows.Forms.Button
    Friend WithEvents picFinestra As System.Windows.Forms.PictureBox
    Friend WithEvents errPrAreaVetro As System.Windows.Forms.ErrorProvider
End Class
End Namespace

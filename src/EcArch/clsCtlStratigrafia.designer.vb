Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class clsCtlStratigrafia
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata in  Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clsCtlStratigrafia))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.tableStratiStruttura = New System.Windows.Forms.TableLayoutPanel()
        Me.tablePreview = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUM = New System.Windows.Forms.Label()
        Me.fraCodice = New System.Windows.Forms.GroupBox()
        Me.tableGrCodice = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.txtCodice = New Valvano.uecText()
        Me.txtSpessore = New Valvano.uecText()
        Me.uecLayers = New Valvano.ctlEcLayers()
        Me.lblSpessore = New System.Windows.Forms.Label()
        Me.uecPreview = New Valvano.ctlEcLayers()
        Me.lblAnteprima = New System.Windows.Forms.Label()
        Me.grdStrati = New Valvano.ECGrid.UecDataGridView()
        Me.colCodice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCond = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoeffCorrCond = New Valvano.ECGrid.UecDataGridViewColumn()
        Me.colCondCorr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRCorr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabLabel = New System.Windows.Forms.TableLayoutPanel()
        Me.picPill06MaterialeArcUS = New System.Windows.Forms.PictureBox()
        Me.lblElenco = New System.Windows.Forms.Label()
        Me.ctlArchMat = New EcArch.ctlArchMater()
        Me.mnuPop = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSubst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPref = New System.Windows.Forms.ToolStripMenuItem()
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tableButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCoda = New System.Windows.Forms.Button()
        Me.btnInserisci = New System.Windows.Forms.Button()
        Me.btnSostituisci = New System.Windows.Forms.Button()
        Me.btnElimina = New System.Windows.Forms.Button()
        Me.btnSu = New System.Windows.Forms.Button()
        Me.btnGiu = New System.Windows.Forms.Button()
        Me.ToolTipPills = New Valvano.ctlEcStandardTooltip(Me.components)
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.tableStratiStruttura.SuspendLayout()
        Me.tablePreview.SuspendLayout()
        Me.fraCodice.SuspendLayout()
        Me.tableGrCodice.SuspendLayout()
        CType(Me.grdStrati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLabel.SuspendLayout()
        CType(Me.picPill06MaterialeArcUS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPop.SuspendLayout()
        Me.tableMain.SuspendLayout()
        Me.tableButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcMain
        '
        resources.ApplyResources(Me.spcMain, "spcMain")
        Me.spcMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcMain.Name = "spcMain"
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.Controls.Add(Me.tableStratiStruttura)
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.Controls.Add(Me.ctlArchMat)
        '
        'tableStratiStruttura
        '
        resources.ApplyResources(Me.tableStratiStruttura, "tableStratiStruttura")
        Me.tableStratiStruttura.Controls.Add(Me.tablePreview, 1, 0)
        Me.tableStratiStruttura.Controls.Add(Me.grdStrati, 0, 1)
        Me.tableStratiStruttura.Controls.Add(Me.tabLabel, 0, 0)
        Me.tableStratiStruttura.Name = "tableStratiStruttura"
        '
        'tablePreview
        '
        resources.ApplyResources(Me.tablePreview, "tablePreview")
        Me.tablePreview.Controls.Add(Me.lblUM, 3, 0)
        Me.tablePreview.Controls.Add(Me.fraCodice, 0, 2)
        Me.tablePreview.Controls.Add(Me.txtSpessore, 1, 0)
        Me.tablePreview.Controls.Add(Me.uecLayers, 0, 1)
        Me.tablePreview.Controls.Add(Me.lblSpessore, 0, 0)
        Me.tablePreview.Controls.Add(Me.uecPreview, 2, 3)
        Me.tablePreview.Controls.Add(Me.lblAnteprima, 2, 2)
        Me.tablePreview.Name = "tablePreview"
        Me.tableStratiStruttura.SetRowSpan(Me.tablePreview, 2)
        '
        'lblUM
        '
        resources.ApplyResources(Me.lblUM, "lblUM")
        Me.lblUM.Name = "lblUM"
        '
        'fraCodice
        '
        Me.tablePreview.SetColumnSpan(Me.fraCodice, 2)
        Me.fraCodice.Controls.Add(Me.tableGrCodice)
        resources.ApplyResources(Me.fraCodice, "fraCodice")
        Me.fraCodice.Name = "fraCodice"
        Me.tablePreview.SetRowSpan(Me.fraCodice, 2)
        Me.fraCodice.TabStop = False
        '
        'tableGrCodice
        '
        resources.ApplyResources(Me.tableGrCodice, "tableGrCodice")
        Me.tableGrCodice.Controls.Add(Me.cmdFind, 0, 1)
        Me.tableGrCodice.Controls.Add(Me.txtCodice, 0, 0)
        Me.tableGrCodice.Name = "tableGrCodice"
        '
        'cmdFind
        '
        resources.ApplyResources(Me.cmdFind, "cmdFind")
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'txtCodice
        '
        Me.txtCodice.Alarm = False
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.AutoSizeMode = False
        Me.txtCodice.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodice.BorderColor = System.Drawing.Color.Black
        Me.txtCodice.ComboSql = Nothing
        Me.txtCodice.CommandType = Valvano.uecText.eCmdType.SQL
        Me.txtCodice.ControlType = Valvano.uecText.eTxtType.Text
        Me.txtCodice.CustomComboCtrl = Nothing
        Me.txtCodice.DisplayValue = Nothing
        Me.txtCodice.DroppedDown = False
        Me.txtCodice.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtCodice.Image = Nothing
        Me.txtCodice.MaxDropDownItems = 1
        Me.txtCodice.MaxLength = 32767
        Me.txtCodice.MaxValue = 0!
        Me.txtCodice.MinValue = 0!
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = False
        Me.txtCodice.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtCodice.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodice.ReadWrite = True
        Me.txtCodice.SelectedIndex = -1
        Me.txtCodice.SelectedValue = Nothing
        Me.txtCodice.SelectionStart = 0
        Me.txtCodice.SubstCR = Valvano.uecText.eSubstCR.Spazio
        Me.txtCodice.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtCodice.TextD = CType(0, Double)
        Me.txtCodice.TextFormat = ""
        Me.txtCodice.TextL = CType(0, Long)
        '
        'txtSpessore
        '
        Me.txtSpessore.Alarm = False
        resources.ApplyResources(Me.txtSpessore, "txtSpessore")
        Me.txtSpessore.AutoSizeMode = False
        Me.txtSpessore.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpessore.BorderColor = System.Drawing.Color.Black
        Me.tablePreview.SetColumnSpan(Me.txtSpessore, 2)
        Me.txtSpessore.ComboSql = Nothing
        Me.txtSpessore.CommandType = Valvano.uecText.eCmdType.SQL
        Me.txtSpessore.ControlType = Valvano.uecText.eTxtType.Numeric
        Me.txtSpessore.CustomComboCtrl = Nothing
        Me.txtSpessore.DisplayValue = Nothing
        Me.txtSpessore.DroppedDown = False
        Me.txtSpessore.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtSpessore.Image = Nothing
        Me.txtSpessore.MaxDropDownItems = 1
        Me.txtSpessore.MaxLength = 32767
        Me.txtSpessore.MaxValue = 0!
        Me.txtSpessore.MinValue = 0!
        Me.txtSpessore.Name = "txtSpessore"
        Me.txtSpessore.ReadOnly = True
        Me.txtSpessore.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSpessore.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpessore.ReadWrite = False
        Me.txtSpessore.SelectedIndex = -1
        Me.txtSpessore.SelectedValue = Nothing
        Me.txtSpessore.SelectionStart = 0
        Me.txtSpessore.SubstCR = Valvano.uecText.eSubstCR.NonAllowed
        Me.txtSpessore.TabStop = False
        Me.txtSpessore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSpessore.TextD = CType(0, Double)
        Me.txtSpessore.TextFormat = "0.00"
        Me.txtSpessore.TextL = CType(0, Long)
        '
        'uecLayers
        '
        resources.ApplyResources(Me.uecLayers, "uecLayers")
        Me.uecLayers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tablePreview.SetColumnSpan(Me.uecLayers, 5)
        Me.uecLayers.ImageMargin = 25!
        Me.uecLayers.MaxSpessoreTotale = 500!
        Me.uecLayers.Name = "uecLayers"
        Me.uecLayers.ShowSelection = True
        '
        'lblSpessore
        '
        resources.ApplyResources(Me.lblSpessore, "lblSpessore")
        Me.lblSpessore.Name = "lblSpessore"
        '
        'uecPreview
        '
        resources.ApplyResources(Me.uecPreview, "uecPreview")
        Me.uecPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tablePreview.SetColumnSpan(Me.uecPreview, 2)
        Me.uecPreview.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.Anteprima
        Me.uecPreview.ImageMargin = 0!
        Me.uecPreview.MaxSpessoreTotale = 500!
        Me.uecPreview.Name = "uecPreview"
        '
        'lblAnteprima
        '
        resources.ApplyResources(Me.lblAnteprima, "lblAnteprima")
        Me.tablePreview.SetColumnSpan(Me.lblAnteprima, 2)
        Me.lblAnteprima.Name = "lblAnteprima"
        '
        'grdStrati
        '
        Me.grdStrati.AllowDrag = True
        Me.grdStrati.AllowDrop = True
        Me.grdStrati.AllowReorder = True
        Me.grdStrati.AllowUserToAddRows = False
        Me.grdStrati.AllowUserToResizeRows = False
        Me.grdStrati.AutoEdit = True
        Me.grdStrati.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdStrati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdStrati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdStrati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodice, Me.colDescr, Me.colCond, Me.colR, Me.colCoeffCorrCond, Me.colCondCorr, Me.colRCorr, Me.colMV, Me.colCT, Me.colRV})
        resources.ApplyResources(Me.grdStrati, "grdStrati")
        Me.grdStrati.GrayOnDisable = True
        Me.grdStrati.IniName = ""
        Me.grdStrati.IniSection = ""
        Me.grdStrati.MultiSelect = False
        Me.grdStrati.Name = "grdStrati"
        Me.grdStrati.PaintOnlySelected = True
        Me.grdStrati.RowHeadersVisible = False
        Me.grdStrati.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdStrati.RowsHeaderColumn = CType(resources.GetObject("grdStrati.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdStrati.RowsHeaderColumnImage = CType(resources.GetObject("grdStrati.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdStrati.RowsHeaderColumnTip = CType(resources.GetObject("grdStrati.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdStrati.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdStrati.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdStrati.SaveColumnsWidth = False
        Me.grdStrati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colCodice
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LemonChiffon
        Me.colCodice.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.colCodice, "colCodice")
        Me.colCodice.Name = "colCodice"
        Me.colCodice.ReadOnly = True
        Me.colCodice.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDescr
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LemonChiffon
        Me.colDescr.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.colDescr, "colDescr")
        Me.colDescr.Name = "colDescr"
        Me.colDescr.ReadOnly = True
        Me.colDescr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCond
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle4.Format = "0.000"
        Me.colCond.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colCond, "colCond")
        Me.colCond.Name = "colCond"
        Me.colCond.ReadOnly = True
        Me.colCond.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colR
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle5.Format = "0.000"
        Me.colR.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colR, "colR")
        Me.colR.Name = "colR"
        Me.colR.ReadOnly = True
        Me.colR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCoeffCorrCond
        '
        Me.colCoeffCorrCond.AutoDropDown = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "0.00"
        Me.colCoeffCorrCond.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colCoeffCorrCond, "colCoeffCorrCond")
        Me.colCoeffCorrCond.Image = Nothing
        Me.colCoeffCorrCond.ImageAlignment = Valvano.ECGrid.UecDataGridViewColumn.ColumnHeaderImageAlign.[Error]
        Me.colCoeffCorrCond.Name = "colCoeffCorrCond"
        Me.colCoeffCorrCond.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCoeffCorrCond.Sorted = Valvano.ECGrid.UecDataGridViewColumn.UecDataGridViewColumnSortMode.None
        '
        'colCondCorr
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle7.Format = "0.000"
        Me.colCondCorr.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.colCondCorr, "colCondCorr")
        Me.colCondCorr.Name = "colCondCorr"
        Me.colCondCorr.ReadOnly = True
        Me.colCondCorr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRCorr
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle8.Format = "0.000"
        Me.colRCorr.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.colRCorr, "colRCorr")
        Me.colRCorr.Name = "colRCorr"
        Me.colRCorr.ReadOnly = True
        Me.colRCorr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colMV
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle9.Format = "0"
        Me.colMV.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.colMV, "colMV")
        Me.colMV.Name = "colMV"
        Me.colMV.ReadOnly = True
        Me.colMV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCT
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle10.Format = "0.00"
        Me.colCT.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.colCT, "colCT")
        Me.colCT.Name = "colCT"
        Me.colCT.ReadOnly = True
        Me.colCT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colRV
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle11.Format = "0"
        Me.colRV.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.colRV, "colRV")
        Me.colRV.Name = "colRV"
        Me.colRV.ReadOnly = True
        Me.colRV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tabLabel
        '
        resources.ApplyResources(Me.tabLabel, "tabLabel")
        Me.tabLabel.Controls.Add(Me.picPill06MaterialeArcUS, 1, 0)
        Me.tabLabel.Controls.Add(Me.lblElenco, 0, 0)
        Me.tabLabel.Name = "tabLabel"
        '
        'picPill06MaterialeArcUS
        '
        resources.ApplyResources(Me.picPill06MaterialeArcUS, "picPill06MaterialeArcUS")
        Me.picPill06MaterialeArcUS.Image = My.Resources.Resources.videopillole16
        Me.picPill06MaterialeArcUS.Name = "picPill06MaterialeArcUS"
        Me.picPill06MaterialeArcUS.TabStop = False
        '
        'lblElenco
        '
        resources.ApplyResources(Me.lblElenco, "lblElenco")
        Me.lblElenco.Name = "lblElenco"
        '
        'ctlArchMat
        '
        Me.ctlArchMat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ctlArchMat, "ctlArchMat")
        Me.ctlArchMat.Name = "ctlArchMat"
        '
        'mnuPop
        '
        Me.mnuPop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuInsert, Me.mnuSubst, Me.mnuRemove, Me.mnuSep0, Me.mnuMoveUp, Me.mnuMoveDown, Me.mnuSep1, Me.mnuPref})
        Me.mnuPop.Name = "mnuPop"
        resources.ApplyResources(Me.mnuPop, "mnuPop")
        '
        'mnuAdd
        '
        Me.mnuAdd.Image = My.Resources.Resources.AggiungiStratoInCoda1
        Me.mnuAdd.Name = "mnuAdd"
        resources.ApplyResources(Me.mnuAdd, "mnuAdd")
        '
        'mnuInsert
        '
        Me.mnuInsert.Image = My.Resources.Resources.InserisciStratoInMezzo1
        Me.mnuInsert.Name = "mnuInsert"
        resources.ApplyResources(Me.mnuInsert, "mnuInsert")
        '
        'mnuSubst
        '
        Me.mnuSubst.Image = My.Resources.Resources.SostituisciStrato1
        Me.mnuSubst.Name = "mnuSubst"
        resources.ApplyResources(Me.mnuSubst, "mnuSubst")
        '
        'mnuRemove
        '
        Me.mnuRemove.Image = My.Resources.Resources.Delete16
        Me.mnuRemove.Name = "mnuRemove"
        resources.ApplyResources(Me.mnuRemove, "mnuRemove")
        '
        'mnuSep0
        '
        Me.mnuSep0.Name = "mnuSep0"
        resources.ApplyResources(Me.mnuSep0, "mnuSep0")
        '
        'mnuMoveUp
        '
        Me.mnuMoveUp.Name = "mnuMoveUp"
        resources.ApplyResources(Me.mnuMoveUp, "mnuMoveUp")
        '
        'mnuMoveDown
        '
        Me.mnuMoveDown.Name = "mnuMoveDown"
        resources.ApplyResources(Me.mnuMoveDown, "mnuMoveDown")
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        resources.ApplyResources(Me.mnuSep1, "mnuSep1")
        '
        'mnuPref
        '
        Me.mnuPref.Name = "mnuPref"
        resources.ApplyResources(Me.mnuPref, "mnuPref")
        '
        'tableMain
        '
        resources.ApplyResources(Me.tableMain, "tableMain")
        Me.tableMain.Controls.Add(Me.tableButtons, 0, 0)
        Me.tableMain.Controls.Add(Me.spcMain, 1, 0)
        Me.tableMain.Name = "tableMain"
        '
        'tableButtons
        '
        resources.ApplyResources(Me.tableButtons, "tableButtons")
        Me.tableButtons.Controls.Add(Me.btnCoda, 0, 0)
        Me.tableButtons.Controls.Add(Me.btnInserisci, 0, 1)
        Me.tableButtons.Controls.Add(Me.btnSostituisci, 0, 2)
        Me.tableButtons.Controls.Add(Me.btnElimina, 0, 3)
        Me.tableButtons.Controls.Add(Me.btnSu, 0, 4)
        Me.tableButtons.Controls.Add(Me.btnGiu, 0, 5)
        Me.tableButtons.Name = "tableButtons"
        '
        'btnCoda
        '
        resources.ApplyResources(Me.btnCoda, "btnCoda")
        Me.btnCoda.Image = My.Resources.Resources.s_aggiungi_in_coda
        Me.btnCoda.Name = "btnCoda"
        Me.btnCoda.UseVisualStyleBackColor = True
        '
        'btnInserisci
        '
        resources.ApplyResources(Me.btnInserisci, "btnInserisci")
        Me.btnInserisci.Image = My.Resources.Resources.s_inserisci
        Me.btnInserisci.Name = "btnInserisci"
        Me.btnInserisci.UseVisualStyleBackColor = True
        '
        'btnSostituisci
        '
        resources.ApplyResources(Me.btnSostituisci, "btnSostituisci")
        Me.btnSostituisci.Image = My.Resources.Resources.s_sostituisci_struttura
        Me.btnSostituisci.Name = "btnSostituisci"
        Me.btnSostituisci.UseVisualStyleBackColor = True
        '
        'btnElimina
        '
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Image = My.Resources.Resources.s_elimina_struttura
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnSu
        '
        resources.ApplyResources(Me.btnSu, "btnSu")
        Me.btnSu.Image = My.Resources.Resources.sposta_su
        Me.btnSu.Name = "btnSu"
        Me.btnSu.UseVisualStyleBackColor = True
        '
        'btnGiu
        '
        resources.ApplyResources(Me.btnGiu, "btnGiu")
        Me.btnGiu.Image = My.Resources.Resources.sposta_giu
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.UseVisualStyleBackColor = True
        '
        'ToolTipPills
        '
        Me.ToolTipPills.AutoPopDelay = 32000
        Me.ToolTipPills.InitialDelay = 500
        Me.ToolTipPills.IsBalloon = True
        Me.ToolTipPills.ReshowDelay = 100
        Me.ToolTipPills.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        resources.ApplyResources(Me.ToolTipPills, "ToolTipPills")
        '
        'clsCtlStratigrafia
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.tableMain)
        Me.Name = "clsCtlStratigrafia"
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        Me.spcMain.ResumeLayout(False)
        Me.tableStratiStruttura.ResumeLayout(False)
        Me.tablePreview.ResumeLayout(False)
        Me.tablePreview.PerformLayout()
        Me.fraCodice.ResumeLayout(False)
        Me.tableGrCodice.ResumeLayout(False)
        CType(Me.grdStrati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLabel.ResumeLayout(False)
        Me.tabLabel.PerformLayout()
        CType(Me.picPill06MaterialeArcUS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPop.ResumeLayout(False)
        Me.tableMain.ResumeLayout(False)
        Me.tableButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents lblElenco As System.Windows.Forms.Label
    Friend WithEvents grdStrati As Valvano.ECGrid.UecDataGridView
    Friend WithEvents lblUM As System.Windows.Forms.Label
    Friend WithEvents txtSpessore As Valvano.uecText
    Friend WithEvents lblSpessore As System.Windows.Forms.Label
    Friend WithEvents lblAnteprima As System.Windows.Forms.Label
    Friend WithEvents fraCodice As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents txtCodice As Valvano.uecText
    Friend WithEvents mnuPop As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSubst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uecLayers As Valvano.ctlEcLayers
    Friend WithEvents uecPreview As Valvano.ctlEcLayers
    Friend WithEvents colSpessore As Valvano.ECGrid.UecDataGridViewColumn
    Friend WithEvents tableGrCodice As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tablePreview As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tableButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCoda As System.Windows.Forms.Button
    Friend WithEvents btnInserisci As System.Windows.Forms.Button
    Friend WithEvents btnSostituisci As System.Windows.Forms.Button
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnSu As System.Windows.Forms.Button
    Friend WithEvents btnGiu As System.Windows.Forms.Button
    Friend WithEvents tableStratiStruttura As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colCodice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCoeffCorrCond As Valvano.ECGrid.UecDataGridViewColumn
    Friend WithEvents colCondCorr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRCorr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents picPill06MaterialeArcUS As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipPills As Valvano.ctlEcStandardTooltip
    Friend WithEvents tabLabel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlArchMat As EcArch.ctlArchMater
End Class
End Namespace

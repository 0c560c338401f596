Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlArchMater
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
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlArchMater))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tableArcGrid = New System.Windows.Forms.TableLayoutPanel
        Me.spcArchivi = New System.Windows.Forms.SplitContainer
        Me.grdTipologie = New Valvano.ECGrid.UecDataGridView
        Me.colTipoMateriale = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCodMarca = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCodGruppo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFamiglia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdElementi = New Valvano.ECGrid.UecDataGridView
        Me.colArcTipol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcCodice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcDescr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcSpess = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcMV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcRV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcCT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcHBugna = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcPassoMin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcPassoMax = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcPassoStep = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colArcNorme = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tlbArch = New System.Windows.Forms.ToolStrip
        Me.cmdValvano = New System.Windows.Forms.ToolStripButton
        Me.cmdUtente = New System.Windows.Forms.ToolStripButton
        Me.cmdPreferiti = New System.Windows.Forms.ToolStripButton
        Me.tabFamiglie = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.tbPgIntercapedini = New System.Windows.Forms.TabPage
        Me.mnuPrefArc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPrefAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrefDel = New System.Windows.Forms.ToolStripMenuItem
        Me.tableArcGrid.SuspendLayout()
        Me.spcArchivi.Panel1.SuspendLayout()
        Me.spcArchivi.Panel2.SuspendLayout()
        Me.spcArchivi.SuspendLayout()
        CType(Me.grdTipologie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlbArch.SuspendLayout()
        Me.tabFamiglie.SuspendLayout()
        Me.mnuPrefArc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tableArcGrid
        '
        resources.ApplyResources(Me.tableArcGrid, "tableArcGrid")
        Me.tableArcGrid.Controls.Add(Me.spcArchivi, 1, 1)
        Me.tableArcGrid.Controls.Add(Me.tlbArch, 0, 0)
        Me.tableArcGrid.Controls.Add(Me.tabFamiglie, 1, 0)
        Me.tableArcGrid.Name = "tableArcGrid"
        '
        'spcArchivi
        '
        resources.ApplyResources(Me.spcArchivi, "spcArchivi")
        Me.spcArchivi.Name = "spcArchivi"
        '
        'spcArchivi.Panel1
        '
        Me.spcArchivi.Panel1.Controls.Add(Me.grdTipologie)
        '
        'spcArchivi.Panel2
        '
        Me.spcArchivi.Panel2.Controls.Add(Me.grdElementi)
        Me.spcArchivi.TabStop = False
        '
        'grdTipologie
        '
        Me.grdTipologie.AllowDrag = False
        Me.grdTipologie.AllowReorder = False
        Me.grdTipologie.AllowUserToAddRows = False
        Me.grdTipologie.AllowUserToDeleteRows = False
        Me.grdTipologie.AllowUserToResizeColumns = False
        Me.grdTipologie.AllowUserToResizeRows = False
        Me.grdTipologie.AutoEdit = True
        Me.grdTipologie.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdTipologie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTipologie.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTipoMateriale, Me.colCodMarca, Me.colCodGruppo, Me.colFamiglia})
        resources.ApplyResources(Me.grdTipologie, "grdTipologie")
        Me.grdTipologie.GrayOnDisable = True
        Me.grdTipologie.IniName = ""
        Me.grdTipologie.IniSection = ""
        Me.grdTipologie.MultiSelect = False
        Me.grdTipologie.Name = "grdTipologie"
        Me.grdTipologie.PaintOnlySelected = False
        Me.grdTipologie.ReadOnly = True
        Me.grdTipologie.RowHeadersVisible = False
        Me.grdTipologie.RowsHeaderColumn = CType(resources.GetObject("grdTipologie.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdTipologie.RowsHeaderColumnImage = CType(resources.GetObject("grdTipologie.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdTipologie.RowsHeaderColumnTip = CType(resources.GetObject("grdTipologie.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdTipologie.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdTipologie.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdTipologie.SaveColumnsWidth = False
        '
        'colTipoMateriale
        '
        Me.colTipoMateriale.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.colTipoMateriale, "colTipoMateriale")
        Me.colTipoMateriale.Name = "colTipoMateriale"
        Me.colTipoMateriale.ReadOnly = True
        Me.colTipoMateriale.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCodMarca
        '
        resources.ApplyResources(Me.colCodMarca, "colCodMarca")
        Me.colCodMarca.Name = "colCodMarca"
        Me.colCodMarca.ReadOnly = True
        '
        'colCodGruppo
        '
        resources.ApplyResources(Me.colCodGruppo, "colCodGruppo")
        Me.colCodGruppo.Name = "colCodGruppo"
        Me.colCodGruppo.ReadOnly = True
        '
        'colFamiglia
        '
        resources.ApplyResources(Me.colFamiglia, "colFamiglia")
        Me.colFamiglia.Name = "colFamiglia"
        Me.colFamiglia.ReadOnly = True
        '
        'grdElementi
        '
        Me.grdElementi.AllowDrag = True
        Me.grdElementi.AllowReorder = False
        Me.grdElementi.AllowUserToAddRows = False
        Me.grdElementi.AllowUserToDeleteRows = False
        Me.grdElementi.AllowUserToResizeRows = False
        Me.grdElementi.AutoEdit = True
        Me.grdElementi.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdElementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdElementi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colArcTipol, Me.colArcCodice, Me.colArcDescr, Me.colArcSpess, Me.colArcMV, Me.colArcRV, Me.colArcCT, Me.colArcHBugna, Me.colArcPassoMin, Me.colArcPassoMax, Me.colArcPassoStep, Me.colArcNorme})
        resources.ApplyResources(Me.grdElementi, "grdElementi")
        Me.grdElementi.GrayOnDisable = True
        Me.grdElementi.IniName = ""
        Me.grdElementi.IniSection = ""
        Me.grdElementi.MultiSelect = False
        Me.grdElementi.Name = "grdElementi"
        Me.grdElementi.PaintOnlySelected = False
        Me.grdElementi.ReadOnly = True
        Me.grdElementi.RowHeadersVisible = False
        Me.grdElementi.RowsHeaderColumn = CType(resources.GetObject("grdElementi.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdElementi.RowsHeaderColumnImage = CType(resources.GetObject("grdElementi.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdElementi.RowsHeaderColumnTip = CType(resources.GetObject("grdElementi.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdElementi.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdElementi.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdElementi.SaveColumnsWidth = False
        Me.grdElementi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colArcTipol
        '
        resources.ApplyResources(Me.colArcTipol, "colArcTipol")
        Me.colArcTipol.Name = "colArcTipol"
        Me.colArcTipol.ReadOnly = True
        Me.colArcTipol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colArcCodice
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colArcCodice.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.colArcCodice, "colArcCodice")
        Me.colArcCodice.Name = "colArcCodice"
        Me.colArcCodice.ReadOnly = True
        '
        'colArcDescr
        '
        resources.ApplyResources(Me.colArcDescr, "colArcDescr")
        Me.colArcDescr.Name = "colArcDescr"
        Me.colArcDescr.ReadOnly = True
        '
        'colArcSpess
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcSpess.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.colArcSpess, "colArcSpess")
        Me.colArcSpess.Name = "colArcSpess"
        Me.colArcSpess.ReadOnly = True
        '
        'colArcMV
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcMV.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.colArcMV, "colArcMV")
        Me.colArcMV.Name = "colArcMV"
        Me.colArcMV.ReadOnly = True
        '
        'colArcRV
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcRV.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.colArcRV, "colArcRV")
        Me.colArcRV.Name = "colArcRV"
        Me.colArcRV.ReadOnly = True
        '
        'colArcCT
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcCT.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colArcCT, "colArcCT")
        Me.colArcCT.Name = "colArcCT"
        Me.colArcCT.ReadOnly = True
        '
        'colArcHBugna
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcHBugna.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.colArcHBugna, "colArcHBugna")
        Me.colArcHBugna.Name = "colArcHBugna"
        Me.colArcHBugna.ReadOnly = True
        '
        'colArcPassoMin
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcPassoMin.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.colArcPassoMin, "colArcPassoMin")
        Me.colArcPassoMin.Name = "colArcPassoMin"
        Me.colArcPassoMin.ReadOnly = True
        '
        'colArcPassoMax
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcPassoMax.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.colArcPassoMax, "colArcPassoMax")
        Me.colArcPassoMax.Name = "colArcPassoMax"
        Me.colArcPassoMax.ReadOnly = True
        '
        'colArcPassoStep
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colArcPassoStep.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.colArcPassoStep, "colArcPassoStep")
        Me.colArcPassoStep.Name = "colArcPassoStep"
        Me.colArcPassoStep.ReadOnly = True
        '
        'colArcNorme
        '
        resources.ApplyResources(Me.colArcNorme, "colArcNorme")
        Me.colArcNorme.Name = "colArcNorme"
        Me.colArcNorme.ReadOnly = True
        '
        'tlbArch
        '
        resources.ApplyResources(Me.tlbArch, "tlbArch")
        Me.tlbArch.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlbArch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdValvano, Me.cmdUtente, Me.cmdPreferiti})
        Me.tlbArch.Name = "tlbArch"
        Me.tableArcGrid.SetRowSpan(Me.tlbArch, 2)
        '
        'cmdValvano
        '
        Me.cmdValvano.Checked = True
        Me.cmdValvano.CheckOnClick = True
        Me.cmdValvano.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmdValvano.Image = My.Resources.folder_red_open
        resources.ApplyResources(Me.cmdValvano, "cmdValvano")
        Me.cmdValvano.Name = "cmdValvano"
        Me.cmdValvano.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'cmdUtente
        '
        Me.cmdUtente.CheckOnClick = True
        Me.cmdUtente.Image = My.Resources.folder_green
        resources.ApplyResources(Me.cmdUtente, "cmdUtente")
        Me.cmdUtente.Name = "cmdUtente"
        Me.cmdUtente.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'cmdPreferiti
        '
        Me.cmdPreferiti.CheckOnClick = True
        Me.cmdPreferiti.Image = My.Resources.folder_fav
        resources.ApplyResources(Me.cmdPreferiti, "cmdPreferiti")
        Me.cmdPreferiti.Name = "cmdPreferiti"
        Me.cmdPreferiti.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        '
        'tabFamiglie
        '
        Me.tabFamiglie.Controls.Add(Me.TabPage1)
        Me.tabFamiglie.Controls.Add(Me.TabPage2)
        Me.tabFamiglie.Controls.Add(Me.TabPage3)
        Me.tabFamiglie.Controls.Add(Me.TabPage4)
        Me.tabFamiglie.Controls.Add(Me.TabPage5)
        Me.tabFamiglie.Controls.Add(Me.TabPage6)
        Me.tabFamiglie.Controls.Add(Me.TabPage7)
        Me.tabFamiglie.Controls.Add(Me.TabPage8)
        Me.tabFamiglie.Controls.Add(Me.tbPgIntercapedini)
        resources.ApplyResources(Me.tabFamiglie, "tabFamiglie")
        Me.tabFamiglie.Name = "tabFamiglie"
        Me.tabFamiglie.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'tbPgIntercapedini
        '
        resources.ApplyResources(Me.tbPgIntercapedini, "tbPgIntercapedini")
        Me.tbPgIntercapedini.Name = "tbPgIntercapedini"
        Me.tbPgIntercapedini.UseVisualStyleBackColor = True
        '
        'mnuPrefArc
        '
        Me.mnuPrefArc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrefAdd, Me.mnuPrefDel})
        Me.mnuPrefArc.Name = "mnuPop"
        resources.ApplyResources(Me.mnuPrefArc, "mnuPrefArc")
        '
        'mnuPrefAdd
        '
        Me.mnuPrefAdd.Name = "mnuPrefAdd"
        resources.ApplyResources(Me.mnuPrefAdd, "mnuPrefAdd")
        '
        'mnuPrefDel
        '
        Me.mnuPrefDel.Name = "mnuPrefDel"
        resources.ApplyResources(Me.mnuPrefDel, "mnuPrefDel")
        '
        'ctlArchMater
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.tableArcGrid)
        Me.Name = "ctlArchMater"
        Me.tableArcGrid.ResumeLayout(False)
        Me.tableArcGrid.PerformLayout()
        Me.spcArchivi.Panel1.ResumeLayout(False)
        Me.spcArchivi.Panel2.ResumeLayout(False)
        Me.spcArchivi.ResumeLayout(False)
        CType(Me.grdTipologie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlbArch.ResumeLayout(False)
        Me.tlbArch.PerformLayout()
        Me.tabFamiglie.ResumeLayout(False)
        Me.mnuPrefArc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcArchivi As System.Windows.Forms.SplitContainer
    Friend WithEvents grdTipologie As Valvano.ECGrid.UecDataGridView
    Friend WithEvents grdElementi As Valvano.ECGrid.UecDataGridView
    Friend WithEvents tabFamiglie As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tbPgIntercapedini As System.Windows.Forms.TabPage
    Friend WithEvents tlbArch As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdValvano As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdUtente As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPreferiti As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuPrefArc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPrefAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrefDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colSpessore As Valvano.ECGrid.UecDataGridViewColumn
    Friend WithEvents tableArcGrid As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colArcTipol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcCodice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcSpess As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcMV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcCT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcHBugna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcPassoMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcPassoMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcPassoStep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colArcNorme As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTipoMateriale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCodMarca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCodGruppo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFamiglia As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
End Namespace

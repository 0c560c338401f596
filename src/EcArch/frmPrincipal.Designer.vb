Namespace EcArch
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits ECTemplate.ECMDIChild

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

    'Richiesto da Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Windows Form Designer
    'Può essere modificata in Windows Form Designer.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvGruppi = New Valvano.ECGrid.UecDataGridView()
        Me.dgvElementi = New Valvano.ECGrid.UecDataGridView()
        Me.objContMenuScelta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaIsolanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScegliIsolanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuGruppoTermico = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SìToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScegliElementoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvElementi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objContMenuScelta.SuspendLayout()
        Me.objMenuGruppoTermico.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvGruppi)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvElementi)
        '
        'dgvGruppi
        '
        Me.dgvGruppi.AllowDrag = False
        Me.dgvGruppi.AllowReorder = False
        Me.dgvGruppi.AllowUserToAddRows = False
        Me.dgvGruppi.AllowUserToResizeRows = False
        Me.dgvGruppi.AutoEdit = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGruppi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvGruppi, "dgvGruppi")
        Me.dgvGruppi.GrayOnDisable = True
        Me.dgvGruppi.IniName = ""
        Me.dgvGruppi.IniSection = ""
        Me.dgvGruppi.MultiSelect = False
        Me.dgvGruppi.Name = "dgvGruppi"
        Me.dgvGruppi.PaintOnlySelected = True
        Me.dgvGruppi.RowsHeaderColumn = CType(resources.GetObject("dgvGruppi.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvGruppi.RowsHeaderColumnImage = CType(resources.GetObject("dgvGruppi.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvGruppi.RowsHeaderColumnTip = CType(resources.GetObject("dgvGruppi.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvGruppi.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvGruppi.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvGruppi.SaveColumnsWidth = True
        Me.dgvGruppi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'dgvElementi
        '
        Me.dgvElementi.AllowDrag = False
        Me.dgvElementi.AllowReorder = False
        Me.dgvElementi.AllowUserToAddRows = False
        Me.dgvElementi.AllowUserToResizeRows = False
        Me.dgvElementi.AutoEdit = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvElementi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvElementi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvElementi, "dgvElementi")
        Me.dgvElementi.GrayOnDisable = True
        Me.dgvElementi.IniName = ""
        Me.dgvElementi.IniSection = ""
        Me.dgvElementi.MultiSelect = False
        Me.dgvElementi.Name = "dgvElementi"
        Me.dgvElementi.PaintOnlySelected = True
        Me.dgvElementi.RowsHeaderColumn = CType(resources.GetObject("dgvElementi.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvElementi.RowsHeaderColumnImage = CType(resources.GetObject("dgvElementi.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvElementi.RowsHeaderColumnTip = CType(resources.GetObject("dgvElementi.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvElementi.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvElementi.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvElementi.SaveColumnsWidth = True
        Me.dgvElementi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'objContMenuScelta
        '
        Me.objContMenuScelta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaIsolanteToolStripMenuItem, Me.ScegliIsolanteToolStripMenuItem})
        Me.objContMenuScelta.Name = "objContMenuPannelli"
        resources.ApplyResources(Me.objContMenuScelta, "objContMenuScelta")
        '
        'EliminaIsolanteToolStripMenuItem
        '
        Me.EliminaIsolanteToolStripMenuItem.Name = "EliminaIsolanteToolStripMenuItem"
        resources.ApplyResources(Me.EliminaIsolanteToolStripMenuItem, "EliminaIsolanteToolStripMenuItem")
        '
        'ScegliIsolanteToolStripMenuItem
        '
        Me.ScegliIsolanteToolStripMenuItem.Name = "ScegliIsolanteToolStripMenuItem"
        resources.ApplyResources(Me.ScegliIsolanteToolStripMenuItem, "ScegliIsolanteToolStripMenuItem")
        '
        'objMenuGruppoTermico
        '
        Me.objMenuGruppoTermico.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SìToolStripMenuItem, Me.NoToolStripMenuItem, Me.ToolStripSeparator1, Me.ScegliElementoToolStripMenuItem})
        Me.objMenuGruppoTermico.Name = "objMenuGruppoTermico"
        resources.ApplyResources(Me.objMenuGruppoTermico, "objMenuGruppoTermico")
        '
        'SìToolStripMenuItem
        '
        Me.SìToolStripMenuItem.Name = "SìToolStripMenuItem"
        resources.ApplyResources(Me.SìToolStripMenuItem, "SìToolStripMenuItem")
        '
        'NoToolStripMenuItem
        '
        Me.NoToolStripMenuItem.Name = "NoToolStripMenuItem"
        resources.ApplyResources(Me.NoToolStripMenuItem, "NoToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ScegliElementoToolStripMenuItem
        '
        Me.ScegliElementoToolStripMenuItem.Name = "ScegliElementoToolStripMenuItem"
        resources.ApplyResources(Me.ScegliElementoToolStripMenuItem, "ScegliElementoToolStripMenuItem")
        '
        'frmPrincipal
        '
        Me.AllowEndUserDocking = False
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CloseButton = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.DockAreas = CType(((((ECDocking.DockAreas.Right Or ECDocking.DockAreas.Left) _
            Or ECDocking.DockAreas.Top) _
            Or ECDocking.DockAreas.Bottom) _
            Or ECDocking.DockAreas.Document), ECDocking.DockAreas)
        Me.KeyPreview = True
        Me.Name = "frmPrincipal"
        Me.ShowButtons = False
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvElementi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objContMenuScelta.ResumeLayout(False)
        Me.objMenuGruppoTermico.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#Region "Dichiarazione Variabili Oggetto"

    '---------------------------------------------
    ' Dichiarazione variabili oggetto
    '---------------------------------------------
    Friend WithEvents objContMenuScelta As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EliminaIsolanteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScegliIsolanteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuGruppoTermico As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SìToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScegliElementoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvElementi As Valvano.ECGrid.UecDataGridView
    Friend WithEvents dgvGruppi As Valvano.ECGrid.UecDataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
#End Region


End Class
End Namespace

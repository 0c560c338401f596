Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchemi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchemi))
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grdSchemi = New Valvano.ECGrid.UecDataGridView()
        Me.colNome = New Valvano.ECGrid.UecDataGridViewColumn()
        Me.colPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RibbonPanel1.SuspendLayout()
        CType(Me.grdSchemi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.cmdRemove)
        Me.RibbonPanel1.Controls.Add(Me.cmdAnnulla)
        Me.RibbonPanel1.Controls.Add(Me.cmdAdd)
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
        'cmdRemove
        '
        resources.ApplyResources(Me.cmdRemove, "cmdRemove")
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'cmdAdd
        '
        resources.ApplyResources(Me.cmdAdd, "cmdAdd")
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        '
        'grdSchemi
        '
        Me.grdSchemi.AllowDrag = False
        Me.grdSchemi.AllowReorder = False
        Me.grdSchemi.AllowUserToAddRows = False
        Me.grdSchemi.AllowUserToDeleteRows = False
        Me.grdSchemi.AllowUserToResizeColumns = False
        Me.grdSchemi.AllowUserToResizeRows = False
        Me.grdSchemi.AutoEdit = False
        Me.grdSchemi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSchemi.ColumnHeadersVisible = False
        Me.grdSchemi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNome, Me.colPath})
        resources.ApplyResources(Me.grdSchemi, "grdSchemi")
        Me.grdSchemi.GrayOnDisable = True
        Me.grdSchemi.IniName = ""
        Me.grdSchemi.IniSection = ""
        Me.grdSchemi.MultiSelect = False
        Me.grdSchemi.Name = "grdSchemi"
        Me.grdSchemi.PaintOnlySelected = False
        Me.grdSchemi.ReadOnly = True
        Me.grdSchemi.RowsHeaderColumn = CType(resources.GetObject("grdSchemi.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdSchemi.RowsHeaderColumnImage = CType(resources.GetObject("grdSchemi.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdSchemi.RowsHeaderColumnTip = CType(resources.GetObject("grdSchemi.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdSchemi.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdSchemi.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdSchemi.SaveColumnsWidth = False
        Me.grdSchemi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colNome
        '
        Me.colNome.AutoDropDown = False
        Me.colNome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.colNome, "colNome")
        Me.colNome.Image = Nothing
        Me.colNome.ImageAlignment = Valvano.ECGrid.UecDataGridViewColumn.ColumnHeaderImageAlign.MiddleLeft
        Me.colNome.Name = "colNome"
        Me.colNome.ReadOnly = True
        Me.colNome.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colNome.Sorted = Valvano.ECGrid.UecDataGridViewColumn.UecDataGridViewColumnSortMode.NotSorted
        Me.colNome.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colPath
        '
        resources.ApplyResources(Me.colPath, "colPath")
        Me.colPath.Name = "colPath"
        Me.colPath.ReadOnly = True
        '
        'frmSchemi
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.grdSchemi)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchemi"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.RibbonPanel1.ResumeLayout(False)
        CType(Me.grdSchemi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grdSchemi As Valvano.ECGrid.UecDataGridView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents colNome As Valvano.ECGrid.UecDataGridViewColumn
    Friend WithEvents colPath As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace

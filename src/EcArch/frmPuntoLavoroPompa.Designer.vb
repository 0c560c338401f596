Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPuntoLavoroPompa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPuntoLavoroPompa))
        Me.GraphControl = New ZedGraph.ZedGraphControl
        Me.dgvCoeff = New Valvano.ECGrid.UecDataGridView
        Me.dgvPunti = New Valvano.ECGrid.UecDataGridView
        Me.dgvCurve = New Valvano.ECGrid.UecDataGridView
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnEsci = New System.Windows.Forms.Button
        CType(Me.dgvCoeff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPunti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GraphControl
        '
        resources.ApplyResources(Me.GraphControl, "GraphControl")
        Me.GraphControl.Name = "GraphControl"
        Me.GraphControl.ScrollGrace = 0
        Me.GraphControl.ScrollMaxX = 0
        Me.GraphControl.ScrollMaxY = 0
        Me.GraphControl.ScrollMaxY2 = 0
        Me.GraphControl.ScrollMinX = 0
        Me.GraphControl.ScrollMinY = 0
        Me.GraphControl.ScrollMinY2 = 0
        '
        'dgvCoeff
        '
        Me.dgvCoeff.AllowDrag = False
        Me.dgvCoeff.AllowReorder = False
        Me.dgvCoeff.AllowUserToAddRows = False
        Me.dgvCoeff.AllowUserToDeleteRows = False
        Me.dgvCoeff.AllowUserToResizeRows = False
        Me.dgvCoeff.AutoEdit = True
        Me.dgvCoeff.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCoeff.GrayOnDisable = True
        Me.dgvCoeff.IniName = ""
        Me.dgvCoeff.IniSection = ""
        resources.ApplyResources(Me.dgvCoeff, "dgvCoeff")
        Me.dgvCoeff.Name = "dgvCoeff"
        Me.dgvCoeff.PaintOnlySelected = False
        Me.dgvCoeff.RowHeadersVisible = False
        Me.dgvCoeff.RowsHeaderColumn = CType(resources.GetObject("dgvCoeff.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvCoeff.RowsHeaderColumnImage = CType(resources.GetObject("dgvCoeff.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvCoeff.RowsHeaderColumnTip = CType(resources.GetObject("dgvCoeff.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvCoeff.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCoeff.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCoeff.SaveColumnsWidth = False
        Me.dgvCoeff.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'dgvPunti
        '
        Me.dgvPunti.AllowDrag = False
        Me.dgvPunti.AllowReorder = False
        Me.dgvPunti.AllowUserToAddRows = False
        Me.dgvPunti.AllowUserToDeleteRows = False
        Me.dgvPunti.AllowUserToResizeRows = False
        Me.dgvPunti.AutoEdit = True
        Me.dgvPunti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPunti.GrayOnDisable = True
        Me.dgvPunti.IniName = ""
        Me.dgvPunti.IniSection = ""
        resources.ApplyResources(Me.dgvPunti, "dgvPunti")
        Me.dgvPunti.Name = "dgvPunti"
        Me.dgvPunti.PaintOnlySelected = False
        Me.dgvPunti.RowHeadersVisible = False
        Me.dgvPunti.RowsHeaderColumn = CType(resources.GetObject("dgvPunti.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvPunti.RowsHeaderColumnImage = CType(resources.GetObject("dgvPunti.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvPunti.RowsHeaderColumnTip = CType(resources.GetObject("dgvPunti.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvPunti.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvPunti.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvPunti.SaveColumnsWidth = False
        Me.dgvPunti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'dgvCurve
        '
        Me.dgvCurve.AllowDrag = False
        Me.dgvCurve.AllowReorder = False
        Me.dgvCurve.AllowUserToAddRows = False
        Me.dgvCurve.AllowUserToDeleteRows = False
        Me.dgvCurve.AllowUserToResizeRows = False
        Me.dgvCurve.AutoEdit = True
        Me.dgvCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCurve.GrayOnDisable = True
        Me.dgvCurve.IniName = ""
        Me.dgvCurve.IniSection = ""
        resources.ApplyResources(Me.dgvCurve, "dgvCurve")
        Me.dgvCurve.Name = "dgvCurve"
        Me.dgvCurve.PaintOnlySelected = False
        Me.dgvCurve.RowHeadersVisible = False
        Me.dgvCurve.RowsHeaderColumn = CType(resources.GetObject("dgvCurve.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvCurve.RowsHeaderColumnImage = CType(resources.GetObject("dgvCurve.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvCurve.RowsHeaderColumnTip = CType(resources.GetObject("dgvCurve.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvCurve.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCurve.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCurve.SaveColumnsWidth = False
        Me.dgvCurve.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.Label2)
        Me.RibbonPanel1.Controls.Add(Me.Label1)
        Me.RibbonPanel1.Controls.Add(Me.Panel2)
        Me.RibbonPanel1.Controls.Add(Me.Panel1)
        Me.RibbonPanel1.Controls.Add(Me.btnEsci)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.ExternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.RibbonPanel1.InternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.RibbonPanel1.LowerBottomColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.LowerTopColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Opacity = CType(255, Byte)
        Me.RibbonPanel1.ShowEllipsed = True
        Me.RibbonPanel1.Speed = 8
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Red
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnEsci
        '
        resources.ApplyResources(Me.btnEsci, "btnEsci")
        Me.btnEsci.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEsci.Name = "btnEsci"
        '
        'frmPuntoLavoroPompa
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GraphControl)
        Me.Controls.Add(Me.dgvCoeff)
        Me.Controls.Add(Me.dgvPunti)
        Me.Controls.Add(Me.dgvCurve)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPuntoLavoroPompa"
        Me.ShowInTaskbar = False
        CType(Me.dgvCoeff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPunti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents btnEsci As System.Windows.Forms.Button
    Friend WithEvents GraphControl As ZedGraph.ZedGraphControl
    Friend WithEvents dgvCurve As Valvano.ECGrid.UecDataGridView
    Friend WithEvents dgvCoeff As Valvano.ECGrid.UecDataGridView
    Friend WithEvents dgvPunti As Valvano.ECGrid.UecDataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace

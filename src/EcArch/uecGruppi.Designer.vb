Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uecGruppi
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uecGruppi))
        Me.dgvGruppi = New Valvano.ECGrid.UecDataGridView
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvGruppi
        '
        Me.dgvGruppi.AllowDrag = False
        Me.dgvGruppi.AllowReorder = False
        Me.dgvGruppi.AllowUserToAddRows = False
        Me.dgvGruppi.AllowUserToDeleteRows = False
        Me.dgvGruppi.AllowUserToResizeRows = False
        Me.dgvGruppi.AutoEdit = False
        Me.dgvGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGruppi.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGruppi.GrayOnDisable = True
        Me.dgvGruppi.IniName = ""
        Me.dgvGruppi.IniSection = ""
        resources.ApplyResources(Me.dgvGruppi, "dgvGruppi")
        Me.dgvGruppi.MultiSelect = False
        Me.dgvGruppi.Name = "dgvGruppi"
        Me.dgvGruppi.PaintOnlySelected = True
        Me.dgvGruppi.ReadOnly = True
        Me.dgvGruppi.RowHeadersVisible = False
        Me.dgvGruppi.RowsHeaderColumn = CType(resources.GetObject("dgvGruppi.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.dgvGruppi.RowsHeaderColumnImage = CType(resources.GetObject("dgvGruppi.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.dgvGruppi.RowsHeaderColumnTip = CType(resources.GetObject("dgvGruppi.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.dgvGruppi.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvGruppi.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvGruppi.SaveColumnsWidth = False
        Me.dgvGruppi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'uecGruppi
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvGruppi)
        Me.Name = "uecGruppi"
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvGruppi As Valvano.ECGrid.UecDataGridView

End Class
End Namespace

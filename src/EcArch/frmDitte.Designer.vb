Imports ECControlsLib

Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
Partial Friend Class frmDitte
#Region "Metodi generati da Progettazione Windows Form"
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDitte))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvGruppi = New Valvano.ECGrid.UecDataGridView()
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvGruppi
        '
        resources.ApplyResources(Me.dgvGruppi, "dgvGruppi")
        Me.dgvGruppi.AllowDrag = False
        Me.dgvGruppi.AllowReorder = False
        Me.dgvGruppi.AllowUserToAddRows = False
        Me.dgvGruppi.AllowUserToResizeRows = False
        Me.dgvGruppi.AutoEdit = True
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGruppi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.dgvGruppi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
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
        'frmDitte
        '
        resources.ApplyResources(Me, "$this")
        Me.AllowEndUserDocking = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CloseButton = False
        Me.Controls.Add(Me.dgvGruppi)
        Me.Name = "frmDitte"
        Me.ShowButtons = False
        CType(Me.dgvGruppi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvGruppi As Valvano.ECGrid.UecDataGridView

#End Region
End Class
End Namespace

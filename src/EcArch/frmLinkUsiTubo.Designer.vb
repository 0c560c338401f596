Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLinkUsiTubo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLinkUsiTubo))
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.dgvUtilizzi = New System.Windows.Forms.DataGridView
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colSimbolo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Codice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RibbonPanel1.SuspendLayout()
        CType(Me.dgvUtilizzi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonPanel1
        '
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.Cancel_Button)
        Me.RibbonPanel1.Controls.Add(Me.OK_Button)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Opacity = 255
        Me.RibbonPanel1.Speed = 8
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'dgvUtilizzi
        '
        resources.ApplyResources(Me.dgvUtilizzi, "dgvUtilizzi")
        Me.dgvUtilizzi.AllowUserToAddRows = False
        Me.dgvUtilizzi.AllowUserToDeleteRows = False
        Me.dgvUtilizzi.AllowUserToResizeRows = False
        Me.dgvUtilizzi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUtilizzi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colSimbolo, Me.colDescr, Me.Codice})
        Me.dgvUtilizzi.Name = "dgvUtilizzi"
        Me.dgvUtilizzi.RowHeadersVisible = False
        '
        'colCheck
        '
        resources.ApplyResources(Me.colCheck, "colCheck")
        Me.colCheck.Name = "colCheck"
        '
        'colSimbolo
        '
        resources.ApplyResources(Me.colSimbolo, "colSimbolo")
        Me.colSimbolo.Name = "colSimbolo"
        Me.colSimbolo.ReadOnly = True
        '
        'colDescr
        '
        resources.ApplyResources(Me.colDescr, "colDescr")
        Me.colDescr.Name = "colDescr"
        Me.colDescr.ReadOnly = True
        '
        'Codice
        '
        resources.ApplyResources(Me.Codice, "Codice")
        Me.Codice.Name = "Codice"
        Me.Codice.ReadOnly = True
        '
        'frmLinkUsiTubo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvUtilizzi)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLinkUsiTubo"
        Me.ShowInTaskbar = False
        Me.RibbonPanel1.ResumeLayout(False)
        CType(Me.dgvUtilizzi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents dgvUtilizzi As System.Windows.Forms.DataGridView
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colSimbolo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Codice As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace

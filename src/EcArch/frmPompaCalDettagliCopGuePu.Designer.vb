Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPompaCalDettagliCopGuePu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPompaCalDettagliCopGuePu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.RibbonPanel2 = New EcRibbonStyle.RibbonPanel()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboTipoIndicatore = New Valvano.uecText()
        Me.dgvDati = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTipInfo = New Valvano.ctlEcStandardTooltip(Me.components)
        Me.RibbonPanel2.SuspendLayout()
        Me.tableMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonPanel2
        '
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel2.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel2.Controls.Add(Me.cmdOk)
        Me.RibbonPanel2.ExternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.RibbonPanel2.InternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.RibbonPanel2.LowerBottomColor = System.Drawing.Color.Empty
        Me.RibbonPanel2.LowerTopColor = System.Drawing.Color.Empty
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Opacity = 255
        Me.RibbonPanel2.ShowEllipsed = True
        Me.RibbonPanel2.Speed = 8
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'tableMain
        '
        resources.ApplyResources(Me.tableMain, "tableMain")
        Me.tableMain.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tableMain.Controls.Add(Me.dgvDati, 1, 2)
        Me.tableMain.Controls.Add(Me.Label1, 1, 1)
        Me.tableMain.Controls.Add(Me.Label2, 0, 2)
        Me.tableMain.Name = "tableMain"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.tableMain.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboTipoIndicatore, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cboTipoIndicatore
        '
        resources.ApplyResources(Me.cboTipoIndicatore, "cboTipoIndicatore")
        Me.cboTipoIndicatore.Alarm = False
        Me.cboTipoIndicatore.AutoSizeMode = False
        Me.cboTipoIndicatore.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoIndicatore.BorderColor = System.Drawing.Color.Black
        Me.cboTipoIndicatore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cboTipoIndicatore.ComboSql = Nothing
        Me.cboTipoIndicatore.CommandType = Valvano.uecText.eCmdType.Combo
        Me.cboTipoIndicatore.ControlType = Valvano.uecText.eTxtType.Combo
        Me.cboTipoIndicatore.CustomComboCtrl = Nothing
        Me.cboTipoIndicatore.DisplayValue = Nothing
        Me.cboTipoIndicatore.DroppedDown = False
        Me.cboTipoIndicatore.HighLightedBorderColor = System.Drawing.Color.Black
        Me.cboTipoIndicatore.Image = Nothing
        Me.cboTipoIndicatore.MaxDropDownItems = 10
        Me.cboTipoIndicatore.MaxLength = 32767
        Me.cboTipoIndicatore.MaxValue = 0!
        Me.cboTipoIndicatore.MinValue = 0!
        Me.cboTipoIndicatore.Name = "cboTipoIndicatore"
        Me.cboTipoIndicatore.ReadOnly = False
        Me.cboTipoIndicatore.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.cboTipoIndicatore.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoIndicatore.ReadWrite = True
        Me.cboTipoIndicatore.SelectedIndex = -1
        Me.cboTipoIndicatore.SelectedValue = Nothing
        Me.cboTipoIndicatore.SelectionStart = 0
        Me.cboTipoIndicatore.SubstCR = Valvano.uecText.eSubstCR.CrLf
        Me.cboTipoIndicatore.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cboTipoIndicatore.TextD = 0R
        Me.cboTipoIndicatore.TextL = CType(0, Long)
        '
        'dgvDati
        '
        resources.ApplyResources(Me.dgvDati, "dgvDati")
        Me.dgvDati.AllowUserToAddRows = False
        Me.dgvDati.AllowUserToDeleteRows = False
        Me.dgvDati.AllowUserToResizeColumns = False
        Me.dgvDati.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDati.Name = "dgvDati"
        Me.dgvDati.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDati.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDati.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvDati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTipInfo.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTipInfo.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'ToolTipInfo
        '
        Me.ToolTipInfo.AutoPopDelay = 32000
        Me.ToolTipInfo.InitialDelay = 500
        Me.ToolTipInfo.IsBalloon = True
        Me.ToolTipInfo.ReshowDelay = 100
        Me.ToolTipInfo.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        resources.ApplyResources(Me.ToolTipInfo, "ToolTipInfo")
        '
        'frmPompaCalDettagliCopGuePu
        '
        Me.AcceptButton = Me.cmdOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tableMain)
        Me.Controls.Add(Me.RibbonPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPompaCalDettagliCopGuePu"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.RibbonPanel2.ResumeLayout(False)
        Me.tableMain.ResumeLayout(False)
        Me.tableMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgvDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents RibbonPanel2 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvDati As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTipInfo As Valvano.ctlEcStandardTooltip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboTipoIndicatore As Valvano.uecText
End Class
End Namespace

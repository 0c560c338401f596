Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDettagliGruppo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDettagliGruppo))
        Me.cmdDeleteImage = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmdDeleteScheda = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtImage = New Valvano.uecText
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlScheda = New System.Windows.Forms.Panel
        Me.cmdShowScheda = New System.Windows.Forms.Button
        Me.txtScheda = New Valvano.uecText
        Me.txtDataAgg = New Valvano.uecText
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlDitta = New System.Windows.Forms.Panel
        Me.txtDitta = New Valvano.uecText
        Me.grdDati = New Valvano.ECGrid.UecDataGridView
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel
        Me.pnlArrows = New System.Windows.Forms.Panel
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlScheda.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlDitta.SuspendLayout()
        CType(Me.grdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanel1.SuspendLayout()
        Me.pnlArrows.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDeleteImage
        '
        resources.ApplyResources(Me.cmdDeleteImage, "cmdDeleteImage")
        Me.cmdDeleteImage.Image = My.Resources.Delete16
        Me.cmdDeleteImage.Name = "cmdDeleteImage"
        Me.cmdDeleteImage.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'picImage
        '
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.picImage, "picImage")
        Me.picImage.Name = "picImage"
        Me.picImage.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmdDeleteScheda
        '
        resources.ApplyResources(Me.cmdDeleteScheda, "cmdDeleteScheda")
        Me.cmdDeleteScheda.Image = My.Resources.Delete16
        Me.cmdDeleteScheda.Name = "cmdDeleteScheda"
        Me.cmdDeleteScheda.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtImage)
        Me.GroupBox1.Controls.Add(Me.cmdDeleteImage)
        Me.GroupBox1.Controls.Add(Me.picImage)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtImage
        '
        Me.txtImage.Alarm = False
        Me.txtImage.AutoSizeMode = False
        Me.txtImage.BackColor = System.Drawing.SystemColors.Window
        Me.txtImage.BorderColor = System.Drawing.Color.Black
        Me.txtImage.ComboSql = Nothing
        Me.txtImage.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtImage.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtImage.CustomComboCtrl = Nothing
        Me.txtImage.DisplayValue = Nothing
        Me.txtImage.DroppedDown = False
        resources.ApplyResources(Me.txtImage, "txtImage")
        Me.txtImage.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtImage.Image = My.Resources.apri16
        Me.txtImage.MaxDropDownItems = 1
        Me.txtImage.MaxLength = 255
        Me.txtImage.MaxValue = 0.0!
        Me.txtImage.MinValue = 0.0!
        Me.txtImage.Name = "txtImage"
        Me.txtImage.ReadOnly = True
        Me.txtImage.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtImage.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtImage.ReadWrite = False
        Me.txtImage.SelectedIndex = -1
        Me.txtImage.SelectedValue = Nothing
        Me.txtImage.SelectionStart = 0
        Me.txtImage.SubstCR = Valvano.uecText.eSubstCR.Spazio
        Me.txtImage.TabStop = False
        Me.txtImage.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtImage.TextD = 0
        Me.txtImage.TextFormat = ""
        Me.txtImage.TextL = CType(0, Long)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlScheda)
        Me.GroupBox2.Controls.Add(Me.txtDataAgg)
        Me.GroupBox2.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'pnlScheda
        '
        Me.pnlScheda.Controls.Add(Me.cmdShowScheda)
        Me.pnlScheda.Controls.Add(Me.txtScheda)
        Me.pnlScheda.Controls.Add(Me.cmdDeleteScheda)
        Me.pnlScheda.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.pnlScheda, "pnlScheda")
        Me.pnlScheda.Name = "pnlScheda"
        '
        'cmdShowScheda
        '
        resources.ApplyResources(Me.cmdShowScheda, "cmdShowScheda")
        Me.cmdShowScheda.Image = My.Resources.btnScheda
        Me.cmdShowScheda.Name = "cmdShowScheda"
        Me.cmdShowScheda.UseVisualStyleBackColor = True
        '
        'txtScheda
        '
        Me.txtScheda.Alarm = False
        Me.txtScheda.AutoSizeMode = False
        Me.txtScheda.BackColor = System.Drawing.SystemColors.Window
        Me.txtScheda.BorderColor = System.Drawing.Color.Black
        Me.txtScheda.ComboSql = Nothing
        Me.txtScheda.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtScheda.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtScheda.CustomComboCtrl = Nothing
        Me.txtScheda.DisplayValue = Nothing
        Me.txtScheda.DroppedDown = False
        resources.ApplyResources(Me.txtScheda, "txtScheda")
        Me.txtScheda.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtScheda.Image = My.Resources.apri16
        Me.txtScheda.MaxDropDownItems = 1
        Me.txtScheda.MaxLength = 255
        Me.txtScheda.MaxValue = 0.0!
        Me.txtScheda.MinValue = 0.0!
        Me.txtScheda.Name = "txtScheda"
        Me.txtScheda.ReadOnly = True
        Me.txtScheda.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtScheda.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScheda.ReadWrite = False
        Me.txtScheda.SelectedIndex = -1
        Me.txtScheda.SelectedValue = Nothing
        Me.txtScheda.SelectionStart = 0
        Me.txtScheda.SubstCR = Valvano.uecText.eSubstCR.Spazio
        Me.txtScheda.TabStop = False
        Me.txtScheda.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtScheda.TextD = 0
        Me.txtScheda.TextFormat = ""
        Me.txtScheda.TextL = CType(0, Long)
        '
        'txtDataAgg
        '
        Me.txtDataAgg.Alarm = False
        Me.txtDataAgg.AutoSizeMode = False
        Me.txtDataAgg.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataAgg.BorderColor = System.Drawing.Color.Black
        Me.txtDataAgg.ComboSql = Nothing
        Me.txtDataAgg.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtDataAgg.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtDataAgg.CustomComboCtrl = Nothing
        Me.txtDataAgg.DisplayValue = Nothing
        Me.txtDataAgg.DroppedDown = False
        resources.ApplyResources(Me.txtDataAgg, "txtDataAgg")
        Me.txtDataAgg.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtDataAgg.Image = My.Resources.btnAggiornatoAl
        Me.txtDataAgg.MaxDropDownItems = 1
        Me.txtDataAgg.MaxLength = 20
        Me.txtDataAgg.MaxValue = 0.0!
        Me.txtDataAgg.MinValue = 0.0!
        Me.txtDataAgg.Name = "txtDataAgg"
        Me.txtDataAgg.ReadOnly = True
        Me.txtDataAgg.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtDataAgg.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataAgg.ReadWrite = False
        Me.txtDataAgg.SelectedIndex = -1
        Me.txtDataAgg.SelectedValue = Nothing
        Me.txtDataAgg.SelectionStart = 0
        Me.txtDataAgg.SubstCR = Valvano.uecText.eSubstCR.Spazio
        Me.txtDataAgg.TabStop = False
        Me.txtDataAgg.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDataAgg.TextD = 0
        Me.txtDataAgg.TextFormat = ""
        Me.txtDataAgg.TextL = CType(0, Long)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDitta)
        Me.FlowLayoutPanel1.Controls.Add(Me.grdDati)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'pnlDitta
        '
        Me.pnlDitta.Controls.Add(Me.txtDitta)
        Me.pnlDitta.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.pnlDitta, "pnlDitta")
        Me.pnlDitta.Name = "pnlDitta"
        '
        'txtDitta
        '
        Me.txtDitta.Alarm = False
        Me.txtDitta.AutoSizeMode = False
        Me.txtDitta.BackColor = System.Drawing.SystemColors.Window
        Me.txtDitta.BorderColor = System.Drawing.Color.Black
        Me.txtDitta.ComboSql = Nothing
        Me.txtDitta.CommandType = Valvano.uecText.eCmdType.ComboLIST
        Me.txtDitta.ControlType = Valvano.uecText.eTxtType.Stringa
        Me.txtDitta.CustomComboCtrl = Nothing
        Me.txtDitta.DisplayValue = Nothing
        Me.txtDitta.DroppedDown = False
        resources.ApplyResources(Me.txtDitta, "txtDitta")
        Me.txtDitta.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtDitta.Image = Nothing
        Me.txtDitta.MaxDropDownItems = 20
        Me.txtDitta.MaxLength = 32767
        Me.txtDitta.MaxValue = 0.0!
        Me.txtDitta.MinValue = 0.0!
        Me.txtDitta.Name = "txtDitta"
        Me.txtDitta.ReadOnly = False
        Me.txtDitta.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtDitta.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDitta.ReadWrite = True
        Me.txtDitta.SelectedIndex = -1
        Me.txtDitta.SelectedValue = Nothing
        Me.txtDitta.SelectionStart = 0
        Me.txtDitta.SubstCR = Valvano.uecText.eSubstCR.Spazio
        Me.txtDitta.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDitta.TextD = 0
        Me.txtDitta.TextFormat = ""
        Me.txtDitta.TextL = CType(0, Long)
        '
        'grdDati
        '
        Me.grdDati.AllowDrag = False
        Me.grdDati.AllowReorder = False
        Me.grdDati.AllowUserToAddRows = False
        Me.grdDati.AllowUserToDeleteRows = False
        Me.grdDati.AllowUserToResizeRows = False
        Me.grdDati.AutoEdit = True
        Me.grdDati.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdDati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDati.ColumnHeadersVisible = False
        Me.grdDati.GrayOnDisable = True
        Me.grdDati.IniName = ""
        Me.grdDati.IniSection = ""
        resources.ApplyResources(Me.grdDati, "grdDati")
        Me.grdDati.Name = "grdDati"
        Me.grdDati.PaintOnlySelected = False
        Me.grdDati.RowHeadersVisible = False
        Me.grdDati.RowsHeaderColumn = CType(resources.GetObject("grdDati.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdDati.RowsHeaderColumnImage = CType(resources.GetObject("grdDati.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdDati.RowsHeaderColumnTip = CType(resources.GetObject("grdDati.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdDati.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdDati.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdDati.SaveColumnsWidth = False
        Me.grdDati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.pnlArrows)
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
        'pnlArrows
        '
        Me.pnlArrows.BackColor = System.Drawing.Color.Transparent
        Me.pnlArrows.Controls.Add(Me.cmdFirst)
        Me.pnlArrows.Controls.Add(Me.cmdLast)
        Me.pnlArrows.Controls.Add(Me.cmdNext)
        Me.pnlArrows.Controls.Add(Me.cmdPrev)
        resources.ApplyResources(Me.pnlArrows, "pnlArrows")
        Me.pnlArrows.Name = "pnlArrows"
        '
        'cmdFirst
        '
        Me.cmdFirst.Image = My.Resources.MoveFirst16
        resources.ApplyResources(Me.cmdFirst, "cmdFirst")
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.UseVisualStyleBackColor = True
        '
        'cmdLast
        '
        Me.cmdLast.Image = My.Resources.MoveLast16
        resources.ApplyResources(Me.cmdLast, "cmdLast")
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Image = My.Resources.MoveNext16
        resources.ApplyResources(Me.cmdNext, "cmdNext")
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = My.Resources.MovePrevious16
        resources.ApplyResources(Me.cmdPrev, "cmdPrev")
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Name = "cmdAnnulla"
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        '
        'frmDettagliGruppo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDettagliGruppo"
        Me.ShowInTaskbar = False
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlScheda.ResumeLayout(False)
        Me.pnlScheda.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlDitta.ResumeLayout(False)
        Me.pnlDitta.PerformLayout()
        CType(Me.grdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.pnlArrows.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtImage As Valvano.uecText
    Friend WithEvents cmdDeleteImage As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDitta As Valvano.uecText
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtScheda As Valvano.uecText
    Friend WithEvents cmdDeleteScheda As System.Windows.Forms.Button
    Friend WithEvents txtDataAgg As Valvano.uecText
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDati As Valvano.ECGrid.UecDataGridView
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlDitta As System.Windows.Forms.Panel
    Friend WithEvents pnlScheda As System.Windows.Forms.Panel
    Friend WithEvents pnlArrows As System.Windows.Forms.Panel
    Friend WithEvents cmdFirst As System.Windows.Forms.Button
    Friend WithEvents cmdLast As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdShowScheda As System.Windows.Forms.Button
End Class
End Namespace

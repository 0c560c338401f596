Namespace EcArch
Partial Public Class frmDettagliElemento

    ' Layout: the data grid on the left (pnlDati), the image/layers tabs and the other data on the
    ' right (pnlImgEAltro, hidden for Anagrafiche), the buttons at the bottom (RibbonPanel1).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlDati = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodice = New Valvano.uecText()
        Me.lblFuoriProd = New System.Windows.Forms.Label()
        Me.grdDati = New Valvano.ECGrid.UecDataGridView()
        Me.pnlImgEAltro = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tabImmagini = New System.Windows.Forms.TabControl()
        Me.tpImmagine = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.txtImage = New Valvano.uecText()
        Me.cmdDeleteImage = New System.Windows.Forms.Button()
        Me.tpStrati = New System.Windows.Forms.TabPage()
        Me.uecLayers = New Valvano.ctlEcLayers()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtNote = New Valvano.uecText()
        Me.lblAmbienti = New System.Windows.Forms.Label()
        Me.txtAmbienti = New Valvano.uecText()
        Me.lblNorme = New System.Windows.Forms.Label()
        Me.txtNorme = New Valvano.uecText()
        Me.lblCertif = New System.Windows.Forms.Label()
        Me.txtCertif = New Valvano.uecText()
        Me.lblScheda = New System.Windows.Forms.Label()
        Me.cmdShowScheda = New System.Windows.Forms.Button()
        Me.txtScheda = New Valvano.uecText()
        Me.cmdDeleteScheda = New System.Windows.Forms.Button()
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.pnlArrows = New System.Windows.Forms.Panel()
        Me.cmdFirst = New System.Windows.Forms.Button()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdLast = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.objContMenuScelta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ScegliIsolanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaIsolanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuGruppoTermico = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SìToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScegliElementoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDati.SuspendLayout()
        CType(Me.grdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlImgEAltro.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.tabImmagini.SuspendLayout()
        Me.tpImmagine.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpStrati.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.pnlArrows.SuspendLayout()
        Me.objContMenuScelta.SuspendLayout()
        Me.objMenuGruppoTermico.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDati
        '
        Me.pnlDati.Controls.Add(Me.Label2)
        Me.pnlDati.Controls.Add(Me.txtCodice)
        Me.pnlDati.Controls.Add(Me.lblFuoriProd)
        Me.pnlDati.Controls.Add(Me.grdDati)
        Me.pnlDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDati.Location = New System.Drawing.Point(0, 0)
        Me.pnlDati.Name = "pnlDati"
        Me.pnlDati.Size = New System.Drawing.Size(480, 504)
        Me.pnlDati.TabIndex = 0
        Me.pnlDati.TabStop = False
        Me.pnlDati.Text = "Dati"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Codice"
        '
        'txtCodice
        '
        Me.txtCodice.Location = New System.Drawing.Point(70, 20)
        Me.txtCodice.Name = "txtCodice"
        Me.txtCodice.ReadOnly = True
        Me.txtCodice.Size = New System.Drawing.Size(100, 22)
        Me.txtCodice.TabIndex = 1
        Me.txtCodice.TabStop = False
        '
        'lblFuoriProd
        '
        Me.lblFuoriProd.AutoSize = True
        Me.lblFuoriProd.ForeColor = System.Drawing.Color.Red
        Me.lblFuoriProd.Location = New System.Drawing.Point(184, 24)
        Me.lblFuoriProd.Name = "lblFuoriProd"
        Me.lblFuoriProd.Visible = False
        '
        'grdDati
        '
        Me.grdDati.AllowUserToAddRows = False
        Me.grdDati.AllowUserToDeleteRows = False
        Me.grdDati.AllowUserToResizeRows = False
        Me.grdDati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDati.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdDati.ColumnHeadersVisible = False
        Me.grdDati.Location = New System.Drawing.Point(8, 50)
        Me.grdDati.Name = "grdDati"
        Me.grdDati.RowHeadersVisible = False
        Me.grdDati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdDati.Size = New System.Drawing.Size(464, 446)
        Me.grdDati.TabIndex = 2
        '
        'pnlImgEAltro
        '
        Me.pnlImgEAltro.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlImgEAltro.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlImgEAltro.Location = New System.Drawing.Point(480, 0)
        Me.pnlImgEAltro.Name = "pnlImgEAltro"
        Me.pnlImgEAltro.Size = New System.Drawing.Size(320, 504)
        Me.pnlImgEAltro.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.tabImmagini)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox2)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'tabImmagini
        '
        Me.tabImmagini.Controls.Add(Me.tpImmagine)
        Me.tabImmagini.Controls.Add(Me.tpStrati)
        Me.tabImmagini.Name = "tabImmagini"
        Me.tabImmagini.SelectedIndex = 0
        Me.tabImmagini.Size = New System.Drawing.Size(310, 270)
        Me.tabImmagini.TabIndex = 0
        '
        'tpImmagine
        '
        Me.tpImmagine.Controls.Add(Me.GroupBox1)
        Me.tpImmagine.Name = "tpImmagine"
        Me.tpImmagine.Text = "Immagine"
        Me.tpImmagine.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.picImage)
        Me.GroupBox1.Controls.Add(Me.txtImage)
        Me.GroupBox1.Controls.Add(Me.cmdDeleteImage)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'picImage
        '
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImage.Location = New System.Drawing.Point(8, 16)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(278, 182)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picImage.TabStop = False
        '
        'txtImage
        '
        Me.txtImage.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtImage.Image = My.Resources.apri16
        Me.txtImage.Location = New System.Drawing.Point(8, 206)
        Me.txtImage.MaxLength = 255
        Me.txtImage.Name = "txtImage"
        Me.txtImage.ReadOnly = True
        Me.txtImage.Size = New System.Drawing.Size(246, 22)
        Me.txtImage.TabStop = False
        '
        'cmdDeleteImage
        '
        Me.cmdDeleteImage.Image = My.Resources.Delete16
        Me.cmdDeleteImage.Location = New System.Drawing.Point(258, 205)
        Me.cmdDeleteImage.Name = "cmdDeleteImage"
        Me.cmdDeleteImage.Size = New System.Drawing.Size(28, 24)
        Me.cmdDeleteImage.UseVisualStyleBackColor = True
        '
        'tpStrati
        '
        Me.tpStrati.Controls.Add(Me.uecLayers)
        Me.tpStrati.Name = "tpStrati"
        Me.tpStrati.Text = "Stratigrafia"
        Me.tpStrati.UseVisualStyleBackColor = True
        '
        'uecLayers
        '
        Me.uecLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uecLayers.Name = "uecLayers"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNote)
        Me.GroupBox2.Controls.Add(Me.txtNote)
        Me.GroupBox2.Controls.Add(Me.lblAmbienti)
        Me.GroupBox2.Controls.Add(Me.txtAmbienti)
        Me.GroupBox2.Controls.Add(Me.lblNorme)
        Me.GroupBox2.Controls.Add(Me.txtNorme)
        Me.GroupBox2.Controls.Add(Me.lblCertif)
        Me.GroupBox2.Controls.Add(Me.txtCertif)
        Me.GroupBox2.Controls.Add(Me.lblScheda)
        Me.GroupBox2.Controls.Add(Me.cmdShowScheda)
        Me.GroupBox2.Controls.Add(Me.txtScheda)
        Me.GroupBox2.Controls.Add(Me.cmdDeleteScheda)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(310, 176)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(8, 24)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Text = "Note"
        '
        'txtNote
        '
        Me.txtNote.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtNote.Image = My.Resources.apri16
        Me.txtNote.Location = New System.Drawing.Point(100, 20)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ReadOnly = True
        Me.txtNote.Size = New System.Drawing.Size(202, 22)
        Me.txtNote.TabIndex = 0
        '
        'lblAmbienti
        '
        Me.lblAmbienti.AutoSize = True
        Me.lblAmbienti.Location = New System.Drawing.Point(8, 54)
        Me.lblAmbienti.Name = "lblAmbienti"
        Me.lblAmbienti.Text = "Ambienti"
        '
        'txtAmbienti
        '
        Me.txtAmbienti.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtAmbienti.Image = My.Resources.apri16
        Me.txtAmbienti.Location = New System.Drawing.Point(100, 50)
        Me.txtAmbienti.Name = "txtAmbienti"
        Me.txtAmbienti.ReadOnly = True
        Me.txtAmbienti.Size = New System.Drawing.Size(202, 22)
        Me.txtAmbienti.TabIndex = 1
        '
        'lblNorme
        '
        Me.lblNorme.AutoSize = True
        Me.lblNorme.Location = New System.Drawing.Point(8, 84)
        Me.lblNorme.Name = "lblNorme"
        Me.lblNorme.Text = "Norme"
        '
        'txtNorme
        '
        Me.txtNorme.Location = New System.Drawing.Point(100, 80)
        Me.txtNorme.MaxLength = 255
        Me.txtNorme.Name = "txtNorme"
        Me.txtNorme.Size = New System.Drawing.Size(202, 22)
        Me.txtNorme.TabIndex = 2
        '
        'lblCertif
        '
        Me.lblCertif.AutoSize = True
        Me.lblCertif.Location = New System.Drawing.Point(8, 114)
        Me.lblCertif.Name = "lblCertif"
        Me.lblCertif.Text = "Certificazione"
        '
        'txtCertif
        '
        Me.txtCertif.Location = New System.Drawing.Point(100, 110)
        Me.txtCertif.MaxLength = 255
        Me.txtCertif.Name = "txtCertif"
        Me.txtCertif.Size = New System.Drawing.Size(202, 22)
        Me.txtCertif.TabIndex = 3
        '
        'lblScheda
        '
        Me.lblScheda.AutoSize = True
        Me.lblScheda.Location = New System.Drawing.Point(8, 144)
        Me.lblScheda.Name = "lblScheda"
        Me.lblScheda.Text = "Scheda tecnica"
        '
        'cmdShowScheda
        '
        Me.cmdShowScheda.Image = My.Resources.btnScheda
        Me.cmdShowScheda.Location = New System.Drawing.Point(244, 139)
        Me.cmdShowScheda.Name = "cmdShowScheda"
        Me.cmdShowScheda.Size = New System.Drawing.Size(28, 24)
        Me.cmdShowScheda.UseVisualStyleBackColor = True
        '
        'txtScheda
        '
        Me.txtScheda.CommandType = Valvano.uecText.eCmdType.OpenDlg
        Me.txtScheda.Image = My.Resources.apri16
        Me.txtScheda.Location = New System.Drawing.Point(100, 140)
        Me.txtScheda.MaxLength = 255
        Me.txtScheda.Name = "txtScheda"
        Me.txtScheda.ReadOnly = True
        Me.txtScheda.Size = New System.Drawing.Size(140, 22)
        Me.txtScheda.TabStop = False
        '
        'cmdDeleteScheda
        '
        Me.cmdDeleteScheda.Image = My.Resources.Delete16
        Me.cmdDeleteScheda.Location = New System.Drawing.Point(274, 139)
        Me.cmdDeleteScheda.Name = "cmdDeleteScheda"
        Me.cmdDeleteScheda.Size = New System.Drawing.Size(28, 24)
        Me.cmdDeleteScheda.UseVisualStyleBackColor = True
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Controls.Add(Me.pnlArrows)
        Me.RibbonPanel1.Controls.Add(Me.cmdOK)
        Me.RibbonPanel1.Controls.Add(Me.cmdAnnulla)
        Me.RibbonPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RibbonPanel1.Location = New System.Drawing.Point(0, 504)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Size = New System.Drawing.Size(800, 48)
        Me.RibbonPanel1.TabIndex = 2
        '
        'pnlArrows
        '
        Me.pnlArrows.BackColor = System.Drawing.Color.Transparent
        Me.pnlArrows.Controls.Add(Me.cmdFirst)
        Me.pnlArrows.Controls.Add(Me.cmdPrev)
        Me.pnlArrows.Controls.Add(Me.cmdNext)
        Me.pnlArrows.Controls.Add(Me.cmdLast)
        Me.pnlArrows.Location = New System.Drawing.Point(8, 10)
        Me.pnlArrows.Name = "pnlArrows"
        Me.pnlArrows.Size = New System.Drawing.Size(124, 28)
        '
        'cmdFirst
        '
        Me.cmdFirst.Image = My.Resources.MoveFirst16
        Me.cmdFirst.Location = New System.Drawing.Point(0, 0)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.Size = New System.Drawing.Size(28, 28)
        Me.cmdFirst.UseVisualStyleBackColor = True
        '
        'cmdPrev
        '
        Me.cmdPrev.Image = My.Resources.MovePrevious16
        Me.cmdPrev.Location = New System.Drawing.Point(32, 0)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(28, 28)
        Me.cmdPrev.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Image = My.Resources.MoveNext16
        Me.cmdNext.Location = New System.Drawing.Point(64, 0)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(28, 28)
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdLast
        '
        Me.cmdLast.Image = My.Resources.MoveLast16
        Me.cmdLast.Location = New System.Drawing.Point(96, 0)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.Size = New System.Drawing.Size(28, 28)
        Me.cmdLast.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(620, 10)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 28)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New System.Drawing.Point(708, 10)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(80, 28)
        Me.cmdAnnulla.TabIndex = 1
        Me.cmdAnnulla.Text = "Annulla"
        '
        'objContMenuScelta
        '
        Me.objContMenuScelta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScegliIsolanteToolStripMenuItem, Me.EliminaIsolanteToolStripMenuItem})
        Me.objContMenuScelta.Name = "objContMenuScelta"
        '
        'ScegliIsolanteToolStripMenuItem
        '
        Me.ScegliIsolanteToolStripMenuItem.Name = "ScegliIsolanteToolStripMenuItem"
        Me.ScegliIsolanteToolStripMenuItem.Text = "Scegli isolante"
        '
        'EliminaIsolanteToolStripMenuItem
        '
        Me.EliminaIsolanteToolStripMenuItem.Name = "EliminaIsolanteToolStripMenuItem"
        Me.EliminaIsolanteToolStripMenuItem.Text = "Elimina isolante"
        '
        'objMenuGruppoTermico
        '
        Me.objMenuGruppoTermico.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SìToolStripMenuItem, Me.NoToolStripMenuItem, Me.ToolStripSeparator1, Me.ScegliElementoToolStripMenuItem})
        Me.objMenuGruppoTermico.Name = "objMenuGruppoTermico"
        '
        'SìToolStripMenuItem
        '
        Me.SìToolStripMenuItem.Name = "SìToolStripMenuItem"
        Me.SìToolStripMenuItem.Text = "Sì"
        '
        'NoToolStripMenuItem
        '
        Me.NoToolStripMenuItem.Name = "NoToolStripMenuItem"
        Me.NoToolStripMenuItem.Text = "No"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ScegliElementoToolStripMenuItem
        '
        Me.ScegliElementoToolStripMenuItem.Name = "ScegliElementoToolStripMenuItem"
        Me.ScegliElementoToolStripMenuItem.Text = "Scegli elemento"
        '
        'frmDettagliElemento
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 552)
        Me.Controls.Add(Me.pnlDati)
        Me.Controls.Add(Me.pnlImgEAltro)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 400)
        Me.Name = "frmDettagliElemento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dettagli elemento"
        Me.pnlDati.ResumeLayout(False)
        Me.pnlDati.PerformLayout()
        CType(Me.grdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlImgEAltro.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.tabImmagini.ResumeLayout(False)
        Me.tpImmagine.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpStrati.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.pnlArrows.ResumeLayout(False)
        Me.objContMenuScelta.ResumeLayout(False)
        Me.objMenuGruppoTermico.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

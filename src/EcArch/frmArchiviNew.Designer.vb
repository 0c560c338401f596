Namespace EcArch
<Global.System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiviNew
    Inherits ECTemplate.ECMDIParent2014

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiviNew))
        Me.txtRibbonHiddenSelect = New System.Windows.Forms.TextBox()
        Me.EcDockPanel1 = New ECTemplate.ECDockPanel()
        Me.RibbonMain = New System.Windows.Forms.Ribbon()
        Me.rbQuickHelp = New System.Windows.Forms.RibbonButton()
        Me.RibbonTabUscita = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.btnOK = New System.Windows.Forms.RibbonButton()
        Me.btnAnnulla = New System.Windows.Forms.RibbonButton()
        Me.RibbonTabGruppiElementi = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel6 = New System.Windows.Forms.RibbonPanel()
        Me.cmdExit = New System.Windows.Forms.RibbonButton()
        Me.pnlGruppi = New System.Windows.Forms.RibbonPanel()
        Me.btnCreaGruppo = New System.Windows.Forms.RibbonButton()
        Me.btnEliminaGruppo = New System.Windows.Forms.RibbonButton()
        Me.btnCopiaGruppo = New System.Windows.Forms.RibbonButton()
        Me.btnIncollaGruppo = New System.Windows.Forms.RibbonButton()
        Me.btnDettagliGruppo = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.btnCreaElemento = New System.Windows.Forms.RibbonButton()
        Me.btnEliminaElemento = New System.Windows.Forms.RibbonButton()
        Me.btnCopiaElemento = New System.Windows.Forms.RibbonButton()
        Me.btnIncollaElemento = New System.Windows.Forms.RibbonButton()
        Me.btnDettagliElemento = New System.Windows.Forms.RibbonButton()
        Me.btnRiordinaID = New System.Windows.Forms.RibbonButton()
        Me.RibbonTabDitte = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.cmdDitteInvia = New System.Windows.Forms.RibbonButton()
        Me.cmdDitteSalva = New System.Windows.Forms.RibbonButton()
        Me.btnStampaDitte = New System.Windows.Forms.RibbonButton()
        Me.chkFuoriProduzione01 = New System.Windows.Forms.RibbonCheckBox()
        Me.RibbonTabRicerca = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.btnStampa = New System.Windows.Forms.RibbonButton()
        Me.btnExport = New System.Windows.Forms.RibbonButton()
        Me.btnImport = New System.Windows.Forms.RibbonButton()
        Me.btnRicercaAvanzata = New System.Windows.Forms.RibbonButton()
        Me.chkFuoriProduzione02 = New System.Windows.Forms.RibbonCheckBox()
        Me.RibbonTabSupporto = New System.Windows.Forms.RibbonTab()
        Me.pnlSupport = New System.Windows.Forms.RibbonPanel()
        Me.btnHelp = New System.Windows.Forms.RibbonButton()
        Me.btnCollegamento = New System.Windows.Forms.RibbonButton()
        Me.btnInfo = New System.Windows.Forms.RibbonButton()
        Me.mnuCopia = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopiaSoloGruppoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaGruppoConElementiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStampaDitte = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemStampaElementiDitte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemStampaElementoDitte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStampaArchivio = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuItemStampaGruppiArchivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemStampaGruppoArchivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemStampaElementoArchivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilArchivi = New System.Windows.Forms.ImageList(Me.components)
        Me.lvwArchivi = New System.Windows.Forms.ListView()
        Me.mnuCopia.SuspendLayout()
        Me.mnuStampaDitte.SuspendLayout()
        Me.mnuStampaArchivio.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRibbonHiddenSelect
        '
        resources.ApplyResources(Me.txtRibbonHiddenSelect, "txtRibbonHiddenSelect")
        Me.txtRibbonHiddenSelect.Name = "txtRibbonHiddenSelect"
        '
        'EcDockPanel1
        '
        resources.ApplyResources(Me.EcDockPanel1, "EcDockPanel1")
        Me.EcDockPanel1.ActiveAutoHideContent = Nothing
        Me.EcDockPanel1.AllowEndUserNestedDocking = False
        Me.EcDockPanel1.DockBottomPortion = 50.0R
        Me.EcDockPanel1.DockLeftPortion = 200.0R
        Me.EcDockPanel1.DockRightPortion = 150.0R
        Me.EcDockPanel1.DockTopPortion = 50.0R
        Me.EcDockPanel1.DocumentLogo = Nothing
        Me.EcDockPanel1.FormLayout = ECTemplate.ECMDIParent.eFormLayout.Sgd
        Me.EcDockPanel1.Name = "EcDockPanel1"
        Me.EcDockPanel1.ShowDocumentTabs = False
        Me.EcDockPanel1.SplitterBackColor = System.Drawing.SystemColors.Control
        Me.EcDockPanel1.SplitterFixed = True
        Me.EcDockPanel1.TabBackgroundColor = System.Drawing.SystemColors.Control
        Me.EcDockPanel1.TabBackgroundOpacity = 255
        Me.EcDockPanel1.TabStripBackColor = System.Drawing.SystemColors.ControlLight
        Me.EcDockPanel1.TabStripTextColor = System.Drawing.SystemColors.ControlDarkDark
        Me.EcDockPanel1.TabStripVisible = False
        '
        'RibbonMain
        '
        resources.ApplyResources(Me.RibbonMain, "RibbonMain")
        Me.RibbonMain.Minimized = False
        Me.RibbonMain.Name = "RibbonMain"
        '
        '
        '
        Me.RibbonMain.OrbDropDown.AccessibleDescription = resources.GetString("RibbonMain.OrbDropDown.AccessibleDescription")
        Me.RibbonMain.OrbDropDown.AccessibleName = resources.GetString("RibbonMain.OrbDropDown.AccessibleName")
        Me.RibbonMain.OrbDropDown.Anchor = CType(resources.GetObject("RibbonMain.OrbDropDown.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.RibbonMain.OrbDropDown.BackgroundImage = CType(resources.GetObject("RibbonMain.OrbDropDown.BackgroundImage"), System.Drawing.Image)
        Me.RibbonMain.OrbDropDown.BackgroundImageLayout = CType(resources.GetObject("RibbonMain.OrbDropDown.BackgroundImageLayout"), System.Windows.Forms.ImageLayout)
        Me.RibbonMain.OrbDropDown.BorderRoundness = 8
        Me.RibbonMain.OrbDropDown.Dock = CType(resources.GetObject("RibbonMain.OrbDropDown.Dock"), System.Windows.Forms.DockStyle)
        Me.RibbonMain.OrbDropDown.Font = CType(resources.GetObject("RibbonMain.OrbDropDown.Font"), System.Drawing.Font)
        Me.RibbonMain.OrbDropDown.ImeMode = CType(resources.GetObject("RibbonMain.OrbDropDown.ImeMode"), System.Windows.Forms.ImeMode)
        Me.RibbonMain.OrbDropDown.Location = CType(resources.GetObject("RibbonMain.OrbDropDown.Location"), System.Drawing.Point)
        Me.RibbonMain.OrbDropDown.MaximumSize = CType(resources.GetObject("RibbonMain.OrbDropDown.MaximumSize"), System.Drawing.Size)
        Me.RibbonMain.OrbDropDown.Name = ""
        Me.RibbonMain.OrbDropDown.RightToLeft = CType(resources.GetObject("RibbonMain.OrbDropDown.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.RibbonMain.OrbDropDown.Size = CType(resources.GetObject("RibbonMain.OrbDropDown.Size"), System.Drawing.Size)
        Me.RibbonMain.OrbDropDown.TabIndex = CType(resources.GetObject("RibbonMain.OrbDropDown.TabIndex"), Integer)
        Me.RibbonMain.OrbImage = Nothing
        Me.RibbonMain.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Xp
        Me.RibbonMain.OrbVisible = False
        Me.RibbonMain.QuickAcessToolbar.DropDownButtonVisible = False
        Me.RibbonMain.QuickAcessToolbar.Items.Add(Me.rbQuickHelp)
        Me.RibbonMain.QuickAcessToolbar.Text = resources.GetString("RibbonMain.QuickAcessToolbar.Text")
        Me.RibbonMain.QuickAcessToolbar.ToolTip = resources.GetString("RibbonMain.QuickAcessToolbar.ToolTip")
        Me.RibbonMain.QuickAcessToolbar.ToolTipImage = CType(resources.GetObject("RibbonMain.QuickAcessToolbar.ToolTipImage"), System.Drawing.Image)
        Me.RibbonMain.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.RibbonMain.Tabs.Add(Me.RibbonTabUscita)
        Me.RibbonMain.Tabs.Add(Me.RibbonTabGruppiElementi)
        Me.RibbonMain.Tabs.Add(Me.RibbonTabDitte)
        Me.RibbonMain.Tabs.Add(Me.RibbonTabRicerca)
        Me.RibbonMain.Tabs.Add(Me.RibbonTabSupporto)
        Me.RibbonMain.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.RibbonMain.ThemeColor = System.Windows.Forms.RibbonTheme.Normal
        '
        'rbQuickHelp
        '
        Me.rbQuickHelp.Image = CType(resources.GetObject("rbQuickHelp.Image"), System.Drawing.Image)
        Me.rbQuickHelp.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.CompactText
        Me.rbQuickHelp.SmallImage = My.Resources.Resources.help16x16
        resources.ApplyResources(Me.rbQuickHelp, "rbQuickHelp")
        '
        'RibbonTabUscita
        '
        Me.RibbonTabUscita.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTabUscita.Tag = "1"
        resources.ApplyResources(Me.RibbonTabUscita, "RibbonTabUscita")
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ButtonMoreVisible = False
        Me.RibbonPanel1.Items.Add(Me.btnOK)
        Me.RibbonPanel1.Items.Add(Me.btnAnnulla)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        '
        'btnOK
        '
        Me.btnOK.Image = My.Resources.Resources.ok
        Me.btnOK.SmallImage = CType(resources.GetObject("btnOK.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnOK, "btnOK")
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Image = My.Resources.Resources.Delete
        Me.btnAnnulla.SmallImage = CType(resources.GetObject("btnAnnulla.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnAnnulla, "btnAnnulla")
        '
        'RibbonTabGruppiElementi
        '
        Me.RibbonTabGruppiElementi.Panels.Add(Me.RibbonPanel6)
        Me.RibbonTabGruppiElementi.Panels.Add(Me.pnlGruppi)
        Me.RibbonTabGruppiElementi.Panels.Add(Me.RibbonPanel3)
        Me.RibbonTabGruppiElementi.Tag = "2"
        resources.ApplyResources(Me.RibbonTabGruppiElementi, "RibbonTabGruppiElementi")
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.ButtonMoreVisible = False
        Me.RibbonPanel6.Items.Add(Me.cmdExit)
        resources.ApplyResources(Me.RibbonPanel6, "RibbonPanel6")
        '
        'cmdExit
        '
        Me.cmdExit.Image = My.Resources.Resources.esci1
        Me.cmdExit.SmallImage = CType(resources.GetObject("cmdExit.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        '
        'pnlGruppi
        '
        Me.pnlGruppi.ButtonMoreVisible = False
        Me.pnlGruppi.Items.Add(Me.btnCreaGruppo)
        Me.pnlGruppi.Items.Add(Me.btnEliminaGruppo)
        Me.pnlGruppi.Items.Add(Me.btnCopiaGruppo)
        Me.pnlGruppi.Items.Add(Me.btnIncollaGruppo)
        Me.pnlGruppi.Items.Add(Me.btnDettagliGruppo)
        resources.ApplyResources(Me.pnlGruppi, "pnlGruppi")
        '
        'btnCreaGruppo
        '
        Me.btnCreaGruppo.Image = My.Resources.Resources.CreaGruppo
        Me.btnCreaGruppo.SmallImage = CType(resources.GetObject("btnCreaGruppo.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCreaGruppo, "btnCreaGruppo")
        '
        'btnEliminaGruppo
        '
        Me.btnEliminaGruppo.Image = My.Resources.Resources.EliminaGruppo
        Me.btnEliminaGruppo.SmallImage = CType(resources.GetObject("btnEliminaGruppo.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnEliminaGruppo, "btnEliminaGruppo")
        '
        'btnCopiaGruppo
        '
        Me.btnCopiaGruppo.Image = My.Resources.Resources.CopiaGruppo
        Me.btnCopiaGruppo.SmallImage = CType(resources.GetObject("btnCopiaGruppo.SmallImage"), System.Drawing.Image)
        Me.btnCopiaGruppo.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        resources.ApplyResources(Me.btnCopiaGruppo, "btnCopiaGruppo")
        '
        'btnIncollaGruppo
        '
        Me.btnIncollaGruppo.Image = My.Resources.Resources.IncollaGruppo
        Me.btnIncollaGruppo.SmallImage = CType(resources.GetObject("btnIncollaGruppo.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnIncollaGruppo, "btnIncollaGruppo")
        '
        'btnDettagliGruppo
        '
        Me.btnDettagliGruppo.Image = My.Resources.Resources.DettagliGruppo
        Me.btnDettagliGruppo.SmallImage = CType(resources.GetObject("btnDettagliGruppo.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnDettagliGruppo, "btnDettagliGruppo")
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ButtonMoreVisible = False
        Me.RibbonPanel3.Items.Add(Me.btnCreaElemento)
        Me.RibbonPanel3.Items.Add(Me.btnEliminaElemento)
        Me.RibbonPanel3.Items.Add(Me.btnCopiaElemento)
        Me.RibbonPanel3.Items.Add(Me.btnIncollaElemento)
        Me.RibbonPanel3.Items.Add(Me.btnDettagliElemento)
        Me.RibbonPanel3.Items.Add(Me.btnRiordinaID)
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        '
        'btnCreaElemento
        '
        Me.btnCreaElemento.Image = My.Resources.Resources.CreaElemento
        Me.btnCreaElemento.SmallImage = CType(resources.GetObject("btnCreaElemento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCreaElemento, "btnCreaElemento")
        '
        'btnEliminaElemento
        '
        Me.btnEliminaElemento.Image = My.Resources.Resources.EliminaElemento
        Me.btnEliminaElemento.SmallImage = CType(resources.GetObject("btnEliminaElemento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnEliminaElemento, "btnEliminaElemento")
        '
        'btnCopiaElemento
        '
        Me.btnCopiaElemento.Image = My.Resources.Resources.CopiaElemento
        Me.btnCopiaElemento.SmallImage = CType(resources.GetObject("btnCopiaElemento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCopiaElemento, "btnCopiaElemento")
        '
        'btnIncollaElemento
        '
        Me.btnIncollaElemento.Image = My.Resources.Resources.IncollaElemento
        Me.btnIncollaElemento.SmallImage = CType(resources.GetObject("btnIncollaElemento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnIncollaElemento, "btnIncollaElemento")
        '
        'btnDettagliElemento
        '
        Me.btnDettagliElemento.Image = My.Resources.Resources.DettagliElemento
        Me.btnDettagliElemento.SmallImage = CType(resources.GetObject("btnDettagliElemento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnDettagliElemento, "btnDettagliElemento")
        '
        'btnRiordinaID
        '
        Me.btnRiordinaID.Image = My.Resources.Resources.riordina
        Me.btnRiordinaID.SmallImage = CType(resources.GetObject("btnRiordinaID.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRiordinaID, "btnRiordinaID")
        '
        'RibbonTabDitte
        '
        Me.RibbonTabDitte.Panels.Add(Me.RibbonPanel2)
        Me.RibbonTabDitte.Tag = "4"
        resources.ApplyResources(Me.RibbonTabDitte, "RibbonTabDitte")
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ButtonMoreVisible = False
        Me.RibbonPanel2.Items.Add(Me.cmdDitteInvia)
        Me.RibbonPanel2.Items.Add(Me.cmdDitteSalva)
        Me.RibbonPanel2.Items.Add(Me.btnStampaDitte)
        Me.RibbonPanel2.Items.Add(Me.chkFuoriProduzione01)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        '
        'cmdDitteInvia
        '
        Me.cmdDitteInvia.Image = My.Resources.Resources.invia_32x32
        Me.cmdDitteInvia.MinimumSize = New System.Drawing.Size(90, 0)
        Me.cmdDitteInvia.SmallImage = CType(resources.GetObject("cmdDitteInvia.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.cmdDitteInvia, "cmdDitteInvia")
        '
        'cmdDitteSalva
        '
        Me.cmdDitteSalva.Image = My.Resources.Resources.save_32x32
        Me.cmdDitteSalva.MinimumSize = New System.Drawing.Size(90, 0)
        Me.cmdDitteSalva.SmallImage = CType(resources.GetObject("cmdDitteSalva.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.cmdDitteSalva, "cmdDitteSalva")
        '
        'btnStampaDitte
        '
        Me.btnStampaDitte.Image = My.Resources.Resources.stampa_32x32
        Me.btnStampaDitte.SmallImage = CType(resources.GetObject("btnStampaDitte.SmallImage"), System.Drawing.Image)
        Me.btnStampaDitte.Style = System.Windows.Forms.RibbonButtonStyle.SplitDropDown
        resources.ApplyResources(Me.btnStampaDitte, "btnStampaDitte")
        '
        'chkFuoriProduzione01
        '
        Me.chkFuoriProduzione01.Checked = True
        resources.ApplyResources(Me.chkFuoriProduzione01, "chkFuoriProduzione01")
        '
        'RibbonTabRicerca
        '
        Me.RibbonTabRicerca.Panels.Add(Me.RibbonPanel4)
        Me.RibbonTabRicerca.Tag = "8"
        resources.ApplyResources(Me.RibbonTabRicerca, "RibbonTabRicerca")
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.ButtonMoreVisible = False
        Me.RibbonPanel4.Items.Add(Me.btnStampa)
        Me.RibbonPanel4.Items.Add(Me.btnExport)
        Me.RibbonPanel4.Items.Add(Me.btnImport)
        Me.RibbonPanel4.Items.Add(Me.btnRicercaAvanzata)
        Me.RibbonPanel4.Items.Add(Me.chkFuoriProduzione02)
        resources.ApplyResources(Me.RibbonPanel4, "RibbonPanel4")
        '
        'btnStampa
        '
        Me.btnStampa.Image = My.Resources.Resources.stampa_32x32
        Me.btnStampa.SmallImage = CType(resources.GetObject("btnStampa.SmallImage"), System.Drawing.Image)
        Me.btnStampa.Style = System.Windows.Forms.RibbonButtonStyle.SplitDropDown
        resources.ApplyResources(Me.btnStampa, "btnStampa")
        '
        'btnExport
        '
        Me.btnExport.Image = My.Resources.Resources.ArchUsExp
        Me.btnExport.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btnExport.SmallImage = CType(resources.GetObject("btnExport.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnExport, "btnExport")
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.ArchUsImp
        Me.btnImport.MinimumSize = New System.Drawing.Size(100, 0)
        Me.btnImport.SmallImage = CType(resources.GetObject("btnImport.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnImport, "btnImport")
        '
        'btnRicercaAvanzata
        '
        Me.btnRicercaAvanzata.Image = My.Resources.Resources.Lente
        Me.btnRicercaAvanzata.SmallImage = CType(resources.GetObject("btnRicercaAvanzata.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnRicercaAvanzata, "btnRicercaAvanzata")
        '
        'chkFuoriProduzione02
        '
        Me.chkFuoriProduzione02.Checked = True
        resources.ApplyResources(Me.chkFuoriProduzione02, "chkFuoriProduzione02")
        '
        'RibbonTabSupporto
        '
        Me.RibbonTabSupporto.Panels.Add(Me.pnlSupport)
        Me.RibbonTabSupporto.Tag = "16"
        resources.ApplyResources(Me.RibbonTabSupporto, "RibbonTabSupporto")
        '
        'pnlSupport
        '
        Me.pnlSupport.ButtonMoreVisible = False
        Me.pnlSupport.Items.Add(Me.btnHelp)
        Me.pnlSupport.Items.Add(Me.btnCollegamento)
        Me.pnlSupport.Items.Add(Me.btnInfo)
        resources.ApplyResources(Me.pnlSupport, "pnlSupport")
        '
        'btnHelp
        '
        Me.btnHelp.Image = My.Resources.Resources.manuale
        Me.btnHelp.SmallImage = CType(resources.GetObject("btnHelp.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnCollegamento
        '
        Me.btnCollegamento.Image = My.Resources.Resources.web_32
        Me.btnCollegamento.MinimumSize = New System.Drawing.Size(50, 0)
        Me.btnCollegamento.SmallImage = CType(resources.GetObject("btnCollegamento.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnCollegamento, "btnCollegamento")
        '
        'btnInfo
        '
        Me.btnInfo.Image = My.Resources.Resources.informazionisu
        Me.btnInfo.SmallImage = CType(resources.GetObject("btnInfo.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        '
        'mnuCopia
        '
        resources.ApplyResources(Me.mnuCopia, "mnuCopia")
        Me.mnuCopia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopiaSoloGruppoToolStripMenuItem, Me.CopiaGruppoConElementiToolStripMenuItem})
        Me.mnuCopia.Name = "mnuCopia"
        '
        'CopiaSoloGruppoToolStripMenuItem
        '
        resources.ApplyResources(Me.CopiaSoloGruppoToolStripMenuItem, "CopiaSoloGruppoToolStripMenuItem")
        Me.CopiaSoloGruppoToolStripMenuItem.Name = "CopiaSoloGruppoToolStripMenuItem"
        '
        'CopiaGruppoConElementiToolStripMenuItem
        '
        resources.ApplyResources(Me.CopiaGruppoConElementiToolStripMenuItem, "CopiaGruppoConElementiToolStripMenuItem")
        Me.CopiaGruppoConElementiToolStripMenuItem.Name = "CopiaGruppoConElementiToolStripMenuItem"
        '
        'mnuStampaDitte
        '
        resources.ApplyResources(Me.mnuStampaDitte, "mnuStampaDitte")
        Me.mnuStampaDitte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemStampaElementiDitte, Me.mnuItemStampaElementoDitte})
        Me.mnuStampaDitte.Name = "mnuStampaDitte"
        '
        'mnuItemStampaElementiDitte
        '
        resources.ApplyResources(Me.mnuItemStampaElementiDitte, "mnuItemStampaElementiDitte")
        Me.mnuItemStampaElementiDitte.Name = "mnuItemStampaElementiDitte"
        '
        'mnuItemStampaElementoDitte
        '
        resources.ApplyResources(Me.mnuItemStampaElementoDitte, "mnuItemStampaElementoDitte")
        Me.mnuItemStampaElementoDitte.Name = "mnuItemStampaElementoDitte"
        '
        'mnuStampaArchivio
        '
        resources.ApplyResources(Me.mnuStampaArchivio, "mnuStampaArchivio")
        Me.mnuStampaArchivio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemStampaGruppiArchivi, Me.mnuItemStampaGruppoArchivi, Me.mnuItemStampaElementoArchivi})
        Me.mnuStampaArchivio.Name = "ContextMenuStrip1"
        '
        'mnuItemStampaGruppiArchivi
        '
        resources.ApplyResources(Me.mnuItemStampaGruppiArchivi, "mnuItemStampaGruppiArchivi")
        Me.mnuItemStampaGruppiArchivi.Name = "mnuItemStampaGruppiArchivi"
        '
        'mnuItemStampaGruppoArchivi
        '
        resources.ApplyResources(Me.mnuItemStampaGruppoArchivi, "mnuItemStampaGruppoArchivi")
        Me.mnuItemStampaGruppoArchivi.Name = "mnuItemStampaGruppoArchivi"
        '
        'mnuItemStampaElementoArchivi
        '
        resources.ApplyResources(Me.mnuItemStampaElementoArchivi, "mnuItemStampaElementoArchivi")
        Me.mnuItemStampaElementoArchivi.Name = "mnuItemStampaElementoArchivi"
        '
        'ilArchivi
        '
        Me.ilArchivi.ImageStream = CType(resources.GetObject("ilArchivi.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilArchivi.TransparentColor = System.Drawing.Color.Transparent
        Me.ilArchivi.Images.SetKeyName(0, "Valvano")
        Me.ilArchivi.Images.SetKeyName(1, "Utente")
        '
        'lvwArchivi
        '
        resources.ApplyResources(Me.lvwArchivi, "lvwArchivi")
        Me.lvwArchivi.LargeImageList = Me.ilArchivi
        Me.lvwArchivi.MultiSelect = False
        Me.lvwArchivi.Name = "lvwArchivi"
        Me.lvwArchivi.SmallImageList = Me.ilArchivi
        Me.lvwArchivi.UseCompatibleStateImageBehavior = False
        '
        'frmArchiviNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvwArchivi)
        Me.Controls.Add(Me.txtRibbonHiddenSelect)
        Me.Controls.Add(Me.EcDockPanel1)
        Me.Controls.Add(Me.RibbonMain)
        Me.DefaultHeight = 768
        Me.DefaultWidth = 1024
        Me.HelpFileName = "XXX2.pdf"
        Me.KeyPreview = True
        Me.MasterFileName = "ECXXX2.mst"
        Me.Name = "frmArchiviNew"
        Me.ShowHomeWindow = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.UserManualFileName = "XXX2.pdf"
        Me.Controls.SetChildIndex(Me.RibbonMain, 0)
        Me.Controls.SetChildIndex(Me.EcDockPanel1, 0)
        Me.Controls.SetChildIndex(Me.txtRibbonHiddenSelect, 0)
        Me.Controls.SetChildIndex(Me.lvwArchivi, 0)
        Me.mnuCopia.ResumeLayout(False)
        Me.mnuStampaDitte.ResumeLayout(False)
        Me.mnuStampaArchivio.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EcDockPanel1 As ECTemplate.ECDockPanel
    Friend WithEvents txtRibbonHiddenSelect As TextBox
    Friend WithEvents RibbonMain As Ribbon
    Friend WithEvents RibbonTabUscita As RibbonTab
    Friend WithEvents RibbonTabGruppiElementi As RibbonTab
    Friend WithEvents RibbonTabDitte As RibbonTab
    Friend WithEvents RibbonTabSupporto As RibbonTab
    Friend WithEvents RibbonTabRicerca As RibbonTab
    Friend WithEvents RibbonPanel1 As RibbonPanel
    Friend WithEvents btnOK As RibbonButton
    Friend WithEvents btnAnnulla As RibbonButton
    Friend WithEvents pnlGruppi As RibbonPanel
    Friend WithEvents RibbonPanel3 As RibbonPanel
    Friend WithEvents btnCreaGruppo As RibbonButton
    Friend WithEvents btnEliminaGruppo As RibbonButton
    Friend WithEvents btnCopiaGruppo As RibbonButton
    Friend WithEvents btnIncollaGruppo As RibbonButton
    Friend WithEvents btnDettagliGruppo As RibbonButton
    Friend WithEvents btnCreaElemento As RibbonButton
    Friend WithEvents btnEliminaElemento As RibbonButton
    Friend WithEvents btnCopiaElemento As RibbonButton
    Friend WithEvents btnIncollaElemento As RibbonButton
    Friend WithEvents btnDettagliElemento As RibbonButton
    Friend WithEvents btnRiordinaID As RibbonButton
    Friend WithEvents RibbonPanel2 As RibbonPanel
    Friend WithEvents cmdDitteInvia As RibbonButton
    Friend WithEvents cmdDitteSalva As RibbonButton
    Friend WithEvents btnStampaDitte As RibbonButton
    Friend WithEvents RibbonPanel4 As RibbonPanel
    Friend WithEvents btnStampa As RibbonButton
    Friend WithEvents btnExport As RibbonButton
    Friend WithEvents btnImport As RibbonButton
    Friend WithEvents btnRicercaAvanzata As RibbonButton
    Friend WithEvents pnlSupport As RibbonPanel
    Friend WithEvents btnHelp As RibbonButton
    Friend WithEvents btnCollegamento As RibbonButton
    Friend WithEvents btnInfo As RibbonButton
    Friend WithEvents mnuCopia As ContextMenuStrip
    Friend WithEvents CopiaSoloGruppoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaGruppoConElementiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuStampaDitte As ContextMenuStrip
    Friend WithEvents mnuItemStampaElementiDitte As ToolStripMenuItem
    Friend WithEvents mnuItemStampaElementoDitte As ToolStripMenuItem
    Friend WithEvents mnuStampaArchivio As ContextMenuStrip
    Friend WithEvents mnuItemStampaGruppiArchivi As ToolStripMenuItem
    Friend WithEvents mnuItemStampaGruppoArchivi As ToolStripMenuItem
    Friend WithEvents mnuItemStampaElementoArchivi As ToolStripMenuItem
    Friend WithEvents ilArchivi As System.Windows.Forms.ImageList
    Friend WithEvents rbQuickHelp As RibbonButton
    Friend WithEvents lvwArchivi As ListView
    Friend WithEvents RibbonPanel6 As RibbonPanel
    Friend WithEvents cmdExit As RibbonButton
    Friend WithEvents chkFuoriProduzione01 As RibbonCheckBox
    Friend WithEvents chkFuoriProduzione02 As RibbonCheckBox
End Class
End Namespace

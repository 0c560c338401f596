' Runs the archive management window: it restores and saves the window's position and size, shows
' or hides ribbon tabs and buttons for the current operation mode, and passes most ribbon commands
' to the shared view model. The view model passed to the constructor is held for the form's whole
' life and is used by almost every handler. On load the window first gets its geometry, then its
' tab layout. After it is shown, the view model fills the display and makes the first selection.
' On closing, the view model is told first and then the geometry is written to the same ini keys
' that load reads.
Imports Valvano
Imports Valvano.EcDitte
Imports ECTemplate
Imports ECDocking
Imports ECTemplate.ECAppManager

Namespace EcArch

' ''' <summary>
' ''' Implementazione della form per la gestione archivi su New Ribbon
' ''' </summary>
' ''' <remarks></remarks>
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
Friend Class frmArchiviNew
    Inherits ECMDIParent2014

    ' ''' <summary>
    ' ''' impostazione variabili di interfaccia
    ' ''' </summary>
    ' ''' <remarks></remarks>
    Private blnMinimized As Boolean

    ' ''' <summary>
    ' ''' oggetto per gestione visualizzazione form principale
    ' ''' </summary>
    ' ''' <remarks></remarks>
    Private mclsViewModel As clsViewModel

    ''' <summary>
    ''' Chosen by the last copy-group menu item used: True after copying a group with its elements,
    ''' False after copying only the group. The paste-group handler reads it to decide whether
    ''' elements are pasted as well.
    ''' </summary>
    Private mblnIncollaElementi As Boolean = False

    ' ''' <summary>
    ' ''' Costruttore 
    ' ''' </summary>
    ' ''' <remarks></remarks>
    Public Sub New(ByRef rclsViewModel As clsViewModel)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' The view model is kept by reference, so commands from this form act on the same state
        ' the rest of the archive code works with.
        Me.blnMinimized = False

        mclsViewModel = rclsViewModel

        ' The status bar link shown here is the same URL that btnCollegamento later opens through
        ' the base class property.
        Me.StatusBarLinkText = WebLinkText
        Me.StatusBarLinkURL = WebLinkUrl

        'Determino se deve essere gestito l'help
        If Not HelpEnabled Then
            ' Help is taken out of both the quick access toolbar and the support panel, so no help
            ' entry point is left. F1 is also ignored because the key handler checks the same
            ' flag.
            Me.RibbonMain.QuickAcessToolbar.Items.Remove(rbQuickHelp)
            Me.pnlSupport.Items.Remove(Me.btnHelp)
        End If

    End Sub


    Private Sub frmArchivi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The view model is notified before the geometry is saved, even when saving is off. The
        ' Nothing check lets the form close without a view model.
        If Not mclsViewModel Is Nothing Then mclsViewModel.FormArchiviClosing()

        Dim MDILeft As String
        Dim MDITop As String
        Dim MDIHDim As String
        Dim MDIVDim As String


        ' When the window is minimized nothing is written, so the ini keeps the last normal or
        ' maximized geometry. A maximized window writes "MAX" to all four keys, and any "MAX"
        ' makes load maximize again. Otherwise the values are plain integers, e.g. Left 120 is
        ' stored as "120".
        If Me.SavePosition Then

            'salvo dimensioni e posizioni form
            If Me.WindowState <> FormWindowState.Minimized Then
                If Me.WindowState = FormWindowState.Maximized Then
                    MDILeft = "MAX"
                Else
                    MDILeft = String.Format("{0:D}", Me.Left)
                End If
                Call EcSystem.IniSet("EcArch.ini", "Settings", "MDILPos", MDILeft)
                If Me.WindowState = FormWindowState.Maximized Then
                    MDITop = "MAX"
                Else
                    MDITop = String.Format("{0:D}", Me.Top)
                End If
                Call EcSystem.IniSet("EcArch.ini", "Settings", "MDITPos", MDITop)
                If Me.WindowState = FormWindowState.Maximized Then
                    MDIHDim = "MAX"
                Else
                    MDIHDim = String.Format("{0:D}", Me.Width)
                End If
                Call EcSystem.IniSet("EcArch.ini", "Settings", "MDIHDim", MDIHDim)
                If Me.WindowState = FormWindowState.Maximized Then
                    MDIVDim = "MAX"
                Else
                    MDIVDim = String.Format("{0:D}", Me.Height)
                End If
                Call EcSystem.IniSet("EcArch.ini", "Settings", "MDIVDim", MDIVDim)
            End If
        End If
    End Sub

    Private Sub frmArchivi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim strPosX As String
        Dim strPosY As String
        Dim strDimX As String
        Dim strDimY As String

        ' With saving off, a stored geometry is ignored. The window goes to the top-left corner of
        ' the primary working area at the default size, but only when both defaults are positive.
        ' If they are not, the designer's placement stays.
        If Not Me.SavePosition Then
            If Me.DefaultWidth > 0 And Me.DefaultHeight > 0 Then
                Me.Left = Screen.PrimaryScreen.WorkingArea.X
                Me.Top = Screen.PrimaryScreen.WorkingArea.Y
                Me.Width = Me.DefaultWidth
                Me.Height = Me.DefaultHeight
                Me.WindowState = FormWindowState.Normal
            End If
        Else
            'se recupero posizione e dim memorizzate in override modalità di avvio form
            strPosX = EcSystem.IniGet("EcArch.ini", "Settings", "MDILPos", "")
            ' An empty string is the fallback for a missing key, so the length checks below tell a
            ' never-saved geometry apart from a stored one.
            strPosY = EcSystem.IniGet("EcArch.ini", "Settings", "MDITPos", "")
            strDimX = EcSystem.IniGet("EcArch.ini", "Settings", "MDIHDim", "")
            strDimY = EcSystem.IniGet("EcArch.ini", "Settings", "MDIVDim", "")
            ' All four keys must be present before they override the defaults. If any one is
            ' missing, the default branch below runs instead.
            If strPosX.Length > 0 And strPosY.Length > 0 And strDimX.Length > 0 And strDimY.Length > 0 Then
                'eseguo override delle impostazioni
                If strPosX = "MAX" Or strPosY = "MAX" Or strDimX = "MAX" Or strDimY = "MAX" Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    ' TryParse leaves 0 when the text is not an integer, so a bad coordinate puts
                    ' the window at the screen edge instead of failing.
                    Dim PosX As Integer = 0
                    Dim PosY As Integer = 0
                    Int32.TryParse(strPosX, PosX)
                    ' Off-screen guard: with a virtual screen 1920 wide, a stored X of 1850 is
                    ' more than 1820, so X becomes the primary working area's X. The vertical test
                    ' uses the primary working area height, not the virtual screen.
                    Int32.TryParse(strPosY, PosY)
                    'controllo visibilità della form: se coordinata x > della width schermo - 100 allora imposto pos primario
                    If PosX > SystemInformation.VirtualScreen.Width - 100 Then PosX = Screen.PrimaryScreen.WorkingArea.X
                    'anche per l'altezza: se supera altezza schermo -100 allora imposto pos primario
                    If PosY > SystemInformation.WorkingArea.Height - 100 Then PosY = Screen.PrimaryScreen.WorkingArea.Y
                    Me.Left = PosX
                    Me.Top = PosY
                    ' Unlike the coordinates, the sizes are converted with ToInt16. They must
                    ' therefore be numeric text within the Int16 range, or the conversion throws
                    ' during load.
                    Me.Width = System.Convert.ToInt16(strDimX)
                    Me.Height = System.Convert.ToInt16(strDimY)
                    Me.WindowState = FormWindowState.Normal
                End If
            Else
                'eseguo default a partire da default settings
                If Me.DefaultWidth > 0 And Me.DefaultHeight > 0 Then
                    Me.Left = Screen.PrimaryScreen.WorkingArea.X
                    Me.Top = Screen.PrimaryScreen.WorkingArea.Y
                    Me.Width = Me.DefaultWidth
                    Me.Height = Me.DefaultHeight
                    Me.WindowState = FormWindowState.Normal
                End If
            End If
        End If

        ' The tab strip is set up after the geometry, and it depends on TipoOperazione, so the
        ' view model must already be configured when the form loads.
        Call SetupTabStrip()

        'nascondo bottoni import
        If mclsViewModel.TipoOperazione = eCodFinestra.Selezione OrElse mclsViewModel.TipoOperazione = eCodFinestra.SelezionePag _
            OrElse (mclsViewModel.TipoOperazione = eCodFinestra.Gestione AndAlso mclsViewModel.OperationArcType = eArcType.EC) Then
            ' Import and export are hidden in both selection modes, and in management mode only
            ' while the EC archive type is in use.
            btnImport.Visible = False
            btnExport.Visible = False
        End If

        ' The advanced search button and both out-of-production checkboxes are hidden on every
        ' load, whatever the mode. Their handlers below can only run if other code shows them
        ' again.
        btnRicercaAvanzata.Visible = False

        chkFuoriProduzione01.Visible = False
        chkFuoriProduzione02.Visible = False

    End Sub

    Private Sub frmMDI_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp


        ' Only F1 is handled here, and only while help is enabled. The context-sensitive Help()
        ' overload picks the topic.
        If e.KeyCode = Keys.F1 AndAlso HelpEnabled Then
            Me.Help()
        End If

    End Sub


    Overrides Sub Help()

        Dim strTopic As String
        Dim arcDB As eArcDB


        ' The topic depends on the archive now shown in the view model. An archive not listed
        ' falls to Case Else, which gives an empty topic.
        arcDB = mclsViewModel.CurrentArchive
        'imposto nome del topic dell'help da richiamare
        Select Case arcDB
            Case eArcDB.None
                strTopic = "PAR52"
            Case eArcDB.Ditte
                strTopic = "PAR53"
            Case eArcDB.Collettori
                strTopic = "PAR54"
            Case eArcDB.Bruciatori
                strTopic = "PAR55"
            Case eArcDB.Generatori
                strTopic = "PAR56"
            Case eArcDB.CompCentrale
                strTopic = "PAR57"
            Case eArcDB.Isolanti
                strTopic = "PAR58"
            Case eArcDB.Pompe
                strTopic = "PAR59"
            Case eArcDB.Radiatori
                strTopic = "PAR5_10"
            Case eArcDB.Refrigeratori
                strTopic = "PAR5_11"
            Case eArcDB.Scambiatori
                strTopic = "PAR5_12"
            Case eArcDB.UTA
                strTopic = "PAR5_13"
            Case eArcDB.Vasi
                strTopic = "PAR5_14"
            Case eArcDB.ValvoleIntercettazione
                strTopic = "PAR5_15"
            Case eArcDB.ValvoleSicurezza
                strTopic = "PAR5_16"
            Case eArcDB.VentilConv
                strTopic = "PAR5_17"
            Case eArcDB.Valvole
                strTopic = "PAR5_18"
            Case eArcDB.Vari
                strTopic = "PAR5_19"
            Case eArcDB.Tubi
                strTopic = "PAR5_20"
            Case eArcDB.Camini
                strTopic = "PAR5_21"
            Case eArcDB.CompL46
                strTopic = "PAR5_22"
            Case eArcDB.Riduttori
                strTopic = "PAR5_23"
            Case eArcDB.Pannelli
                strTopic = "PAR5_24"
            Case eArcDB.Materiali
                strTopic = "PAR5_25"
            Case eArcDB.Strutture
                strTopic = "PAR5_26"
            Case eArcDB.PannelliFoto
                strTopic = "PAR5_27"
            Case eArcDB.Pannelli_Solari
                strTopic = "PAR5_28"
            Case eArcDB.Sprinkler
                strTopic = "PAR5_29"
            Case eArcDB.Idranti
                strTopic = "PAR5_30"
            Case eArcDB.Bocchette
                strTopic = "PAR5_31"
            Case eArcDB.Anagrafiche
                strTopic = "PAR5_32"
            Case eArcDB.Antincendio
                strTopic = "PAR5_33"
            Case eArcDB.PompeCalore
                strTopic = "PAR5_34"
            Case Else
                strTopic = ""
        End Select

        'richiamo help contestuale
        Me.Help(strTopic, EcSystem.AddSlash(PathCFGArch) & "ECArch.pdf")

    End Sub

    ''' <summary>
    ''' Topic-only overload that uses the same manual as the context-sensitive version. btnHelp
    ''' calls it with an empty topic, so that button does not follow the current archive.
    ''' </summary>
    Overrides Sub Help(ByVal vstrTopic As String)
        Me.Help(vstrTopic, EcSystem.AddSlash(PathCFGArch) & "ECArch.pdf")
    End Sub

    ''' <summary>
    ''' The quick-access help button goes through the parameterless overload, so its topic follows
    ''' the current archive, just as F1 does.
    ''' </summary>
    Private Sub rbQuickHelp_Click(sender As System.Object, e As System.EventArgs) Handles rbQuickHelp.Click
        'richiamo help contestuale
        Call Me.Help()
    End Sub

    ''' <summary>
    ''' The firms archive has its own create, delete and detail operations in the view model. Every
    ''' other archive uses the generic element versions.
    ''' </summary>
    Private Sub btnCreaElemento_Click(sender As Object, e As EventArgs) Handles btnCreaElemento.Click

        If (mclsViewModel.CurrentArchive = eArcDB.Ditte) Then
            mclsViewModel.creaDitta()
        Else
            mclsViewModel.creaElemento()
        End If

    End Sub
    Private Sub btnCreaGruppo_Click(sender As Object, e As EventArgs) Handles btnCreaGruppo.Click
        mclsViewModel.creaGruppo()
    End Sub

    Private Sub btnEliminaElemento_Click(sender As Object, e As EventArgs) Handles btnEliminaElemento.Click

        If (mclsViewModel.CurrentArchive = eArcDB.Ditte) Then
            mclsViewModel.eliminaDitta()
        Else
            mclsViewModel.eliminaElemento()
        End If

    End Sub
    Private Sub btnEliminaGruppo_Click(sender As Object, e As EventArgs) Handles btnEliminaGruppo.Click
        mclsViewModel.eliminaGruppo()
    End Sub


    ''' <summary>
    ''' Elements are pasted from whatever the view model's element clipboard holds. The copy flag
    ''' below is not involved here.
    ''' </summary>
    Private Sub btnIncollaElemento_Click(sender As Object, e As EventArgs) Handles btnIncollaElemento.Click

        mclsViewModel.incollaElementi()
    End Sub

    ''' <summary>
    ''' The same destination variable, set to 0 first, is passed to both paste calls. The elements
    ''' are pasted only when pasting the groups reports success.
    ''' </summary>
    Private Sub btnIncollaGruppo_Click(sender As Object, e As EventArgs) Handles btnIncollaGruppo.Click

        Dim idGruppoDest As Integer

        idGruppoDest = 0
        If (mblnIncollaElementi) Then
            'Se la variabile booleana è TRUE, istruisco la viewmodel ad incollare 
            'gruppi e gli elementi in esso contenuti
            If (mclsViewModel.incollaGruppi(idGruppoDest)) Then
                mclsViewModel.incollaElementiDiGruppo(idGruppoDest)
            Else
                ' When pasting the groups fails, the element clipboard is cleared, so those
                ' elements can no longer be pasted somewhere else.
                mclsViewModel.ClipboardElementi = Nothing
            End If
        Else
            'Se la variabile booleana è FALSE, istruisco la viewmodel ad incollare solo i gruppi
            mclsViewModel.incollaGruppi(idGruppoDest)

        End If


    End Sub

    Private Sub btnCopiaElemento_Click(sender As Object, e As EventArgs) Handles btnCopiaElemento.Click
        mclsViewModel.copiaElementi()
    End Sub


    Private Sub CopiaSoloGruppoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaSoloGruppoToolStripMenuItem.Click

        mblnIncollaElementi = False
        mclsViewModel.copiaGruppi()

    End Sub

    Private Sub CopiaGruppoConElementiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaGruppoConElementiToolStripMenuItem.Click

        mblnIncollaElementi = True
        mclsViewModel.copiaGruppoEtElementi()

    End Sub

    ''' <summary>
    ''' The copy dropdown is drawn as a context menu just below the ribbon button. Its two items
    ''' decide which copy mode the next group paste uses.
    ''' </summary>
    Private Sub btnCopiaGruppo_DropDownShowing(sender As System.Object, e As System.EventArgs) Handles btnCopiaGruppo.DropDownShowing
        mnuCopia.Show(RibbonMain, btnCopiaGruppo.Bounds.X, btnCopiaGruppo.Bounds.Y + btnCopiaGruppo.Bounds.Height)
    End Sub

    Private Sub btnRiordinaID_Click(sender As Object, e As EventArgs) Handles btnRiordinaID.Click

        mclsViewModel.riordinaElementi()

    End Sub

    ''' <summary>
    ''' Only the two selection modes can give OK. creaStringaRitorno gets 1 in Selezione and 0 in
    ''' SelezionePag. Any other mode, or a failed return string, closes the dialog with Cancel.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim blnReturn As Boolean

        blnReturn = False

        Select Case CInt(mclsViewModel.TipoOperazione())
            Case eCodFinestra.Selezione
                If mclsViewModel.creaStringaRitorno(1) Then blnReturn = True
            Case eCodFinestra.SelezionePag
                If mclsViewModel.creaStringaRitorno(0) Then blnReturn = True
        End Select

        If blnReturn Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        'Chiudo la form
        Me.Close()

        'TrackAsync
        If CanAccessTheWeb AndAlso mclsViewModel.CurrentArchiveType = eArcType.EC Then
            ' Tracking runs only for EC archives in selection modes, and only when the group grid
            ' has a selected row. With no selected group, nothing is sent.
            If mclsViewModel.TipoOperazione = eCodFinestra.Selezione OrElse mclsViewModel.TipoOperazione = eCodFinestra.SelezionePag Then
                If DirectCast(mclsViewModel.FormPrincipale.dgvGruppi, DataGridView).SelectedRows.Count > 0 Then
                    Dim arrColDb(0 To 18) As Integer, arrColTb(0 To 1) As Integer
                    ' creaCodTabella gives the table codes, where index 0 is used for the group
                    ' table and index 1 for the element table. creaArrayCampi turns a table code
                    ' into the field ids. The arrays declared above are replaced by these return
                    ' values.
                    arrColTb = creaCodTabella(mclsViewModel.CurrentArchive)
                    arrColDb = creaArrayCampi(mclsViewModel.CurrentArchive, arrColTb(0))

                    Dim intIdColGruppo As Integer
                    ' Field 1 of the group field list is mapped to its grid column position to
                    ' read the group id. Field 0 is then mapped to read the group code. The same
                    ' column variable is reused for both lookups and again for the element lookup.
                    intIdColGruppo = CType(modArchivi.TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(arrColDb(1), eDatoTabella.PosizioneRiga)
                    Dim intIdGruppo As Integer
                    intIdGruppo = modUtility.checkInt(DirectCast(mclsViewModel.FormPrincipale.dgvGruppi, DataGridView).SelectedRows(0).Cells(intIdColGruppo).Value)
                    intIdColGruppo = CType(modArchivi.TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(arrColDb(0), eDatoTabella.PosizioneRiga)
                    Dim intCodColGruppo As Integer
                    intCodColGruppo = modUtility.checkInt(DirectCast(mclsViewModel.FormPrincipale.dgvGruppi, DataGridView).SelectedRows(0).Cells(intIdColGruppo).Value)

                    If mclsViewModel.TipoOperazione = eCodFinestra.SelezionePag Then
                        ' In SelezionePag only the group is tracked. In Selezione the element code
                        ' is added, but only when an element row is also selected.
                        TrackAsync(modArchivi.eTrackActions.sel, mclsViewModel.CurrentArchive, intIdGruppo, intCodColGruppo)
                    ElseIf mclsViewModel.TipoOperazione = eCodFinestra.Selezione Then
                        If DirectCast(mclsViewModel.FormPrincipale.dgvElementi, DataGridView).SelectedRows.Count > 0 Then
                            Dim arrColDbEl(0 To 18) As Integer
                            arrColDbEl = creaArrayCampi(mclsViewModel.CurrentArchive, arrColTb(1))

                            ' Field 0 of the element field list is looked up in the element table
                            ' to find the column that holds the element code.
                            intIdColGruppo = CType(modArchivi.TabArchivi(mclsViewModel.TabArchIndex), clsGenericArchive).TabElementi.infoTabella(arrColDbEl(0), eDatoTabella.PosizioneRiga)
                            Dim intCodColElem As Integer
                            intCodColElem = modUtility.checkInt(DirectCast(mclsViewModel.FormPrincipale.dgvElementi, DataGridView).SelectedRows(0).Cells(intIdColGruppo).Value)

                            TrackAsync(modArchivi.eTrackActions.sel, mclsViewModel.CurrentArchive, intIdGruppo, intCodColGruppo, intCodColElem)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancel always closes with a Cancel result and sends no tracking.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        'Chiudo la form
        Me.Close()

    End Sub

    ''' <summary>
    ''' The view is refreshed only when the active document is a container whose own dock panel also
    ''' has an active document. The nested casts assume the active document is a frmContainer. The
    ''' wait cursor is reset afterwards in every case.
    ''' </summary>
    Private Sub EcDockPanel1_ActiveDocumentChanged(sender As Object, e As EventArgs) Handles EcDockPanel1.ActiveDocumentChanged
        Me.Cursor = Cursors.WaitCursor
        If Not Me.EcDockPanel1 Is Nothing AndAlso Not Me.EcDockPanel1.ActiveDocument Is Nothing AndAlso _
            Not DirectCast(Me.EcDockPanel1.ActiveDocument, frmContainer).EcDockPanel1 Is Nothing AndAlso _
            Not DirectCast(DirectCast(Me.EcDockPanel1.ActiveDocument, frmContainer).EcDockPanel1, ECDockPanel).ActiveDocument Is Nothing Then

            mclsViewModel.CambiaTipoVisualizzato(mclsViewModel.CurrentArchiveType, False)

        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' One handler serves both print buttons. The firms archive gets its own menu and every other
    ''' archive gets the archive menu. Menu images are set each time, and the menu opens just below
    ''' whichever button raised the event.
    ''' </summary>
    Private Sub btnStampa_DropDownShowing(sender As Object, e As EventArgs) Handles btnStampa.DropDownShowing, btnStampaDitte.DropDownShowing

        If mclsViewModel.CurrentArchive = eArcDB.Ditte Then
            mnuItemStampaElementiDitte.Image = My.Resources.Resources.stampa_32x32
            mnuItemStampaElementoDitte.Image = My.Resources.Resources.Elemento
            mnuStampaDitte.Show(RibbonMain, DirectCast(sender, RibbonButton).Bounds.X, DirectCast(sender, RibbonButton).Bounds.Y + DirectCast(sender, RibbonButton).Bounds.Height)

        Else

            mnuItemStampaGruppiArchivi.Image = My.Resources.Resources.stampa_32x32
            mnuItemStampaGruppoArchivi.Image = My.Resources.Resources.Gruppo32
            mnuItemStampaElementoArchivi.Image = My.Resources.Resources.Elemento
            mnuStampaArchivio.Show(RibbonMain, DirectCast(sender, RibbonButton).Bounds.X, DirectCast(sender, RibbonButton).Bounds.Y + DirectCast(sender, RibbonButton).Bounds.Height)

        End If

    End Sub

    ''' <summary>
    ''' Clicking the print button itself, not its dropdown, prints the whole archive, the same as
    ''' the archive and firms all-items menu entries.
    ''' </summary>
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click, btnStampaDitte.Click
        mclsViewModel.StampaDati(TipoStampa.Archivio)
    End Sub

    Private Sub mnuItemStampaGruppoArchivi_Click(sender As Object, e As EventArgs) Handles mnuItemStampaGruppoArchivi.Click
        mclsViewModel.StampaDati(TipoStampa.Gruppo)
    End Sub

    Private Sub mnuItemStampaElementoArchivi_Click(sender As Object, e As EventArgs) Handles mnuItemStampaElementoArchivi.Click
        mclsViewModel.StampaDati(TipoStampa.Elemento)
    End Sub

    Private Sub mnuItemStampaGruppiArchivi_Click(sender As Object, e As EventArgs) Handles mnuItemStampaGruppiArchivi.Click
        mclsViewModel.StampaDati(TipoStampa.Archivio)
    End Sub
    Private Sub mnuItemStampaElementiDitte_Click(sender As Object, e As EventArgs) Handles mnuItemStampaElementiDitte.Click
        mclsViewModel.StampaDati(TipoStampa.Archivio)
    End Sub

    Private Sub mnuItemStampaElementoDitte_Click(sender As Object, e As EventArgs) Handles mnuItemStampaElementoDitte.Click
        mclsViewModel.StampaDati(TipoStampa.Elemento)
    End Sub

    Private Sub btnDettagliGruppo_Click(sender As Object, e As EventArgs) Handles btnDettagliGruppo.Click
        mclsViewModel.dettagliGruppo()
    End Sub

    Private Sub btnDettagliElemento_Click(sender As Object, e As EventArgs) Handles btnDettagliElemento.Click

        If (mclsViewModel.CurrentArchive = eArcDB.Ditte) Then
            mclsViewModel.dettagliDitta()
        Else
            mclsViewModel.dettagliElemento()
        End If

    End Sub

    ''' <summary>
    ''' ShowTabs tests tags as bit flags, and the hide call runs before the show call. In Gestione,
    ''' 5 hides bits 1 and 4 and 10 then shows bits 2 and 8. A tab tagged 3 is hidden by the first
    ''' call (3 And 5 = 1) and shown again by the second (3 And 10 = 2), so it ends up visible.
    ''' </summary>
    Private Sub SetupTabStrip()

        Select Case mclsViewModel.TipoOperazione
            Case eCodFinestra.Gestione
                Me.ShowTabs(5, False)
                Me.ShowTabs(10, True)
            Case eCodFinestra.GestioneDitta
                Me.ShowTabs(9, False)
                Me.ShowTabs(6, True)
                Me.RibbonMain.ActiveTab = RibbonTabGruppiElementi
            Case eCodFinestra.Selezione, eCodFinestra.SelezionePag
                Me.ShowTabs(6, False)
                Me.ShowTabs(9, True)

                ' In selection modes two tabs are activated one after the other, and the last one,
                ' RibbonTabUscita, is the tab left active.
                Me.RibbonMain.ActiveTab = RibbonTabSupporto
                Me.RibbonMain.ActiveTab = RibbonTabUscita
        End Select

    End Sub
    Public Sub ShowTabs(GroupID As Integer, Show As Boolean)

        '-----------------------------------------------------------------------
        ' Shows or hides (re-adds) the specified group tabs
        '-----------------------------------------------------------------------

        For Each ub As RibbonTab In Me.RibbonMain.Tabs

            ' The And is bitwise, and any nonzero result counts as True. A tab tagged 4 matches
            ' GroupID 5 (4 And 5 = 4). CInt of an empty tag gives 0, so an untagged tab is never
            ' changed.
            If CInt(ub.Tag) And GroupID Then ub.Visible = Show

        Next

    End Sub

    Private Sub btnInfo_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo.Click

        Dim Splash As ECSplash
        Dim sAppName As String
        Dim VerDB As String
        Dim VerApp As String


        ' The splash type depends on the layout. Later casts to ECSplash2014 happen only in the
        ' non-Striscia branches, which match how the object was built here.
        If AppLayout = ECTemplate.eAppLayout.Striscia Then
            Splash = New ECSplashSTR
        Else
            Splash = New ECSplash2014(ECAppManager.eAppLine.Archivi)
        End If

        ' The name and version strings start empty, so the splash still shows when no connection
        ' can be opened.
        sAppName = ""
        VerDB = ""
        VerApp = ""

        'recupero versione db
        If ECConnection Is Nothing OrElse ECConnection.State <> ConnectionState.Open Then
            'Imposto la connessione al DB: per non lanciare nuova finestra imposto la connessione a DB locale
            Call ApriArchivio(eArcDB.Ditte, eArcType.EC, eCodFinestra.Selezione, False)
        End If

        'imposto descrizione versione dati
        If Not ECConnection Is Nothing AndAlso ECConnection.State = ConnectionState.Open Then
            ' Both version strings come from the Versione table, and both reads happen only when
            ' the connection is open after the attempt above.
            VerDB = CStr(SqlFieldEx(ECConnection, "SELECT [Tipo DB] FROM Versione", 0, VariantType.String))
            VerApp = CStr(SqlFieldEx(ECConnection, "SELECT Versione FROM Versione", 0, VariantType.String))
        End If
        'elimino dalla stringa della versione DB eventuale informazione su provenianza file di esportazione contenuta
        'dopo il carattere "|"
        If VerDB.Contains("|") Then
            ' Keeps the text before the first "|". Length - (Length - IndexOf) is just IndexOf, so
            ' "ABC|x" (length 5, bar at 3) gives Substring(0, 3) = "ABC".
            VerDB = VerDB.Substring(0, VerDB.Length - (VerDB.Length - VerDB.IndexOf(Chr(124))))
        End If
        'imposto messaggio visualizzazione versione del DB in uso
        Splash.TopMost = False
        Splash.AppName = sAppName
        Splash.AppDesc = String.Format(My.Resources.strDataAgg, VerDB)
        ' Major, minor and revision come from the running assembly, not from the database.
        Splash.AppMajor = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Major
        Splash.AppMinor = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Minor
        Splash.AppRevision = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Revision

        'imposto immagine di layour
        If AppLayout = ECTemplate.eAppLayout.Striscia Then
            Splash.BGImage = My.Resources.splashSTR
        Else
            Splash.BGImage = My.Resources.Archivi
            DirectCast(Splash, ECSplash2014).LinkUrl = WebLinkUrl
        End If

        'aggiunta info sistema
        Splash.CodiceCliente = String.Format(My.Resources.strSysInfo01, IIf(EcSystem.Is64bitOS, "64", "32"), IIf(EcSystem.Is64bitProcess, "64", "32"))
        Splash.IndirizzoStudio = "Path US: " & PathUSArch
        If AppLayout = ECTemplate.eAppLayout.Striscia Then
            Splash.NomeStudio = "Path STR: " & PathECArch
        Else
            Splash.NomeStudio = "Path EC: " & PathECArch
        End If


        'visualizzazione form info app
        VerApp = VerApp & " (SQLCE)"
        If AppLayout = ECTemplate.eAppLayout.Striscia Then
            Splash.CaptLic = My.Resources.strVersArchSTR & ": " & VerApp
        Else
            Splash.CaptLic = My.Resources.strVersArch & ": " & VerApp
            DirectCast(Splash, ECSplash2014).ShowUserPrefix = False
        End If
        Splash.ShowDialog()

    End Sub

    '''' <summary>
    '''' ripristino cursore al default
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    '''' <remarks></remarks>
    Private Sub frmArchivi_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call mclsViewModel.CambiaTipoVisualizzato(mclsViewModel.CurrentArchiveType, True)
        Call mclsViewModel.PrimaSelezione()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCollegamento_Click(sender As Object, e As EventArgs) Handles btnCollegamento.Click
        ' Opens the link URL that the constructor stored in the base class status bar properties.
        EcSystem.OpenApps(MyBase.StatusBarLinkURL)
    End Sub

    '22/03/2010 impostazione menu item d'esportazione
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' The wait cursor and status text are set around the export and cleared when it returns.
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarText = My.Resources.strExportingMsg
        Call EsportaArchiviUtente()
        Me.StatusBarText = ""
        Me.Cursor = Cursors.Default
    End Sub

    '22/03/2010 impostazione menu item d'importazione
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Me.Cursor = Cursors.WaitCursor
        Me.StatusBarText = My.Resources.strImportingMsg
        ' The view is reloaded and the US archive tree refreshed only when the import reports
        ' success. A failed import leaves the current display as it was.
        If ImportaArchiviUtente() Then
            mclsViewModel.CambiaTipoVisualizzato(mclsViewModel.CurrentArchiveType, True)
            mclsViewModel.UpdateUSArchivesTree()
        End If
        Me.StatusBarText = ""
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdDitteSalva_Click(sender As Object, e As EventArgs) Handles cmdDitteSalva.Click
        Dim strPath As String
        Dim blnRet As Boolean

        ' SelezionaDato fills CurrentRecord with the firm-management record. Column 1 holds the
        ' name used as the archive's file name, so an empty name stops the save with a warning.
        Call SelezionaDato(0, 0, eArcType.US, GestDitteID)
        If Not CurrentRecord Is Nothing Then
            strPath = modUtility.checkString(CurrentRecord(1))
            If strPath.Length > 0 Then

                Dim wfdSaveArch As New System.Windows.Forms.FolderBrowserDialog
                wfdSaveArch.Description = My.Resources.strSaveArchSelFolder
                wfdSaveArch.ShowNewFolderButton = False
                If wfdSaveArch.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If System.IO.Directory.Exists(wfdSaveArch.SelectedPath) Then
                        'salvataggio file temporaneo
                        Try
                            Me.Cursor = Cursors.WaitCursor
                            Me.StatusBarText = My.Resources.strSaveArchStatusText
                            ' The zip is named after the record, e.g. name "Rossi" in folder
                            ' C:\Out gives C:\Out\Rossi.zip. A False result and an exception get
                            ' different messages, and both paths reset the status text and cursor
                            ' first.
                            blnRet = SalvaArchivioDitta(GestDitteID, EcSystem.AddSlash(wfdSaveArch.SelectedPath) & strPath & ".zip")
                            Me.StatusBarText = ""
                            Me.Cursor = Cursors.Default
                            If blnRet Then
                                MsgBox(My.Resources.strSaveArchInfo01, MsgBoxStyle.Information, My.Resources.strMsgboxTitle)
                            Else
                                MsgBox(My.Resources.strSaveArchErr02, MsgBoxStyle.Critical, My.Resources.strWarning)
                            End If
                        Catch ex As Exception
                            Me.StatusBarText = ""
                            Me.Cursor = Cursors.Default
                            MsgBox(My.Resources.strSaveArchErr01 & " " & ex.Message, MsgBoxStyle.Critical, My.Resources.strWarning)
                        End Try
                    End If
                End If
            Else
                MsgBox(My.Resources.strSaveArchErr04, MsgBoxStyle.Exclamation, My.Resources.strWarning)
                Exit Sub
            End If
        Else
            MsgBox(My.Resources.strSaveArchErr05, MsgBoxStyle.Exclamation, My.Resources.strWarning)
        End If

    End Sub

    ''' <summary>
    ''' Saves the firm archive as a zip in the temp folder, mails it to GestDitteMail, then deletes
    ''' the temp file.
    ''' </summary>
    Private Sub cmdDitteInvia_Click(sender As Object, e As EventArgs) Handles cmdDitteInvia.Click
        Dim strNome As String
        Dim strPath As String
        Dim blnRet As Boolean

        blnRet = False
        Call SelezionaDato(0, 0, eArcType.US, GestDitteID)
        If Not CurrentRecord Is Nothing Then
            strNome = modUtility.checkString(CurrentRecord(1))
            If strNome.Length > 0 Then
                'verifica temporaneo per essere spedito esista
                strPath = EcSystem.AddSlash(EcSystem.TempPath()) & strNome & ".zip"
                ' An older temp zip with the same name is deleted first. Errors while deleting are
                ' ignored, and the save then writes to the same path.
                If System.IO.File.Exists(strPath) Then
                    Try
                        System.IO.File.Delete(strPath)
                    Catch ex As Exception
                    End Try
                End If
                'salvataggio file temporaneo
                Try
                    Me.Cursor = Cursors.WaitCursor
                    Me.StatusBarText = My.Resources.strSaveArchStatusText
                    blnRet = SalvaArchivioDitta(GestDitteID, strPath)
                    Me.StatusBarText = ""
                    Me.Cursor = Cursors.Default
                    If Not blnRet Then
                        'annullato errore per gestione da log
                        MsgBox(My.Resources.strSaveArchErr02, MsgBoxStyle.Critical, My.Resources.strWarning)
                    End If
                Catch ex As Exception
                    Me.StatusBarText = ""
                    Me.Cursor = Cursors.Default
                    MsgBox(My.Resources.strSaveArchErr01 & " " & ex.Message, MsgBoxStyle.Critical, My.Resources.strWarning)
                End Try
                ' blnRet stays False when saving throws, so the mail is sent only after a
                ' successful save that left the file on disk.
                If blnRet Then
                    If System.IO.File.Exists(strPath) Then
                        'invio
                        Call EcSystem.SendMail(GestDitteMail, My.Resources.strDitteMailSubject & " " & strNome, My.Resources.strDitteMailBodyText, strPath)
                        Try
                            ' Errors while deleting the sent temp file are ignored, so a file that
                            ' cannot be deleted stays in the temp folder.
                            System.IO.File.Delete(strPath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Else
                MsgBox(My.Resources.strSaveArchErr04, MsgBoxStyle.Exclamation, My.Resources.strWarning)
                Exit Sub
            End If
        Else
            MsgBox(My.Resources.strSaveArchErr05, MsgBoxStyle.Exclamation, My.Resources.strWarning)
        End If

    End Sub

    Private Sub btnRicercaAvanzata_Click(sender As Object, e As EventArgs) Handles btnRicercaAvanzata.Click
        ' The search dialog gets the same view model, so a search made there works on this form's
        ' data.
        Dim frmRicercaAvanzata As New frmRicerca(mclsViewModel)

        Call frmRicercaAvanzata.ShowDialog()

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Call Me.Help("")
    End Sub

    ''' <summary>
    ''' Gestione chiusura form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gestione checkbox per visualizzazione elementi obsoleti
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkFuoriProduzione_CheckBoxCheckChanged(sender As Object, e As EventArgs) Handles chkFuoriProduzione01.CheckBoxCheckChanged, chkFuoriProduzione02.CheckBoxCheckChanged

        ' The global flag is the opposite of the checkbox: checked means out-of-production items
        ' are shown. Both ribbon checkboxes share this handler and write the same flag.
        gblnNascondiFuoriProduzione = Not DirectCast(sender, RibbonCheckBox).Checked

    End Sub

End Class
End Namespace

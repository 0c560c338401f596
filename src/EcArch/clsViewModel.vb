' Runs the archive browser window. It opens the requested archives, builds an EC tree, a US tree
' or both, and builds the company grids and the group/element grids, then routes each user command
' to the table objects in TabArchivi. Callers construct the class with the archives and the start
' selection, then read FormArchivi, which calls CreateView once; after that the forms call back
' into CambiaArchivio, the create, delete and detail methods, and copy and paste. CurrentArchive
' and CurrentArchiveType are combined by TabArchIndex into the TabArchivi key, and FormPrincipale,
' FormDitte and FormAlbero pick the EC or US form from the same type, so the type must be set
' before any of them is read. SemaforoVerde blocks nested archive switches, and two clipboard
' slots hold copied groups and elements until a paste uses them up.
Imports Valvano
Imports Valvano.EcBase
Imports Valvano.EcDitte
Imports Valvano.EcDataObj
Imports Valvano.ECGrid
Imports ECTemplate

Namespace EcArch
''' <summary>
''' One instance drives one archive window. Form fields exist for both types, but only those for the
''' requested type are created, so any of them may be Nothing.
''' </summary>
Friend Class clsViewModel
    Private mfrmArchivi As frmArchiviNew 'Oggetto passato dal ViewModel, che contiene tutti gli elementi grafici relativi agli archivi
    ''' <summary>
    ''' Holds the group/element grid forms. CreateView creates it unless every archive is the
    ''' companies archive; otherwise the FiglioGenericoDaAltroPadre path of CambiaArchivio creates
    ''' it.
    ''' </summary>
    Private mfrmContainer As frmContainer
    ''' <summary>
    ''' Holds the company grid forms; created only when the companies archive (eArcDB.Ditte) is
    ''' among the opened archives.
    ''' </summary>
    Private mfrmContainerDitte As frmContainer

    Private mfrmContainerTree As frmContainer
    ''' <summary>
    ''' Group/element grid forms, one per type. A type that CreateView did not build stays Nothing,
    ''' and FormPrincipale then returns Nothing for it.
    ''' </summary>
    Private mfrmECGrids As frmPrincipal = Nothing
    Private mfrmUSGrids As frmPrincipal = Nothing
    ''' <summary>
    ''' Company grid forms, one per type, docked inside mfrmContainerDitte.
    ''' </summary>
    Private mfrmUSDitte As frmDitte = Nothing
    Private mfrmECDitte As frmDitte = Nothing
    ''' <summary>
    ''' Archive trees, one per type. They are declared WithEvents so that the handler at the end of
    ''' the class can copy node expansion from one tree to the other.
    ''' </summary>
    Private WithEvents mfrmECTreeView As frmTree
    Private WithEvents mfrmUSTreeView As frmTree

    Private mobjCurrentType As eArcType 'Indica il popolamento attuale del database attivo.
    ''' <summary>
    ''' The order of this array sets the order of tree roots and list items, and the expansion
    ''' mirroring relies on that order.
    ''' </summary>
    Private mobjArchivi() As eArcDB 'Archivi da mostrare.
    ''' <summary>
    ''' -1 until the first archive is loaded. CambiaTipoVisualizzato briefly sets it to -100,
    ''' through CurrentArchive, to force a reload.
    ''' </summary>
    Private mintCurrentArch As Integer = -1 'Archivio correntemente aperto.
    Private mblnVerde As Boolean = True 'verifica loop o chiamate multiple.

    Private mobjTipoFinestra As eCodFinestra 'Tipo di utilizzo che si desidera fare dell'applicazione: gestione, selezione, inserimento.
    ''' <summary>
    ''' Slot 0 holds copied groups (ClipboardGruppi) and slot 1 holds copied elements
    ''' (ClipboardElementi).
    ''' </summary>
    Private mobjClipBoard(1) As clsClipboardObject
    ''' <summary>
    ''' Row templates that loadDati rebuilds to match the current grid columns and hands to the
    ''' tables as their RowTemplate.
    ''' </summary>
    Private mobjRowGruppi As New DataGridViewRow
    Private mobjRowElementi As New DataGridViewRow
    Private mstrRet As String = String.Empty 'stringa di where da utilizzare per la copia.

    ''' <summary>
    ''' Archive shown first. The constructor sets it, and the first loadDati call applies it as
    ''' CurrentArchive.
    ''' </summary>
    Private mintSelectedArchive As Integer
    ''' <summary>
    ''' Copied into the MultiSelect setting of every element grid that CreateView builds.
    ''' </summary>
    Private mblnMultiSelection As Boolean = False
    ''' <summary>
    ''' Group and element codes decoded from the constructor's selection string for PrimaSelezione;
    ''' -1 means nothing to select.
    ''' </summary>
    Private mintSelectedGroup As Integer = -1
    Private mintSelectedObject As Integer = -1
    ''' <summary>
    ''' Type of the start selection. It decides which tab comes forward in a mixed EC/US window and
    ''' adds the 100 offset in PrimaSelezione.
    ''' </summary>
    Private mobjSelectedType As eArcType = eArcType.None

    ''' <summary>
    ''' True until the first loadDati call has applied mintSelectedArchive.
    ''' </summary>
    Private mblnPrimaSel As Boolean = True
    ''' <summary>
    ''' When True, every create, delete, reorder, copy and paste button stays disabled.
    ''' </summary>
    Private mblnAllReadOnly As Boolean = False
    ''' <summary>
    ''' Keeps the type the window was opened with, while mobjCurrentType follows the user's
    ''' switches.
    ''' </summary>
    Private meOperationArcType As eArcType = eArcType.None

    ''' <summary>
    ''' Stores the options and decodes the start selection. vstrObjSelected is a type letter, e or u
    ''' in either case, followed by a number. For example, "U15" with selected archive 3 in a
    ''' management window gives type US, element 15 and the group that GetGruppoDaElemento returns
    ''' for it; with archive 0 or a SelezionePag window the same 15 is read as a group code. Any
    ''' other string preselects nothing and takes the type from vobjArcType, with None falling back
    ''' to EC.
    ''' </summary>
    Sub New(ByVal vobjArcType As eArcType, ByVal vshtArchivi() As eArcDB, ByVal vobjTipoFinestra As eCodFinestra, ByVal vshtSelected As Int16, ByVal vstrObjSelected As String, ByVal vblnMultiselection As Boolean, ByVal vblnAllReadOnly As Boolean)

        Dim vstrTemp(2) As String   'stringa temporanea
        Dim vstrObjParameters As String()   'Elenco dei parametri che verranno passati al documento.
        Dim vstrSeparator As Char() = New Char() {"-"c}
        mobjArchivi = vshtArchivi
        mobjCurrentType = vobjArcType
        mobjTipoFinestra = vobjTipoFinestra
        mblnMultiSelection = vblnMultiselection
        mblnAllReadOnly = vblnAllReadOnly
        meOperationArcType = vobjArcType
        ' A value of 0 or less counts as no choice, so archive 0 is the start archive only when it
        ' comes first in vshtArchivi. An empty list gives -1.
        If vshtSelected > 0 Then
            mintSelectedArchive = vshtSelected
        Else
            If vshtArchivi.Length > 0 Then
                mintSelectedArchive = vshtArchivi(0)
            Else
                mintSelectedArchive = -1
            End If
        End If

        ' The string needs at least the letter and one character after it before the prefix is
        ' tested.
        If vstrObjSelected.Length > 1 Then
            If ((vstrObjSelected(0).ToString.ToLower = "e") Or vstrObjSelected(0).ToString.ToLower = "u") AndAlso IsNumeric(vstrObjSelected.Substring(1)) Then
                mobjSelectedType = IIf(vstrObjSelected(0).ToString.ToLower = "e", eArcType.EC, eArcType.US)
                ' Archive 0 and SelezionePag windows select whole rows of the group grid, so there
                ' the number is a group code, not an element code.
                If mintSelectedArchive = 0 OrElse vobjTipoFinestra = eCodFinestra.SelezionePag Then
                    mintSelectedGroup = Integer.Parse(vstrObjSelected.Substring(1))
                Else
                    mintSelectedObject = Integer.Parse(vstrObjSelected.Substring(1))
                    mintSelectedGroup = GetGruppoDaElemento(mintSelectedObject)
                End If
                ' Leaves early so the fallback below does not overwrite the type read from the
                ' string.
                Exit Sub
            End If
        End If

        If vobjArcType <> eArcType.None Then
            mobjSelectedType = vobjArcType
        Else
            mobjSelectedType = eArcType.EC
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the US tree from mobjArchivi while keeping what the user sees. The expansion of
    ''' each root is saved by position, and the selected node is saved by its Name together with its
    ''' parent's Name; both are restored after the roots are added again. Restoring by position
    ''' works because the roots are rebuilt from the same mobjArchivi in the same order. An empty
    ''' tree is left untouched. eliminaDitta calls this after removing a company.
    ''' </summary>
    Friend Sub UpdateUSArchivesTree()
        Dim strCurrentNodeParent As String = ""
        Dim strCurrentNodeChild As String = ""

        If mfrmUSTreeView.tvwAlbero.Nodes.Count > 0 Then
            Dim mblnExpanded(mfrmUSTreeView.tvwAlbero.Nodes.Count - 1) As Boolean
            Dim i As Integer = 0
            For Each currNode As TreeNode In mfrmUSTreeView.tvwAlbero.Nodes
                mblnExpanded(i) = currNode.IsExpanded
                i += 1
            Next

            ' Level 0 is an archive root. A deeper node is remembered together with its root, so
            ' the same child can be found again after the rebuild.
            If mfrmUSTreeView.tvwAlbero.SelectedNode IsNot Nothing Then
                If mfrmUSTreeView.tvwAlbero.SelectedNode.Level = 0 Then
                    strCurrentNodeParent = mfrmUSTreeView.tvwAlbero.SelectedNode.Name
                    strCurrentNodeChild = ""
                Else
                    strCurrentNodeParent = mfrmUSTreeView.tvwAlbero.SelectedNode.Parent.Name
                    strCurrentNodeChild = mfrmUSTreeView.tvwAlbero.SelectedNode.Name
                End If
            End If

            ' The old nodes leave the tree here, so the selection is found again below by
            ' comparing names, not node objects.
            mfrmUSTreeView.tvwAlbero.Nodes.Clear()

            For Each currArchive As eArcDB In mobjArchivi
                AddUSArchiveToTree(currArchive)
            Next

            If strCurrentNodeParent.Length > 0 Then
                Dim parentNodeFound As TreeNode = Nothing
                For Each currParent As TreeNode In mfrmUSTreeView.tvwAlbero.Nodes
                    If currParent.Name = strCurrentNodeParent Then
                        parentNodeFound = currParent
                        Exit For
                    End If
                Next
                If parentNodeFound IsNot Nothing Then
                    ' With no child name saved, the selection returns to the root itself. If the
                    ' child is gone, nothing is selected.
                    If strCurrentNodeChild.Length > 0 Then
                        For Each currChild As TreeNode In parentNodeFound.Nodes
                            If currChild.Name = strCurrentNodeChild Then
                                mfrmUSTreeView.tvwAlbero.SelectedNode = currChild
                                Exit For
                            End If
                        Next
                    Else
                        mfrmUSTreeView.tvwAlbero.SelectedNode = parentNodeFound
                    End If
                End If
            End If

            ' Re-applies each root's saved expansion by position; this index matches the one used
            ' while saving.
            i = 0
            For Each currNode As TreeNode In mfrmUSTreeView.tvwAlbero.Nodes
                If mblnExpanded(i) Then
                    currNode.Expand()
                Else
                    currNode.Collapse()
                End If
                i += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the archive as a root of the EC tree, keyed by its plain number (archive 5 gets key
    ''' "5"). The children under it come from the Nodes of the archive's first table (element 0 of
    ''' creaCodTabella). If that table returns Nothing, the root stays without children.
    ''' </summary>
    Friend Sub AddECArchiveToTree(ByVal veArc As eArcDB)
        Dim myNode As TreeNode
        Dim objChildren() As TreeNode
        Dim objGenericArch As clsGenericArchive
        Dim objGenericTable As clsGenericTable
        myNode = mfrmECTreeView.tvwAlbero.Nodes.Add(CStr(CInt(veArc)), creaNomeArchivio(veArc))
        objGenericArch = TabArchivi(CType(veArc, Integer))
        objGenericTable = objGenericArch.TrovaTabella(creaCodTabella(CInt(veArc))(0))
        objChildren = objGenericTable.Nodes
        If Not objChildren Is Nothing Then
            myNode.Nodes.AddRange(objChildren)
        End If
    End Sub

    ''' <summary>
    ''' US counterpart of AddECArchiveToTree. Both the node key and the TabArchivi key add 100, so
    ''' archive 5 becomes "105", the same value TabArchIndex gives for US and the key that
    ''' selectNode and CambiaArchivio look up.
    ''' </summary>
    Friend Sub AddUSArchiveToTree(ByVal veArc As eArcDB)
        Dim myNode As TreeNode
        Dim objChildren() As TreeNode
        Dim objGenericArch As clsGenericArchive
        Dim objGenericTable As clsGenericTable
        myNode = mfrmUSTreeView.tvwAlbero.Nodes.Add(CStr(100 + CInt(veArc)), creaNomeArchivio(veArc))
        objGenericArch = TabArchivi(100 + CInt(veArc))
        objGenericTable = objGenericArch.TrovaTabella(creaCodTabella(CInt(veArc))(0))
        objChildren = objGenericTable.Nodes
        If Not objChildren Is Nothing Then
            myNode.Nodes.AddRange(objChildren)
        End If
    End Sub

    ''' <summary>
    ''' Crea le finestre che verranno visualizzate nell'interfaccia. Restituisce false se non è stato trovato nessun record.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CreateView() As Boolean

        ' Builds the window. It creates the trees for the requested type, then opens archives in
        ' mobjArchivi order with ApriArchivio and stops at the first failure, so later archives
        ' are neither opened nor listed. Only archives that opened go into lvwArchivi, with the
        ' archive enum stored in Tag. When the last result is True, the tree tabs, the containers
        ' and the grid forms are docked and the start archive's root is selected; otherwise
        ' nothing is docked and False is returned.
        Dim blnRisultato As Boolean
        Dim blnArchValvano As Boolean = False
        Dim blnOnlyGroups As Boolean = True

        'Si attiva il controllo solo se ci sono dei padri.
        mfrmArchivi = New frmArchiviNew(Me)

        ' The status-bar link text and target are set only for this application layout.
        If AppLayout = eAppLayout.ElsSTR Then
            mfrmArchivi.StatusBarLinkText = "www.partner.example"
            mfrmArchivi.StatusBarLinkURL = "http://www.partner.example"
        End If

        ' Case Else covers None: both trees are built, and every archive is opened both as EC and
        ' as US.
        Select Case mobjCurrentType
            Case eArcType.EC
                mfrmECTreeView = New frmTree(Me)
            Case eArcType.US
                mfrmUSTreeView = New frmTree(Me)
            Case Else
                mfrmECTreeView = New frmTree(Me)
                mfrmUSTreeView = New frmTree(Me)
        End Select

        For Each currArchive As eArcDB In mobjArchivi
            Select Case mobjCurrentType
                Case eArcType.EC
                    blnRisultato = ApriArchivio(currArchive, eArcType.EC, mobjTipoFinestra, mblnAllReadOnly)
                    If blnRisultato = False Then Exit For
                    Me.AddECArchiveToTree(currArchive)
                Case eArcType.US
                    blnRisultato = ApriArchivio(currArchive, eArcType.US, mobjTipoFinestra, mblnAllReadOnly)
                    If blnRisultato = False Then Exit For
                    Me.AddUSArchiveToTree(currArchive)
                Case Else
                    blnRisultato = ApriArchivio(currArchive, eArcType.EC, mobjTipoFinestra, mblnAllReadOnly)
                    If blnRisultato = False Then Exit For
                    Me.AddECArchiveToTree(currArchive)
                    ' In the mixed case the result of the US open is not checked before the US
                    ' root is added. That result is the one kept in blnRisultato, so it alone
                    ' decides whether the archive is listed and whether the view is docked.
                    blnRisultato = ApriArchivio(currArchive, eArcType.US, mobjTipoFinestra, mblnAllReadOnly)
                    Me.AddUSArchiveToTree(currArchive)
            End Select
            ' blnOnlyGroups stays True only when every archive is the companies archive.
            ' blnArchValvano becomes True when the companies archive is among them. The two
            ' choose between the company grid alone, both containers, or the group and element
            ' grids alone.
            If currArchive <> eArcDB.Ditte Then
                blnOnlyGroups = False
            Else
                blnArchValvano = True
            End If

            ' Archives that failed are never listed, and the loop above already ended at the first
            ' EC failure.
            If blnRisultato = True Then
                mfrmArchivi.lvwArchivi.Items.Add(CStr(currArchive), creaNomeArchivio(currArchive), 0)
                mfrmArchivi.lvwArchivi.Items.Item(mfrmArchivi.lvwArchivi.Items.Count - 1).Tag = currArchive
            End If
        Next

        'Se l'apertura è andata a buon fine, si apre il DockPanel.
        If blnRisultato = True Then
            Dim strNodeKey As String

            Select Case mobjCurrentType
                Case eArcType.EC
                    mfrmECTreeView.Tag = eArcType.EC
                    If AppLayout = eAppLayout.ElsSTR Then
                        mfrmECTreeView.TabText = My.Resources.strArchiviSTR
                    Else
                        mfrmECTreeView.TabText = My.Resources.strArchiviValvano
                    End If
                    mfrmECTreeView.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.DockLeft)
                Case eArcType.US
                    mfrmUSTreeView.Tag = eArcType.US
                    ' In company-management windows the US tabs carry the company labels instead
                    ' of the user labels.
                    mfrmUSTreeView.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchiviDitta, My.Resources.strArchiviUtente)
                    mfrmUSTreeView.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.DockLeft)
                Case Else
                    mfrmECTreeView.Tag = eArcType.EC
                    If AppLayout = eAppLayout.ElsSTR Then
                        mfrmECTreeView.TabText = My.Resources.strArchiviSTR
                    Else
                        mfrmECTreeView.TabText = My.Resources.strArchiviValvano
                    End If
                    mfrmECTreeView.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.DockLeft)
                    mfrmUSTreeView.Tag = eArcType.US
                    mfrmUSTreeView.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchiviDitta, My.Resources.strArchiviUtente)
                    mfrmUSTreeView.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.DockLeft)
            End Select

            ' Root key of the start archive: the plain number for EC, 100 plus the number
            ' otherwise, matching AddECArchiveToTree and AddUSArchiveToTree. In the mixed case
            ' this is the US form of the key.
            strNodeKey = IIf(mobjCurrentType = eArcType.EC, CStr(mintSelectedArchive), CStr(100 + mintSelectedArchive))

            'Si rende visibile l'albero degli archivi all'interno del DockPanel.
            If blnOnlyGroups Then
                mfrmContainerDitte = New frmContainer(Me)
                mfrmContainerDitte.TabText = My.Resources.strArchivioDitte
                mfrmContainerDitte.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.Document)
                Select Case mobjCurrentType
                    Case eArcType.EC
                        mfrmECDitte = New frmDitte(Me)
                        If AppLayout = eAppLayout.ElsSTR Then
                            mfrmECDitte.TabText = My.Resources.strArchivioSTR
                        Else
                            mfrmECDitte.TabText = My.Resources.strArchivioValvano
                        End If
                        mfrmECDitte.Tag = eArcType.EC
                        mfrmECDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                        ' Nodes(key) returns Nothing for an absent key, which clears the selection
                        ' rather than raising an error.
                        mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)

                    Case eArcType.US
                        mfrmUSDitte = New frmDitte(Me)
                        mfrmUSDitte.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                        mfrmUSDitte.Tag = eArcType.US
                        mfrmUSDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                        mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)

                    Case Else
                        mfrmECDitte = New frmDitte(Me)
                        If AppLayout = eAppLayout.ElsSTR Then
                            mfrmECDitte.TabText = My.Resources.strArchivioSTR
                        Else
                            mfrmECDitte.TabText = My.Resources.strArchivioValvano
                        End If
                        mfrmECDitte.Tag = eArcType.EC
                        mfrmECDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                        mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)

                        mfrmUSDitte = New frmDitte(Me)
                        mfrmUSDitte.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                        mfrmUSDitte.Tag = eArcType.US
                        mfrmUSDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                        mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)
                        ' Both company forms share one dock panel and US was shown last, so
                        ' showing EC again brings it to the front when the start selection is EC.
                        If mobjSelectedType = eArcType.EC Then
                            mfrmECDitte.Show()
                        End If
                End Select
            Else
                If blnArchValvano Then
                    mfrmContainerDitte = New frmContainer(Me)
                    mfrmContainer = New frmContainer(Me)
                    mfrmContainerDitte.TabText = My.Resources.strArchivioDitte
                    mfrmContainerDitte.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.Document)
                    mfrmContainer.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.Document)
                    Select Case mobjCurrentType
                        Case eArcType.EC
                            mfrmECDitte = New frmDitte(Me)
                            mfrmECGrids = New frmPrincipal(Me)
                            If AppLayout = eAppLayout.ElsSTR Then
                                mfrmECGrids.TabText = My.Resources.strArchivioSTR
                                mfrmECDitte.TabText = My.Resources.strArchivioSTR
                            Else
                                mfrmECGrids.TabText = My.Resources.strArchivioValvano
                                mfrmECDitte.TabText = My.Resources.strArchivioValvano
                            End If
                            mfrmECDitte.Tag = eArcType.EC
                            mfrmECGrids.Tag = eArcType.EC
                            ' The element grid follows the constructor's multi-selection option;
                            ' group grids keep their own setting.
                            mfrmECGrids.dgvElementi.MultiSelect = mblnMultiSelection
                            mfrmECGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmECDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)
                        Case eArcType.US
                            mfrmUSDitte = New frmDitte(Me)
                            mfrmUSGrids = New frmPrincipal(Me)
                            mfrmUSGrids.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSDitte.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSDitte.Tag = eArcType.US
                            mfrmUSGrids.Tag = eArcType.US
                            mfrmUSGrids.dgvElementi.MultiSelect = mblnMultiSelection
                            mfrmUSGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)
                        Case Else
                            mfrmECDitte = New frmDitte(Me)
                            mfrmECGrids = New frmPrincipal(Me)
                            If AppLayout = eAppLayout.ElsSTR Then
                                mfrmECGrids.TabText = My.Resources.strArchivioSTR
                                mfrmECDitte.TabText = My.Resources.strArchivioSTR
                            Else
                                mfrmECGrids.TabText = My.Resources.strArchivioValvano
                                mfrmECDitte.TabText = My.Resources.strArchivioValvano
                            End If
                            mfrmECDitte.Tag = eArcType.EC
                            mfrmECGrids.Tag = eArcType.EC
                            mfrmECGrids.dgvElementi.MultiSelect = mblnMultiSelection

                            mfrmUSDitte = New frmDitte(Me)
                            mfrmUSGrids = New frmPrincipal(Me)
                            mfrmUSGrids.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSDitte.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSDitte.Tag = eArcType.US
                            mfrmUSGrids.Tag = eArcType.US
                            mfrmUSGrids.dgvElementi.MultiSelect = mblnMultiSelection

                            ' All four forms are docked first. The extra Show calls below bring
                            ' the EC pair forward only when the start selection is EC; otherwise
                            ' the US forms, docked last, stay in front.
                            mfrmECGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmECDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSDitte.Show(mfrmContainerDitte.EcDockPanel1, ECDocking.DockState.Document)
                            If mobjSelectedType = eArcType.EC Then
                                mfrmECGrids.Show()
                                mfrmECDitte.Show()
                            End If
                            mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)
                            mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)
                    End Select
                Else
                    ' No companies archive is present, so only the group/element container is
                    ' created, and mfrmContainerDitte stays Nothing.
                    mfrmContainer = New frmContainer(Me)
                    mfrmContainer.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.Document)
                    Select Case mobjCurrentType
                        Case eArcType.EC
                            mfrmECGrids = New frmPrincipal(Me)
                            If AppLayout = eAppLayout.ElsSTR Then
                                mfrmECGrids.TabText = My.Resources.strArchivioSTR
                            Else
                                mfrmECGrids.TabText = My.Resources.strArchivioValvano
                            End If
                            mfrmECGrids.Tag = eArcType.EC
                            mfrmECGrids.dgvElementi.MultiSelect = mblnMultiSelection
                            mfrmECGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)

                        Case eArcType.US
                            mfrmUSGrids = New frmPrincipal(Me)
                            mfrmUSGrids.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSGrids.Tag = eArcType.US
                            mfrmUSGrids.dgvElementi.MultiSelect = mblnMultiSelection
                            mfrmUSGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)

                        Case Else
                            mfrmECGrids = New frmPrincipal(Me)
                            If AppLayout = eAppLayout.ElsSTR Then
                                mfrmECGrids.TabText = My.Resources.strArchivioSTR
                            Else
                                mfrmECGrids.TabText = My.Resources.strArchivioValvano
                            End If
                            mfrmECGrids.Tag = eArcType.EC
                            mfrmECGrids.dgvElementi.MultiSelect = mblnMultiSelection

                            mfrmUSGrids = New frmPrincipal(Me)
                            mfrmUSGrids.TabText = IIf(TipoOperazione = eCodFinestra.GestioneDitta, My.Resources.strArchivioDitta, My.Resources.strArchivioUtente)
                            mfrmUSGrids.Tag = eArcType.US
                            mfrmUSGrids.dgvElementi.MultiSelect = mblnMultiSelection

                            mfrmECGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            mfrmUSGrids.Show(mfrmContainer.EcDockPanel1, ECDocking.DockState.Document)
                            ' As above, the EC grid is brought forward only when the start
                            ' selection is EC.
                            If mobjSelectedType = eArcType.EC Then
                                mfrmECGrids.Show()
                            End If
                            mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(strNodeKey)
                            mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(strNodeKey)
                    End Select
                End If
            End If
        End If
        ' False means an archive failed to open. In that case nothing was docked, although
        ' mfrmArchivi already exists.
        Return blnRisultato
    End Function

    ''' <summary>
    ''' Applies the start selection once the grids are filled. It finds the group row whose code
    ''' column equals mintSelectedGroup, scrolls to it and selects it, then does the same in the
    ''' element grid for mintSelectedObject. The TabArchivi key adds 100 per type step, so 0 and 100
    ''' are the EC and US companies archives, which have only a company grid. Nothing happens when
    ''' that key is not loaded or no row matches.
    ''' </summary>
    Sub PrimaSelezione()
        Dim i As Integer = 0
        Dim blnFound As Boolean = False
        Dim intSelectedRowIDX As Integer
        Dim intIDGruppo() As Integer = New Integer(1) {}
        Dim intCampi(18) As Integer
        Dim myGridGruppi As UecDataGridView = Nothing
        Dim myGridElementi As UecDataGridView = Nothing
        ' Example: archive 5 with a US start selection gives 105; the companies archive gives 0
        ' for EC and 100 for US.
        Dim intSelectedArch As Integer = mintSelectedArchive + (100 * mobjSelectedType)

        intIDGruppo = creaCodTabella(mintSelectedArchive)
        intCampi = creaArrayCampi(CType(mintSelectedArchive, eArcDB), intIDGruppo(0))
        If TabArchivi.ContainsKey(intSelectedArch) Then
            ' PosizioneRiga turns the first field number of the group table into its grid column
            ' index, where the row code is read.
            intSelectedRowIDX = CType(TabArchivi(intSelectedArch).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
            ' Grids are picked by CurrentArchiveType, which must already match the selected type;
            ' for None no grid is picked and the method does nothing.
            Select Case CurrentArchiveType
                Case eArcType.EC
                    If intSelectedArch = 0 Then
                        myGridGruppi = mfrmECDitte.dgvGruppi
                    Else
                        myGridGruppi = mfrmECGrids.dgvGruppi
                        myGridElementi = mfrmECGrids.dgvElementi
                    End If
                Case eArcType.US
                    If intSelectedArch = 100 Then
                        myGridGruppi = mfrmUSDitte.dgvGruppi
                    Else
                        myGridGruppi = mfrmUSGrids.dgvGruppi
                        myGridElementi = mfrmUSGrids.dgvElementi
                    End If
            End Select

            If Not myGridGruppi Is Nothing Then
                ' Stops at the first row whose code matches; CheckInt turns empty cells into a
                ' number so the comparison does not fail.
                While Not blnFound And i < myGridGruppi.Rows.Count
                    If CheckInt(myGridGruppi.Rows(i).Cells(intSelectedRowIDX).Value) = mintSelectedGroup Then
                        blnFound = True
                        myGridGruppi.FirstDisplayedScrollingRowIndex = i
                        myGridGruppi.Rows(i).Selected = True
                    End If
                    i += 1
                End While

                If Not myGridElementi Is Nothing Then
                    blnFound = False
                    i = 0
                    ' Elements are searched only for a positive object code, and never in the EC
                    ' companies archive (key 0).
                    If mintSelectedObject > 0 And intSelectedArch > 0 Then
                        ' intIDGruppo(1) is the element table, so its first field gives the column
                        ' of the element code.
                        intCampi = creaArrayCampi(CType(mintSelectedArchive, eArcDB), intIDGruppo(1))
                        Dim intSelectedObjectIDX As Integer = CType(TabArchivi(intSelectedArch).TabElementi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                        While Not blnFound And i < myGridElementi.Rows.Count
                            If CheckInt(myGridElementi.Rows(i).Cells(intSelectedObjectIDX).Value) = mintSelectedObject Then
                                blnFound = True
                                ' The selection is cleared first so that only the found element
                                ' stays selected in a multi-select grid.
                                myGridElementi.ClearSelection()
                                myGridElementi.FirstDisplayedScrollingRowIndex = i
                                myGridElementi.Rows(i).Selected = True
                            End If
                            i += 1
                        End While
                    End If
                End If
            End If
        Else
            'Non è stato selezionato nessun oggetto.
        End If
    End Sub

    ''' <summary>
    ''' Ends any cell edit still open before the window closes, so a value still in the editor is
    ''' committed to the grid. Archive 0 has only the company grid; every other archive has a group
    ''' grid and an element grid.
    ''' </summary>
    Friend Sub FormArchiviClosing()
        If CurrentArchive = 0 Then
            If Not FormDitte Is Nothing Then
                If FormDitte.dgvGruppi.IsCurrentCellInEditMode Then
                    FormDitte.dgvGruppi.EndEdit()
                End If
            End If
        Else
            If Not FormPrincipale Is Nothing Then
                If FormPrincipale.dgvGruppi.IsCurrentCellInEditMode Then
                    FormPrincipale.dgvGruppi.EndEdit()
                End If
                If FormPrincipale.dgvElementi.IsCurrentCellInEditMode Then
                    FormPrincipale.dgvElementi.EndEdit()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the window between EC and US. When the type really changes, or blnForce is set, the
    ''' current archive is reloaded for the new type and that type's tree and forms are brought
    ''' forward. The reload sets CurrentArchive to -100 before calling CambiaArchivio: with archive
    ''' 5 open, CambiaArchivio(5) then sees a different archive with no ID and takes the AltroPadre
    ''' path, which reloads the grids. The reload is skipped while SemaforoVerde is False or while
    ''' no archive is open.
    ''' </summary>
    Friend Sub CambiaTipoVisualizzato(ByVal vobjArcType As eArcType, Optional ByVal blnForce As Boolean = False)
        Dim blnValvano As Boolean = False
        Dim intCurrArch As Integer
        intCurrArch = CurrentArchive
        mfrmArchivi.Cursor = Cursors.WaitCursor
        If vobjArcType <> CurrentArchiveType OrElse blnForce Then
            ' Set before the reload so that TabArchIndex, FormPrincipale and FormDitte already
            ' point at the new type's table and forms.
            CurrentArchiveType = vobjArcType

            'carica dati scelti.
            If intCurrArch >= 0 And SemaforoVerde Then
                intCurrArch = CurrentArchive
                CurrentArchive = -100
                CambiaArchivio(intCurrArch)
            End If

            ' Only EC and US are handled. For None no form is shown, and the buttons are refreshed
            ' as if the type were not EC.
            Select Case CurrentArchiveType
                Case eArcType.EC
                    blnValvano = True
                    mfrmECTreeView.Show()
                    If Not mfrmUSTreeView Is Nothing Then
                        mfrmUSTreeView.Hide()
                    End If
                    If Not mfrmECGrids Is Nothing AndAlso Not mfrmContainer Is Nothing Then
                        ' Show with the container's panel re-activates the already docked form
                        ' inside that container.
                        mfrmECGrids.Show(mfrmContainer.EcDockPanel1)
                    End If
                    If Not mfrmECDitte Is Nothing AndAlso Not mfrmContainerDitte Is Nothing Then
                        mfrmECDitte.Show(mfrmContainerDitte.EcDockPanel1)
                    End If

                Case eArcType.US
                    blnValvano = False
                    mfrmUSTreeView.Show()
                    If Not mfrmECTreeView Is Nothing Then
                        mfrmECTreeView.Hide()
                    End If
                    If Not mfrmUSGrids Is Nothing AndAlso Not mfrmContainer Is Nothing Then
                        mfrmUSGrids.Show(mfrmContainer.EcDockPanel1)
                    End If
                    If Not mfrmUSDitte Is Nothing AndAlso Not mfrmContainerDitte Is Nothing Then
                        mfrmUSDitte.Show(mfrmContainerDitte.EcDockPanel1)
                    End If
            End Select

            UpdatePulsantiGruppiElementi(blnValvano)
        End If
        mfrmArchivi.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' vblnValvano is True for the supplier archive. There, create, delete, reorder and paste stay
    ''' off, while copying is still allowed. Group operations never apply to the companies archive,
    ''' number 0.
    ''' </summary>
    Private Sub UpdatePulsantiGruppiElementi(ByVal vblnValvano As Boolean)
        'Relativi all'elemento selezionato.
        mfrmArchivi.btnCreaElemento.Enabled = Not vblnValvano And Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)
        ' Example: for a US archive 0 in a GestioneDitta window, element create, delete and copy
        ' are all off; the same archive in a Gestione window keeps them on.
        mfrmArchivi.btnEliminaElemento.Enabled = Not vblnValvano And Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)
        ' Reordering IDs also needs a non-zero archive and is never offered in company-management
        ' windows.
        mfrmArchivi.btnRiordinaID.Enabled = Not vblnValvano And Not mblnAllReadOnly And CurrentArchive <> 0 And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)

        mfrmArchivi.btnCreaGruppo.Enabled = Not vblnValvano And Not mblnAllReadOnly And CurrentArchive <> 0
        mfrmArchivi.btnEliminaGruppo.Enabled = Not vblnValvano And Not mblnAllReadOnly And CurrentArchive <> 0
        ' The copy buttons ignore vblnValvano. Group copy needs only a non-zero archive and an
        ' editable window.
        mfrmArchivi.btnCopiaGruppo.Enabled = Not mblnAllReadOnly And CurrentArchive <> 0
        mfrmArchivi.btnCopiaElemento.Enabled = Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)

        ' The paste buttons change only when the clipboard came from the current archive;
        ' otherwise they keep the state last set by the clipboard setters or at the end of
        ' CambiaArchivio.
        If Not ClipboardElementi Is Nothing Then
            If CurrentArchive = ClipboardElementi.Archive Then
                mfrmArchivi.btnIncollaElemento.Enabled = Not vblnValvano And Not mblnAllReadOnly
            End If
        End If

        If Not ClipboardGruppi Is Nothing Then
            If CurrentArchive = ClipboardGruppi.Archive Then
                mfrmArchivi.btnIncollaGruppo.Enabled = Not vblnValvano And Not mblnAllReadOnly And CurrentArchive <> 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Central archive switch, called from the trees, the archive list and other methods here. The
    ''' pair (vintArchivio, vintID), compared with CurrentArchive, picks one of five paths; vintID
    ''' is a child key such as a company code, and -1 means the archive root. SemaforoVerde makes
    ''' the call do nothing but set the cursor while another switch is running, so selections made
    ''' during a switch do not start a second one. vobjArcType is read only on the path that stays
    ''' in the companies archive.
    ''' </summary>
    Friend Sub CambiaArchivio(ByVal vintArchivio As Integer, _
                              Optional ByVal vobjArcType As eArcType = eArcType.None, _
                              Optional ByVal vintID As Integer = -1)

        Dim objTipoCambioArchivio As eCambioArchivio
        Dim blnTrovato As Boolean = False
        Dim i As Integer = 0
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        mfrmArchivi.Cursor = Cursors.WaitCursor
        'Controlla che nessun'altro loop sia attivo.
        If SemaforoVerde Then
            SemaforoVerde = False

            'Controlla che l'immagine abbia terminato di essere caricata.
            UpdateImageThreadSafe(FormAlbero.objPageImmagine, "BackgroundImage", "", eUpdateImagePlaceOfView.eFormTree)

            'Determina che tipo di cambiamento si verifica.
            If vintArchivio <> CurrentArchive And vintID < 0 Then
                objTipoCambioArchivio = eCambioArchivio.AltroPadre
            ElseIf vintArchivio <> CurrentArchive And vintID >= 0 Then
                If vintArchivio = 0 Then
                    objTipoCambioArchivio = eCambioArchivio.FiglioDitteDaAltroPadre
                Else
                    objTipoCambioArchivio = eCambioArchivio.FiglioGenericoDaAltroPadre
                End If
            ElseIf vintArchivio = CurrentArchive And vintID < 0 Then
                objTipoCambioArchivio = eCambioArchivio.PadreDaFiglioCorrente
            ElseIf vintArchivio = CurrentArchive And vintID > 0 Then
                objTipoCambioArchivio = eCambioArchivio.FiglioDaPadreCorrente
            End If

            'Modifica l'archivio corrente.
            CurrentArchive = vintArchivio

            ' CurrentArchive was changed just above, so TabArchIndex and both loadDati overloads
            ' already read the new archive.
            Select Case objTipoCambioArchivio
                Case eCambioArchivio.AltroPadre
                    Select Case CType(vintArchivio, eArcDB)
                        Case eArcDB.Ditte

                            ' Any type other than US, None included, is treated as EC from here
                            ' on.
                            If CurrentArchiveType = eArcType.US Then
                                CurrentArchiveType = eArcType.US
                                loadDati(mfrmUSDitte, eArcType.US)
                            Else
                                CurrentArchiveType = eArcType.EC
                                loadDati(mfrmECDitte, eArcType.EC)
                            End If
                            If Not mfrmContainer Is Nothing Then
                                mfrmContainer.Hide()
                            End If

                            ' Companies archive: the company container replaces the grid
                            ' container, and the group panel is disabled.
                            mfrmContainerDitte.Show()

                            'Disabilita gli oggetti scena di gestione.
                            mfrmArchivi.pnlGruppi.Enabled = False

                            UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                            ' Setting Supporto first makes the second assignment a real change of
                            ' tab, so GruppiElementi is activated again. This runs only when no
                            ' tab, that same tab, or a hidden tab is active.
                            If mfrmArchivi.RibbonMain.ActiveTab Is Nothing OrElse (mfrmArchivi.RibbonMain.ActiveTab Is mfrmArchivi.RibbonTabGruppiElementi Or Not mfrmArchivi.RibbonMain.ActiveTab.Visible) Then
                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                            End If
                            ' Reordering is always off for companies. The element buttons override
                            ' what UpdatePulsantiGruppiElementi set and need no archive-0 test,
                            ' since this path is archive 0.
                            mfrmArchivi.btnRiordinaID.Enabled = False
                            mfrmArchivi.btnCreaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                            mfrmArchivi.btnEliminaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)

                            mfrmArchivi.btnCopiaElemento.Enabled = Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                        Case Else
                            If CurrentArchiveType = eArcType.US Then
                                CurrentArchiveType = eArcType.US
                                loadDati(mfrmUSGrids)
                            Else
                                CurrentArchiveType = eArcType.EC
                                loadDati(mfrmECGrids)
                            End If
                            If Not mfrmContainerDitte Is Nothing Then
                                mfrmContainerDitte.Hide()
                            End If
                            ' The grid container's tab takes the name of the archive now shown.
                            mfrmContainer.TabText = creaNomeArchivio(CType(vintArchivio, eArcDB))
                            mfrmContainer.Show()
                            ' The management tabs and the group panel are enabled only in Gestione
                            ' and GestioneDitta windows; the buttons below are set in every kind
                            ' of window.
                            If mobjTipoFinestra = eCodFinestra.Gestione Or mobjTipoFinestra = eCodFinestra.GestioneDitta Then
                                mfrmArchivi.ShowTabs(2, True)

                                'Disabilita gli oggetti scena di gestione.
                                mfrmArchivi.pnlGruppi.Enabled = True

                                'Controlla se va abilitato o meno in base al DB selezionato
                                UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                            End If

                            ' The element buttons are then set again for US only, without the
                            ' archive-0 test used by UpdatePulsantiGruppiElementi.
                            mfrmArchivi.btnRiordinaID.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                            mfrmArchivi.btnCreaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly
                            mfrmArchivi.btnEliminaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly
                            mfrmArchivi.btnCopiaElemento.Enabled = Not mblnAllReadOnly
                    End Select
                    ' EC roots are keyed by the plain archive number, US roots by TabArchIndex
                    ' (100 plus the number).
                    If CurrentArchiveType = eArcType.EC Then
                        mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(CStr(CurrentArchive))
                    Else
                        mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex))
                    End If

                Case eCambioArchivio.FiglioDaPadreCorrente
                    Select Case CType(vintArchivio, eArcDB)
                        Case eArcDB.Ditte
                            intCodTab = creaCodTabella(vintArchivio)
                            intCampi = creaArrayCampi(CType(vintArchivio, eArcDB), intCodTab(0))
                            Dim intPosCodice As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                            Select Case vobjArcType
                                Case eArcType.EC
                                    ' Same companies archive with a company chosen: nothing is
                                    ' reloaded, only the row whose code is vintID is selected. A
                                    ' None vobjArcType matches neither case and selects nothing.
                                    While Not blnTrovato And i < mfrmECDitte.dgvGruppi.Rows.Count
                                        If CheckInt(mfrmECDitte.dgvGruppi.Rows(i).Cells(intPosCodice).Value) = vintID Then
                                            blnTrovato = True
                                            'Do not blink
                                            mfrmECDitte.dgvGruppi(1, i).Selected = True
                                        End If
                                        i += 1
                                    End While
                                Case eArcType.US
                                    While Not blnTrovato And i < mfrmUSDitte.dgvGruppi.Rows.Count
                                        If CheckInt(mfrmUSDitte.dgvGruppi.Rows(i).Cells(intPosCodice).Value) = vintID Then
                                            blnTrovato = True
                                            'Do not blink
                                            mfrmUSDitte.dgvGruppi(1, i).Selected = True
                                        End If
                                        i += 1
                                    End While
                            End Select

                        ' Same generic archive with a child chosen: groups are reloaded, filtered
                        ' on vintID through the group table's intCampi(1) field.
                        Case Else
                            If CurrentArchiveType = eArcType.US Then
                                CurrentArchiveType = eArcType.US
                                loadDati(mfrmUSGrids, vintID)
                            Else
                                CurrentArchiveType = eArcType.EC
                                loadDati(mfrmECGrids, vintID)
                            End If
                            mfrmContainer.TabText = creaNomeArchivio(CType(vintArchivio, eArcDB))
                            mfrmContainer.Show()
                            If Not mfrmContainerDitte Is Nothing Then
                                mfrmContainerDitte.Hide()
                            End If
                            If mobjTipoFinestra = eCodFinestra.Gestione Or mobjTipoFinestra = eCodFinestra.GestioneDitta Then
                                mfrmArchivi.ShowTabs(2, True)
                                'Disabilita gli oggetti scena di gestione.
                                mfrmArchivi.pnlGruppi.Enabled = True

                                'Controlla se va abilitato o meno in base al DB selezionato
                                UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                            End If

                            mfrmArchivi.btnRiordinaID.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    End Select

                ' Coming from another archive onto a company node: load the company grid, swap the
                ' containers, set the buttons, then select the company row whose code is vintID.
                Case eCambioArchivio.FiglioDitteDaAltroPadre

                    If CurrentArchiveType = eArcType.US Then
                        CurrentArchiveType = eArcType.US
                        loadDati(mfrmUSDitte, eArcType.US)
                    Else
                        CurrentArchiveType = eArcType.EC
                        loadDati(mfrmECDitte, eArcType.EC)
                    End If
                    mfrmContainer.Hide()
                    mfrmContainerDitte.Show()

                    'Disabilita gli oggetti scena di gestione.
                    mfrmArchivi.pnlGruppi.Enabled = False

                    UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                    If mfrmArchivi.RibbonMain.ActiveTab Is Nothing OrElse (mfrmArchivi.RibbonMain.ActiveTab Is mfrmArchivi.RibbonTabGruppiElementi Or Not mfrmArchivi.RibbonMain.ActiveTab.Visible) Then
                        mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                        mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                    End If
                    mfrmArchivi.btnRiordinaID.Enabled = False

                    mfrmArchivi.btnCreaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    mfrmArchivi.btnEliminaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    mfrmArchivi.btnCopiaElemento.Enabled = Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)

                    ' The company code column comes from the first field of table 0 of the
                    ' companies archive.
                    intCodTab = creaCodTabella(vintArchivio)
                    intCampi = creaArrayCampi(CType(vintArchivio, eArcDB), intCodTab(0))
                    Dim intPosCodiceDitta As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                    Select Case CurrentArchiveType
                        Case eArcType.EC
                            While Not blnTrovato And i < mfrmECDitte.dgvGruppi.Rows.Count
                                If CheckInt(mfrmECDitte.dgvGruppi.Rows(i).Cells(intPosCodiceDitta).Value) = vintID Then
                                    blnTrovato = True
                                    'Do not blink
                                    mfrmECDitte.dgvGruppi(1, i).Selected = True
                                End If
                                i += 1
                            End While
                        Case eArcType.US
                            While Not blnTrovato And i < mfrmUSDitte.dgvGruppi.Rows.Count
                                If CheckInt(mfrmUSDitte.dgvGruppi.Rows(i).Cells(intPosCodiceDitta).Value) = vintID Then
                                    blnTrovato = True
                                    'Do not blink
                                    mfrmUSDitte.dgvGruppi(1, i).Selected = True
                                End If
                                i += 1
                            End While
                    End Select
                ' A company node in another generic archive. The grid container is created here
                ' when CreateView built only the company container, then the groups are loaded
                ' filtered on vintID.
                Case eCambioArchivio.FiglioGenericoDaAltroPadre
                    'Controlla se il Container è stato già creato oppure no.
                    If mfrmContainer Is Nothing Then
                        mfrmContainer = New frmContainer(Me)
                        mfrmContainer.Show(mfrmArchivi.EcDockPanel1, ECDocking.DockState.Document)
                    End If
                    mfrmContainer.TabText = creaNomeArchivio(CType(vintArchivio, eArcDB))
                    mfrmContainer.Show()
                    If Not mfrmContainerDitte Is Nothing Then
                        mfrmContainerDitte.Hide()
                    End If
                    If CurrentArchiveType = eArcType.US Then
                        CurrentArchiveType = eArcType.US
                        loadDati(mfrmUSGrids, vintID)
                    Else
                        CurrentArchiveType = eArcType.EC
                        loadDati(mfrmECGrids, vintID)
                    End If
                    If mobjTipoFinestra = eCodFinestra.Gestione Or mobjTipoFinestra = eCodFinestra.GestioneDitta Then
                        mfrmArchivi.ShowTabs(2, True)

                        'Disabilita gli oggetti scena di gestione.
                        mfrmArchivi.pnlGruppi.Enabled = True

                        'Controlla se va abilitato o meno in base al DB selezionato
                        UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                        mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                        mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                    End If
                    mfrmArchivi.btnRiordinaID.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    ' Element buttons need US and an editable window; the archive-0 test cannot
                    ' match here because this path is for archives other than 0.
                    mfrmArchivi.btnCreaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    mfrmArchivi.btnEliminaElemento.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    mfrmArchivi.btnCopiaElemento.Enabled = Not mblnAllReadOnly And Not (CurrentArchive = 0 And mobjTipoFinestra = eCodFinestra.GestioneDitta)
                ' Root of the archive already open: reload without a filter. Here the management
                ' tabs are turned on only in Gestione windows, not in GestioneDitta windows.
                Case eCambioArchivio.PadreDaFiglioCorrente
                    Select Case CType(vintArchivio, eArcDB)
                        Case eArcDB.Ditte

                            If CurrentArchiveType = eArcType.US Then
                                CurrentArchiveType = eArcType.US
                                loadDati(mfrmUSDitte, eArcType.US)
                            Else
                                CurrentArchiveType = eArcType.EC
                                loadDati(mfrmECDitte, eArcType.EC)
                            End If
                        Case Else
                            ' Same rule in the other order: US keeps US, and any other type
                            ' becomes EC.
                            If CurrentArchiveType = eArcType.EC Then
                                CurrentArchiveType = eArcType.EC
                                loadDati(mfrmECGrids)
                            Else
                                CurrentArchiveType = eArcType.US
                                loadDati(mfrmUSGrids)
                            End If
                            mfrmContainer.TabText = creaNomeArchivio(CType(vintArchivio, eArcDB))
                            mfrmContainer.Show()
                            If Not mfrmContainerDitte Is Nothing Then
                                mfrmContainerDitte.Hide()
                            End If
                            If mobjTipoFinestra = eCodFinestra.Gestione Then
                                mfrmArchivi.ShowTabs(2, True)

                                'Disabilita gli oggetti scena di gestione.
                                mfrmArchivi.pnlGruppi.Enabled = True

                                'Controlla se va abilitato o meno in base al DB selezionato
                                UpdatePulsantiGruppiElementi(CurrentArchiveType = eArcType.EC)

                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabSupporto
                                mfrmArchivi.RibbonMain.ActiveTab = mfrmArchivi.RibbonTabGruppiElementi
                            End If

                            mfrmArchivi.btnRiordinaID.Enabled = CurrentArchiveType = eArcType.US And Not mblnAllReadOnly And Not (mobjTipoFinestra = eCodFinestra.GestioneDitta)
                    End Select
            End Select

            ' The paste buttons are recomputed after every switch. Each needs a clipboard taken
            ' from this archive, a type other than EC and an editable window.
            mfrmArchivi.btnIncollaGruppo.Enabled = Not IsNothing(ClipboardGruppi) AndAlso CType(ClipboardGruppi.Archive, Integer) = CurrentArchive AndAlso CurrentArchiveType <> eArcType.EC AndAlso Not mblnAllReadOnly
            mfrmArchivi.btnIncollaElemento.Enabled = Not IsNothing(ClipboardElementi) AndAlso CType(ClipboardElementi.Archive, Integer) = CurrentArchive AndAlso CurrentArchiveType <> eArcType.EC AndAlso Not mblnAllReadOnly
            ' The flag is reopened only on this path, after the switch has finished.
            SemaforoVerde = True
        End If
        mfrmArchivi.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills a group/element grid form for CurrentArchive and CurrentArchiveType, which must both
    ''' be set before the call. Columns are cloned from the table's ColsList, since a
    ''' DataGridViewColumn can belong to only one grid, and each grid's saved layout is read from an
    ''' INI section named after the archive. The element grid ends with columns but no rows;
    ''' caricaElementi fills it for a chosen group. vintIDDitta of -1 loads every group.
    ''' </summary>
    Private Sub loadDati(ByVal vfrmGrids As frmPrincipal, Optional ByVal vintIDDitta As Integer = -1)
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        Dim strNomeGruppo As String = String.Empty
        Dim intCampoOrdinamento As Integer = -1

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
        ' Grid column used to sort the groups, taken from the group table's third field
        ' (intCampi(2)); -1 means no sort.
        intCampoOrdinamento = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(2), eDatoTabella.PosizioneRiga), Integer)

        'cancella le griglie. Si cancella l'header prima di tutto, in questo modo modificare le colonne non genera problemi.
        vfrmGrids.dgvGruppi.Rows.Clear()
        vfrmGrids.dgvGruppi.Columns.Clear()
        vfrmGrids.dgvElementi.Rows.Clear()
        vfrmGrids.dgvElementi.Columns.Clear()

        'popola la griglia di gruppi
        For Each colCurrent As DataGridViewColumn In TabArchivi(TabArchIndex).TabGruppi.ColsList
            ' Clones are added so that the table's master columns never belong to a grid.
            vfrmGrids.dgvGruppi.Columns.Add(CType(colCurrent.Clone, DataGridViewColumn))
        Next
        ' Example: archive 5 reads and writes the section GrigliaGruppi5, so each archive keeps
        ' its own column layout.
        vfrmGrids.dgvGruppi.IniSection = "GrigliaGruppi" & CurrentArchive.ToString
        vfrmGrids.dgvGruppi.InitGridDataFromINI()

        For Each colCurrent As DataGridViewColumn In TabArchivi(TabArchIndex).TabElementi.ColsList
            vfrmGrids.dgvElementi.Columns.Add(CType(colCurrent.Clone, DataGridViewColumn))
        Next
        vfrmGrids.dgvElementi.IniSection = "GrigliaElementi" & CurrentArchive.ToString
        vfrmGrids.dgvElementi.InitGridDataFromINI()

        ' The template rows get one cell per column just added. The tables receive them as
        ' RowTemplate, so they must be rebuilt whenever the columns change.
        mobjRowGruppi.CreateCells(vfrmGrids.dgvGruppi)
        TabArchivi(TabArchIndex).TabGruppi.RowTemplate = mobjRowGruppi
        mobjRowElementi.CreateCells(vfrmGrids.dgvElementi)
        TabArchivi(TabArchIndex).TabElementi.RowTemplate = mobjRowElementi

        ' Otherwise ViewLoad filters on the group table's intCampi(1) field, for example company
        ' code 12 taken from a tree child.
        If vintIDDitta < 0 Then
            TabArchivi(TabArchIndex).TabGruppi.ViewLoad()
        Else
            strNomeGruppo = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.NomeCampo), String)
            TabArchivi(TabArchIndex).TabGruppi.ViewLoad(strNomeGruppo, vintIDDitta)
        End If

        vfrmGrids.dgvGruppi.Rows.AddRange(TabArchivi(TabArchIndex).TabGruppi.Tuple.ToArray)
        If intCampoOrdinamento > -1 Then
            ' Sorts ascending by the column chosen above, after all rows are in.
            vfrmGrids.dgvGruppi.Sort(vfrmGrids.dgvGruppi.Columns(intCampoOrdinamento), System.ComponentModel.ListSortDirection.Ascending)
        End If
        ' The first row is selected so that the element grid and the picture have a starting
        ' group.
        If vfrmGrids.dgvGruppi.Rows.Count > 0 Then
            vfrmGrids.dgvGruppi.Rows(0).Selected = True
        End If

        'PrimaSelezione (prima volta)
        If mblnPrimaSel Then
            ' Only the first load applies the constructor's start archive; later loads keep the
            ' archive that CambiaArchivio set.
            mblnPrimaSel = False
            CurrentArchive = mintSelectedArchive
        End If
    End Sub

    ''' <summary>
    ''' Company version of loadDati: one grid filled from table 0 of the current archive, with the
    ''' same column cloning, INI layout and row template steps. Selecting column 2 of the first row
    ''' expects the grid to have at least three columns.
    ''' </summary>
    Private Sub loadDati(ByVal vfrmGrids As frmDitte, ByVal vobjArcType As EcDitte.eArcType)

        vfrmGrids.dgvGruppi.Rows.Clear()
        vfrmGrids.dgvGruppi.Columns.Clear()

        For Each colCurrent As DataGridViewColumn In TabArchivi(TabArchIndex).TrovaTabella(0).ColsList
            vfrmGrids.dgvGruppi.Columns.Add(CType(colCurrent.Clone, DataGridViewColumn))
        Next

        vfrmGrids.dgvGruppi.IniSection = "GrigliaGruppi" & CurrentArchive.ToString
        vfrmGrids.dgvGruppi.InitGridDataFromINI()

        mobjRowGruppi.CreateCells(vfrmGrids.dgvGruppi)
        TabArchivi(TabArchIndex).TrovaTabella(0).RowTemplate = mobjRowGruppi

        'popola la griglia
        TabArchivi(TabArchIndex).TrovaTabella(0).ViewLoad()
        ' The rows come from the table's Tuple after ViewLoad, built on the row template set just
        ' above.
        vfrmGrids.dgvGruppi.Rows.AddRange(TabArchivi(TabArchIndex).TrovaTabella(0).Tuple.ToArray)
        If vfrmGrids.dgvGruppi.Rows.Count > 0 Then
            vfrmGrids.dgvGruppi(2, 0).Selected = True
        End If

        'PrimaSelezione (prima volta)
        If mblnPrimaSel Then
            mblnPrimaSel = False
            CurrentArchive = mintSelectedArchive
        End If
    End Sub

    ''' <summary>
    ''' Loads the elements of group vintIDGruppo into the element table and replaces the grid rows
    ''' with its Tuple. The row header column is copied from the table after each load. Callers pass
    ''' the code read from the selected group row; eliminaGruppo passes -1 when no group is left
    ''' selected.
    ''' </summary>
    Friend Sub caricaElementi(ByVal vfrmGrids As frmPrincipal, ByVal vintIDGruppo As Integer)
        TabArchivi(TabArchIndex).TabElementi.ViewLoad(vintIDGruppo)
        vfrmGrids.dgvElementi.Rows.Clear()
        vfrmGrids.dgvElementi.Rows.AddRange(TabArchivi(TabArchIndex).TabElementi.Tuple.ToArray)
        vfrmGrids.dgvElementi.RowsHeaderColumn = TabArchivi(TabArchIndex).TabElementi.RowHeaderColumn
    End Sub

    ''' <summary>
    ''' Selects the child vstrName under the current archive's root in the tree for vobjArcType, and
    ''' leaves the selection as it is when either node is missing. SemaforoVerde is held False
    ''' meanwhile, so any CambiaArchivio call made during the selection returns without switching.
    ''' CurrentArchiveType is set before TabArchIndex is read, so the root key matches the given
    ''' type.
    ''' </summary>
    Friend Sub selectNode(ByVal vstrName As String, ByVal vobjArcType As eArcType)
        Dim objTempCurrentArchive As eArcType = CurrentArchiveType
        CurrentArchiveType = vobjArcType
        SemaforoVerde = False
        Select Case vobjArcType
            Case eArcType.EC
                If mfrmECTreeView.tvwAlbero.Nodes.ContainsKey(CStr(TabArchIndex)) AndAlso mfrmECTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.ContainsKey(vstrName) Then
                    mfrmECTreeView.tvwAlbero.SelectedNode = mfrmECTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(vstrName)
                End If
            Case eArcType.US
                If mfrmUSTreeView.tvwAlbero.Nodes.ContainsKey(CStr(TabArchIndex)) AndAlso mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.ContainsKey(vstrName) Then
                    mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(vstrName)
                End If
        End Select
        ' The flag goes back to True whatever its value was before the call.
        SemaforoVerde = True
        CurrentArchiveType = vobjArcType
    End Sub

    ''' <summary>
    ''' Reacts to a newly selected company row. It hides the pattern layers and shows the company's
    ''' picture, taking the code from the first selected row and the file name from the last. If the
    ''' archive root is expanded, it also selects the matching company node through selectNode,
    ''' which keeps the tree from switching archive.
    ''' </summary>
    Sub cambiaDitta()
        Dim vintCurrIDGruppo As Integer = -1
        Dim obj_temp(1)
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intSelRowIdxCodice As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intSelRowIdxCodice = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
        Dim intColDest As Integer

        FormAlbero.uecLayers.Visible = False
        'Trova Id selezionato nella recordset corrispondente (principale)
        If FormDitte.dgvGruppi.SelectedRows.Count > 0 Then
            ' A negative position means the table has no image column, and the picture is left
            ' unchanged.
            intColDest = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(3), eDatoTabella.PosizioneRiga), Integer)
            If intColDest >= 0 Then cambiaImmagine(CheckInt(FormDitte.dgvGruppi.SelectedRows(0).Cells(intSelRowIdxCodice).Value), CheckString(FormDitte.dgvGruppi.SelectedRows(FormDitte.dgvGruppi.SelectedRows.Count - 1).Cells(intColDest).Value))
            ' Only an expanded root is kept in step with the grid.
            If FormAlbero.tvwAlbero.Nodes(CStr(TabArchIndex)).IsExpanded Then
                selectNode(CStr(FormDitte.dgvGruppi.SelectedRows(FormDitte.dgvGruppi.SelectedRows.Count - 1).Cells(intSelRowIdxCodice).Value), CurrentArchiveType)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the picture when an element row is selected; AggiornaImmagine reads the rows from
    ''' the grids itself.
    ''' </summary>
    Sub cambiaElemento()
        Dim vintCurrIDGruppo As String = String.Empty
        Dim vintCurrIDElemento As String = String.Empty
        Dim obj_temp(1)
        Dim obj_temp1(1)
        Dim intCampi(18) As Integer
        Dim intCampiP(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intSelRowIdxCodice As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
        intSelRowIdxCodice = CType(TabArchivi(TabArchIndex).TabElementi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)

        'Trova Id selezionato nella recordset corrispondente (principale)
        If FormPrincipale.dgvElementi.SelectedRows.Count > 0 Then
            AggiornaImmagine()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the first selected element after confirmation. ViewDelete works on the element table
    ''' (index 1 of creaCodTabella) and receives the owning company from SelectedFactoryID; the grid
    ''' row is removed only when it reports success. A group row must also be selected, because its
    ''' code is read for RefreshKey.
    ''' </summary>
    Sub eliminaElemento()
        With FormPrincipale
            If .dgvElementi.SelectedRows.Count > 0 Then
                If MessageBox.Show(My.Resources.strDeleteElemQuest, My.Resources.strDeleteElemTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    If TabArchivi(TabArchIndex).TrovaTabella(creaCodTabella(CurrentArchive)(1)).ViewDelete(.dgvElementi.SelectedRows(0), SelectedFactoryID) Then
                        Dim intIDGruppo() As Integer = New Integer(1) {}
                        Dim intColGruppo As Integer = -10
                        Dim intCampi(18) As Integer

                        intIDGruppo = creaCodTabella(CurrentArchive)
                        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intIDGruppo(0))
                        intColGruppo = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                        ' The group code is read from the group table's first field column of the
                        ' first selected group row.
                        Dim intIDGruppoSel As Integer = CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intColGruppo).Value)

                        'Remove key
                        .dgvElementi.Rows.Remove(.dgvElementi.SelectedRows(0))
                        ' After the row is removed, the header column is taken again from the
                        ' table and the table's keys are refreshed for that group.
                        .dgvElementi.RowsHeaderColumn = TabArchivi(TabArchIndex).TabElementi.RowHeaderColumn
                        TabArchivi(TabArchIndex).TabElementi.RefreshKey(intIDGruppoSel)
                    End If
                End If
            Else
                MsgBox(My.Resources.strNoSelElem, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the first selected group after confirmation. For archives other than 29 the group's
    ''' intCampi(1) value is read before the row is removed; a count query on the group table then
    ''' shows whether any group still has that value, and at zero the matching child node leaves the
    ''' tree. Example: deleting the last group of company 12 gives a count of 0, and node "12" is
    ''' removed.
    ''' </summary>
    Sub eliminaGruppo()
        Dim vintCurrIDGruppo As Integer
        With FormPrincipale
            If .dgvGruppi.SelectedRows.Count > 0 Then
                Dim strCheck As String = String.Empty
                Dim intCampi(18) As Integer

                If MessageBox.Show(My.Resources.strDeleteGroupQuest, My.Resources.strDeleteGroupTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                    Dim intCodTab(1) As Integer

                    If TabArchivi(TabArchIndex).TabGruppi.ViewDelete(.dgvGruppi.SelectedRows(0), SelectedFactoryID) Then
                        intCodTab = creaCodTabella(CurrentArchive)
                        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
                        'Se si tratta di un dettaglio di elementi, salta il controllo sull'albero.
                        If CurrentArchive <> 29 Then
                            Dim intPosValoreProgressivo As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga), Integer)
                            ' Read before Rows.Remove, because afterwards SelectedRows points at
                            ' another row or at none.
                            vintCurrIDGruppo = CheckInt(.dgvGruppi.SelectedRows(0).Cells(intPosValoreProgressivo).Value)
                        End If
                        .dgvGruppi.Rows.Remove(.dgvGruppi.SelectedRows(0))

                        If CurrentArchive <> 29 Then
                            'se non cancella nulla cancella da l'albero
                            strCheck = "select count(*) from " & TabArchivi(TabArchIndex).TabGruppi.Name & " where " & CheckString(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.NomeCampo)) & "=" & vintCurrIDGruppo

                            ' SqlFieldEx runs the count on the US connection; CheckInt turns its
                            ' result into a number for the zero test.
                            If CheckInt(SqlFieldEx(USConnection, strCheck)) = 0 Then
                                'chiave esterna, rimuove l'articolo dall'albero
                                If FormAlbero.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.ContainsKey(CStr(vintCurrIDGruppo)) Then
                                    FormAlbero.tvwAlbero.Nodes.Remove(FormAlbero.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(CStr(vintCurrIDGruppo)))
                                End If
                            End If
                        End If

                        ' With no group left selected, the element grid is reloaded for group -1.
                        If .dgvGruppi.SelectedRows.Count = 0 Then
                            caricaElementi(FormPrincipale, -1)
                        End If
                    End If
                End If
            Else
                MsgBox(My.Resources.strNoSelGroup, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected company. GetArchiviForDitta lists the archives that still hold data for
    ''' it, and if there are any the question names each of them. After confirmation and a
    ''' successful ViewDelete on table 0, the grid row, the company's tree node and its picture
    ''' folder are removed, and the US tree is rebuilt.
    ''' </summary>
    Sub eliminaDitta()
        Cursor.Current = Cursors.WaitCursor
        Dim vintCurrCodice As Integer = -1
        With FormDitte
            Dim intCampi(18) As Integer
            Dim intCodTab(1) As Integer
            Dim intPosCodice As Integer

            intCodTab = creaCodTabella(CurrentArchive)
            intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
            intPosCodice = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)

            If .dgvGruppi.SelectedRows.Count > 0 Then
                ' The code is read before deletion; it names the tree node and the picture folder.
                vintCurrCodice = CheckInt(.dgvGruppi.SelectedRows(0).Cells(intPosCodice).Value)
                ' Any exception ends the deletion and is shown to the user. Steps already done are not undone.
                Try
                    Dim strMessage As String = My.Resources.strDeleteDittaQuest
                    Dim colDeleteStatus As List(Of Integer) = GetArchiviForDitta(vintCurrCodice, CurrentArchiveType)
                    ' An empty list keeps the short question; otherwise each affected archive is
                    ' listed on its own line.
                    If colDeleteStatus.Count > 0 Then
                        strMessage = My.Resources.strDeleteDittaQuest02 & vbCrLf & vbCrLf
                        For Each intClearedArch As Integer In colDeleteStatus
                            strMessage &= "- " & creaNomeArchivio(CType(intClearedArch, eArcDB)) & vbCrLf
                        Next
                        strMessage &= vbCrLf
                        strMessage &= Valvano.EcBase.ECStringFormat(My.Resources.strDeleteDittaQuest03)
                    End If
                    If MessageBox.Show(strMessage, My.Resources.strDeleteDittaTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        If TabArchivi(TabArchIndex).TrovaTabella(0).ViewDelete(.dgvGruppi.SelectedRows(0), SelectedFactoryID) Then
                            .dgvGruppi.Rows.Remove(.dgvGruppi.SelectedRows(0))
                            FormAlbero.tvwAlbero.Nodes.Remove(FormAlbero.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(CStr(vintCurrCodice)))
                            ' The folder is the company code appended to PathUSImages (code 12
                            ' gives PathUSImages & "12") and is deleted with everything inside it.
                            If IO.Directory.Exists(PathUSImages & vintCurrCodice) Then IO.Directory.Delete(PathUSImages & vintCurrCodice, True)
                            UpdateUSArchivesTree()
                        End If
                    End If
                Catch ex As Exception
                    ' The exception ends the deletion and shows its message; the cursor is still
                    ' reset below.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                End Try
            Else
                MsgBox(My.Resources.strNoSelDitta, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds an element to the selected group through the table's insert form. The group code comes
    ''' from the column of the group table's first field. The column of its second field, when the
    ''' table has one (index 0 or more), supplies a further parent key passed as intSelRowIDGruppo.
    ''' After a confirmed insert the elements are reloaded and the first visible cell of the last
    ''' row is selected.
    ''' </summary>
    Sub creaElemento()
        Dim dgvrElementi As New DataGridViewRow
        Dim intCodTab(1) As Integer
        Dim intSelRowIDGruppo As Integer = -1
        Dim intSelRowIDGruppoPadre As Integer = -10
        Dim intSelRowIDElementoPadre As Integer = -10
        Dim intCampi(18), intCampiP(18) As Integer


        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        intSelRowIDGruppoPadre = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
        intSelRowIDElementoPadre = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(1), eDatoTabella.PosizioneRiga), Integer)
        Dim intSelRowIDOggetto As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(3), eDatoTabella.PosizioneRiga), Integer)

        With FormPrincipale
            'elementi figli
            If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
                dgvrElementi.CreateCells(.dgvElementi)

                Dim intIDGruppoSel As Integer = CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intSelRowIDGruppoPadre).Value)
                ' When the table has no such field, intSelRowIDGruppo stays -1.
                If intSelRowIDElementoPadre >= 0 Then intSelRowIDGruppo = CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intSelRowIDElementoPadre).Value)

                If TabArchivi(TabArchIndex).TabElementi.ShowInsertForm(dgvrElementi, intIDGruppoSel, intSelRowIDGruppo, FormPrincipale.dgvGruppi.SelectedRows(0), FormPrincipale.dgvElementi) Then
                    caricaElementi(FormPrincipale, intIDGruppoSel)
                    'selezione elemento appena creato dall'utente
                    For intColPosition As Integer = 0 To .dgvElementi.Columns.Count - 1
                        If .dgvElementi.Columns(intColPosition).Visible = True Then
                            .dgvElementi(intColPosition, .dgvElementi.Rows.GetLastRow(DataGridViewElementStates.None)).Selected = True
                            Exit For
                        End If
                    Next
                End If

                ' RefreshKey runs whether or not the insert was confirmed.
                TabArchivi(TabArchIndex).TabElementi.RefreshKey(intIDGruppoSel)
            Else
                MsgBox(My.Resources.strCreaElemWarning01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds a group through the insert form and appends the returned row. Outside archive 29, the
    ''' new group's intCampi(1) value decides the tree: if that value has no node yet under the
    ''' archive root, all child nodes are rebuilt from the table. loadDati then reloads the grids
    ''' and the matching node is selected. Only the US tree is touched.
    ''' </summary>
    Sub creaGruppo()
        Dim dgvrGruppi As New DataGridViewRow
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intCurrGruppo As Integer = -1

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        With FormPrincipale
            dgvrGruppi.CreateCells(.dgvGruppi)
            If TabArchivi(TabArchIndex).TabGruppi.ShowInsertForm(dgvrGruppi) Then
                .dgvGruppi.Rows.Add(dgvrGruppi)
                ' The new row is the last one; selecting a cell in column 2 makes it the current
                ' group.
                .dgvGruppi(2, .dgvGruppi.Rows.GetLastRow(DataGridViewElementStates.None)).Selected = True
                If CurrentArchive <> 29 Then
                    'Se non si tratta di un dettaglio di elementi, crea il nodo sull'albero.
                    intCurrGruppo = CheckInt(dgvrGruppi.Cells(CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga), Integer)).Value)
                    If Not mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.ContainsKey(intCurrGruppo.ToString.Trim) Then
                        mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.Clear()
                        mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.AddRange(CType(TabArchivi(TabArchIndex).TabGruppi, clsGenericTable).Nodes)
                    End If
                End If
                ' loadDati clears the rows and adds them again from the table view, so the grid
                ' then shows the table's data, not the row added above.
                loadDati(FormPrincipale)
                If CurrentArchive <> 29 Then
                    mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(CStr(intCurrGruppo))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Company version of creaGruppo on the company grid. The tree children are always rebuilt,
    ''' then the grid is reloaded and the new company node is selected.
    ''' </summary>
    Sub creaDitta()
        Dim dgvrGruppi As New DataGridViewRow
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intCurrGruppo As Integer = -1

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        With FormDitte
            dgvrGruppi.CreateCells(.dgvGruppi)
            If TabArchivi(TabArchIndex).TabGruppi.ShowInsertForm(dgvrGruppi) Then
                .dgvGruppi.Rows.Add(dgvrGruppi)
                .dgvGruppi(2, .dgvGruppi.Rows.GetLastRow(DataGridViewElementStates.None)).Selected = True
                intCurrGruppo = CheckInt(dgvrGruppi.Cells(CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga), Integer)).Value)
                mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.Clear()
                mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.AddRange(CType(TabArchivi(TabArchIndex).TabGruppi, clsGenericTable).Nodes)
                loadDati(FormDitte, eArcType.US)
                mfrmUSTreeView.tvwAlbero.SelectedNode = mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes(CStr(intCurrGruppo))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the detail form for the first selected group and then refreshes the picture. For
    ''' archives 22 and 29 the element grid is also reloaded for that group afterwards.
    ''' </summary>
    Sub dettagliGruppo()

        With FormPrincipale
            'Trova Id selezionato nella recordset corrispondente (principale)
            If .dgvGruppi.SelectedRows.Count > 0 Then
                TabArchivi(TabArchIndex).TabGruppi.ShowDetailsForm(.dgvGruppi.SelectedRows(0))
                AggiornaImmagine()
                If CurrentArchive = 22 OrElse CurrentArchive = 29 Then
                    Dim vintIDGruppo As Integer
                    Dim intCampi(18) As Integer
                    Dim intCodTab(1) As Integer
                    Dim intSelRowIdxID As Integer
                    intCodTab = creaCodTabella(CurrentArchive)
                    intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
                    ' The group code is read from the group table's first field column.
                    intSelRowIdxID = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                    vintIDGruppo = CheckInt(.dgvGruppi.SelectedRows(0).Cells(intSelRowIdxID).Value)
                    caricaElementi(FormPrincipale, vintIDGruppo)
                End If
                .Cursor = Cursors.Default
            Else
                MsgBox(My.Resources.strNoSelGroup, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the detail form for the first selected element. The parent key comes from the group
    ''' table's second field when it has a column; otherwise it stays -1. A group row must also be
    ''' selected, because that row is passed to the form.
    ''' </summary>
    Sub dettagliElemento()
        Dim intSelectedKey As Integer = -1
        Dim intCodTab(1) As Integer
        Dim intCampi(18) As Integer
        Dim intSelRowIdxID As Integer
        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
        intSelRowIdxID = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga), Integer)

        With FormPrincipale
            'Trova Id selezionato nella recordset corrispondente (principale)
            If .dgvElementi.SelectedRows.Count > 0 Then
                If intSelRowIdxID >= 0 Then intSelectedKey = CheckInt(.dgvGruppi.SelectedRows(0).Cells(intSelRowIdxID).Value)
                TabArchivi(TabArchIndex).TabElementi.ShowDetailsForm(.dgvElementi.SelectedRows(0), intSelectedKey, .dgvGruppi.SelectedRows(0), .dgvElementi)
                AggiornaImmagine()
                .Cursor = Cursors.Default
            Else
                MsgBox(My.Resources.strNoSelElem, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the detail form for the first selected company and then refreshes its picture.
    ''' </summary>
    Sub dettagliDitta()
        With FormDitte
            'Trova Id selezionato nella recordset corrispondente (principale)
            If .dgvGruppi.SelectedRows.Count > 0 Then
                Dim currRow As DataGridViewRow = .dgvGruppi.SelectedRows(0)
                TabArchivi(TabArchIndex).TabGruppi.ShowDetailsForm(currRow)
                AggiornaImmagineDitta()
                .Cursor = Cursors.Default
            Else
                MsgBox(My.Resources.strNoSelDitta, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the selected company's picture: the code comes from the first selected row and the
    ''' file name from the last, and both go to cambiaImmagine. At least one row must be selected.
    ''' </summary>
    Friend Sub AggiornaImmagineDitta()
        Dim intPosizioneImmagine As Integer = -1
        Dim vintCurrIDGruppo As Integer
        Dim obj_temp(1)
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intSelRowIdxID As Integer
        Dim intColImage As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intSelRowIdxID = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
        intColImage = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(3), eDatoTabella.PosizioneRiga), Integer)
        cambiaImmagine(CheckInt(FormDitte.dgvGruppi.SelectedRows(0).Cells(intSelRowIdxID).Value), CheckString(FormDitte.dgvGruppi.SelectedRows(FormDitte.dgvGruppi.SelectedRows.Count - 1).Cells(intColImage).Value))
    End Sub

    ''' <summary>
    ''' Decides what the tree form shows for the current group and element. The group's picture is
    ''' the default, and a non-empty element picture replaces it. Archive 23 shows a layered pattern
    ''' through patternSetUp instead of a picture. The group's second field gives the owner code
    ''' passed to cambiaImmagine, except in archive 29, where it stays 0 and cambiaImmagine accepts
    ''' that. Example: group picture a.png with an element whose picture cell is empty shows a.png;
    ''' with b.png in that cell it shows b.png.
    ''' </summary>
    Friend Sub AggiornaImmagine()
        Dim intPosizioneImmagine As Integer = -1
        Dim intColIDGruppo As Integer = -1
        Dim strImgName As String = ""
        Dim intCampi(18), intCampiP(18) As Integer
        Dim intCodTab(1) As Integer
        Dim intColImageElem As Integer
        Dim blnTipoPattern As Boolean = False
        Dim intIDElemPattern As Integer
        Dim enmFamStruttura As eFamStrutture

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        intColImageElem = CType(TabArchivi(TabArchIndex).TabElementi.infoTabella(intCampi(3), eDatoTabella.PosizioneRiga), Integer)
        intColIDGruppo = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(3), eDatoTabella.PosizioneRiga), Integer)
        Dim intGruppo As Integer = 0
        Dim strImmagineGruppo As String = ""

        If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
            If CurrentArchive <> 29 Then
                Dim intPosCodice As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(1), eDatoTabella.PosizioneRiga), Integer)
                intGruppo = CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intPosCodice).Value)
            End If
            ' The group picture comes from the last selected group row.
            strImmagineGruppo = CheckString(FormPrincipale.dgvGruppi.SelectedRows(FormPrincipale.dgvGruppi.SelectedRows.Count - 1).Cells(intColIDGruppo).Value)

            If FormPrincipale.dgvElementi.SelectedRows.Count > 0 Then
                If CurrentArchive = 23 Then
                    blnTipoPattern = True
                    ' For archive 23 the element code column replaces the picture column, and
                    ' field 3 of the group table gives the structure family.
                    intColImageElem = CType(TabArchivi(TabArchIndex).TabElementi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                    intColIDGruppo = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(3, eDatoTabella.PosizioneRiga), Integer)
                    intIDElemPattern = CheckInt(FormPrincipale.dgvElementi.SelectedRows(0).Cells(intColImageElem).Value)
                    enmFamStruttura = CType(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intColIDGruppo).Value, eFamStrutture)
                ElseIf CurrentArchive <> 29 Then
                    Dim objValoreCampoImmagine As Object = FormPrincipale.dgvElementi.SelectedRows(FormPrincipale.dgvElementi.SelectedRows.Count - 1).Cells(intColImageElem).Value
                    strImgName = CheckString(objValoreCampoImmagine)
                    ' An empty element picture leaves the group picture in place.
                    If strImgName.Length > 0 Then
                        strImmagineGruppo = strImgName
                    End If
                End If
            End If
        End If

        ' The layer control is shown only for patterns and hidden for pictures.
        If blnTipoPattern Then
            FormAlbero.uecLayers.Visible = True
            patternSetUp(FormAlbero.uecLayers, intIDElemPattern, enmFamStruttura, CurrentArchiveType)
        Else
            FormAlbero.uecLayers.Visible = False
            cambiaImmagine(intGruppo, strImmagineGruppo)
        End If
    End Sub

    ''' <summary>
    ''' Loads vstrNomeImmagine from the folder GetImagePath returns for the current type, archive
    ''' and company. Each failed condition clears the picture with an empty path: an owner of 0 or
    ''' less outside archive 29, an empty name, type None or an empty folder. For EC the picture is
    ''' also requested through UpdateImageAsync after the direct load; other types return after the
    ''' direct load.
    ''' </summary>
    Public Sub cambiaImmagine(ByVal vintIDDitta As Integer, ByVal vstrNomeImmagine As String)
        Dim strImageName As String = ""
        Dim intCampi(18) As Integer
        Dim intCodTab(1) As Integer

        If vintIDDitta > 0 OrElse CurrentArchive = 29 Then
            If vstrNomeImmagine.Length > 0 AndAlso CurrentArchiveType <> eArcType.None Then
                strImageName = GetImagePath(CurrentArchiveType, CType(CurrentArchive, eArcDB), vintIDDitta)
                ' AddSlash adds the separator between folder and file name; an empty folder stays
                ' empty, so the next test clears the picture.
                If strImageName.Length > 0 Then strImageName = AddSlash(strImageName) & vstrNomeImmagine
                If strImageName.Length > 0 Then
                    'Loading image
                    UpdateImageThreadSafe(FormAlbero.objPageImmagine, "BackgroundImage", strImageName, eUpdateImagePlaceOfView.eFormTree)
                    If CurrentArchiveType <> eArcType.EC Then Exit Sub
                    UpdateImageAsync(CType(CurrentArchive, eArcDB), vintIDDitta, vstrNomeImmagine, FormAlbero.objPageImmagine, "BackgroundImage", eUpdateImagePlaceOfView.eFormTree)
                Else
                    UpdateImageThreadSafe(FormAlbero.objPageImmagine, "BackgroundImage", "", eUpdateImagePlaceOfView.eFormTree)
                End If
            Else
                UpdateImageThreadSafe(FormAlbero.objPageImmagine, "BackgroundImage", "", eUpdateImagePlaceOfView.eFormTree)
            End If
        Else
            UpdateImageThreadSafe(FormAlbero.objPageImmagine, "BackgroundImage", "", eUpdateImagePlaceOfView.eFormTree)
        End If
    End Sub

    ''' <summary>
    ''' Renumbers the element IDs of the last selected group through riordinaIDElementi and then
    ''' reloads its elements. On failure a message is shown and the grid keeps its rows.
    ''' </summary>
    Sub riordinaElementi()
        Dim intSelRowIDGruppo As Integer = -1
        Dim intCodTab(1) As Integer
        Dim intCampi(18) As Integer
        Dim intSelRowIdxID As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
        intSelRowIdxID = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)

        With FormPrincipale
            If .dgvGruppi.SelectedRows.Count > 0 Then
                intSelRowIDGruppo = CheckInt(FormPrincipale.dgvGruppi.SelectedRows(FormPrincipale.dgvGruppi.SelectedRows.Count - 1).Cells(intSelRowIdxID).Value)

                'aggiorna i codici presenti sul db
                If Not riordinaIDElementi(CType(CurrentArchive, eArcDB), intSelRowIDGruppo) Then
                    MsgBox(My.Resources.strRiordinaErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                    Exit Sub
                End If
                'update griglia elementi corrispondenti
                caricaElementi(FormPrincipale, intSelRowIDGruppo)
            End If
        End With
    End Sub

    Friend Function creaStringaRitorno(ByVal vintTipo As Integer) As Boolean

        Dim strRet As String = String.Empty
        Dim intColIDX As Integer
        Dim intCampiP(18) As Integer


        Dim RetVal As Boolean = False
        Dim intCodTab(1) As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        ' intCodTab(vintTipo) picks the field list of the group table (0) or the element table
        ' (1).
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(vintTipo))

        Select Case vintTipo
            'in base all'appartenence della pagina (vintTipo) ai case 0, 1
            Case 0
                For Each dgvr As DataGridViewRow In FormPrincipale.dgvGruppi.SelectedRows
                    intColIDX = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
                    strRet = strRet & " @" & intCampiP(0) & "@=" & CheckString(dgvr.Cells(intColIDX).Value) & " or"
                    RetVal = True
                Next

            Case 1
                If CurrentArchive = 0 Then
                    For Each dgvr As DataGridViewRow In FormDitte.dgvGruppi.SelectedRows
                        intColIDX = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
                        ' In archive 0 the field number is written as a literal 0 instead of
                        ' intCampiP(0).
                        strRet = strRet & " @" & 0 & "@=" & CheckString(dgvr.Cells(intColIDX).Value) & " or"
                        RetVal = True
                    Next
                Else
                    For Each dgvr As DataGridViewRow In FormPrincipale.dgvElementi.SelectedRows
                        intColIDX = CType(TabArchivi(TabArchIndex).TabElementi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
                        strRet = strRet & " @" & intCampiP(0) & "@=" & CheckString(dgvr.Cells(intColIDX).Value) & " or"
                        RetVal = True
                    Next

                End If

            ' Any other vintTipo trims down to an empty filter and returns False.
            Case Else
                strRet = "or"

        End Select

        ' The result is kept in mstrRet, which WhereXFiltra returns to the copy methods.
        mstrRet = strRet.TrimEnd("r"c)
        mstrRet = mstrRet.TrimEnd("o"c)

        Return RetVal
    End Function

    ''' <summary>
    ''' Copies the selected elements to the element clipboard. The filter from creaStringaRitorno(1)
    ''' is run through FiltraDati; each record is cloned (a shallow Hashtable copy) while AvanzaDato
    ''' moves the cursor until CurrentRecord is Nothing. The list is stored with its table, archive,
    ''' type and owning company. Setting ClipboardElementi also updates the paste button.
    ''' </summary>
    Friend Function copiaElementi() As Boolean

        Dim strWhere As String = String.Empty
        Dim blnRet As Boolean = False
        Dim colValue As New List(Of Hashtable)

        If creaStringaRitorno(1) Then

            blnRet = FiltraDati(CType(CurrentArchive, eArcDB), creaCodTabella(CurrentArchive)(1), CurrentArchiveType, WhereXFiltra, String.Empty)
            If blnRet Then
                Do While CurrentRecord IsNot Nothing
                    colValue.Add(CType(CurrentRecord.Clone, Hashtable))
                    AvanzaDato()
                Loop
                ClipboardElementi = New clsClipboardObject(colValue, creaCodTabella(CurrentArchive)(1), CurrentArchive, CurrentArchiveType, SelectedFactoryID)
            End If
        End If
        Return blnRet
    End Function

    ''' <summary>
    ''' Same copy as above, but with a filter built by the caller; copiaGruppoEtElementi uses it to
    ''' take every element of a group.
    ''' </summary>
    Friend Function copiaElementi(ByVal vstrWhere As String) As Boolean
        Dim strWhere As String = String.Empty
        Dim blnRet As Boolean = False
        Dim colValue As New List(Of Hashtable)

        blnRet = FiltraDati(CType(CurrentArchive, eArcDB), creaCodTabella(CurrentArchive)(1), CurrentArchiveType, vstrWhere, String.Empty)
        If blnRet Then
            Do While CurrentRecord IsNot Nothing
                colValue.Add(CType(CurrentRecord.Clone, Hashtable))
                AvanzaDato()
            Loop
            ClipboardElementi = New clsClipboardObject(colValue, creaCodTabella(CurrentArchive)(1), CurrentArchive, CurrentArchiveType, SelectedFactoryID)
        End If
        Return blnRet
    End Function

    ''' <summary>
    ''' Group version of copiaElementi: the filter comes from creaStringaRitorno(0) and the records
    ''' go to the group clipboard.
    ''' </summary>
    Friend Function copiaGruppi() As Boolean

        Dim strWhere As String = String.Empty
        Dim blnRet As Boolean = False
        Dim colValue As New List(Of Hashtable)

        If creaStringaRitorno(0) Then

            blnRet = FiltraDati(CType(CurrentArchive, eArcDB), creaCodTabella(CurrentArchive)(0), CurrentArchiveType, WhereXFiltra, String.Empty)
            If blnRet Then
                Do While CurrentRecord IsNot Nothing
                    colValue.Add(CType(CurrentRecord.Clone, Hashtable))
                    AvanzaDato()
                Loop
                ClipboardGruppi = New clsClipboardObject(colValue, creaCodTabella(CurrentArchive)(0), CurrentArchive, CurrentArchiveType, SelectedFactoryID)
            End If
        End If
        Return blnRet
    End Function

    ''' <summary>
    ''' Copies one group together with all its elements. The element filter compares the element
    ''' table's parent field (intCampiP(1)) with the selected group's code. Both copies run, because
    ''' VB's And does not short-circuit, and True comes back only if both found data. More than one
    ''' selected group shows a message; no selection returns False without a message.
    ''' </summary>
    Friend Function copiaGruppoEtElementi() As Boolean
        Dim strWhere As String = String.Empty
        Dim intCodTab(1) As Integer
        Dim intCampi(18), intCampiP(18) As Integer
        Dim intSelRowIdxGruppoID As Integer

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intSelRowIdxGruppoID = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)

        If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
            If FormPrincipale.dgvGruppi.SelectedRows.Count = 1 Then
                ' Example: group code 12 with parent field 3 gives "@3@=12".
                strWhere = "@" & intCampiP(1) & "@=" & CheckString(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intSelRowIdxGruppoID).Value)
                Return copiaGruppi() And copiaElementi(strWhere)
            Else
                MsgBox(My.Resources.strCopiaGruppoErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Pastes the element clipboard into the current archive, which must be the archive it was
    ''' copied from. Each record gets a new key from the destination table, the selected group as
    ''' parent, the EC-source adjustments, an InsertDato, its detail rows through
    ''' incollaDettagliElemento and its files. The result is True only if every insert and detail
    ''' copy succeeded; And keeps running later inserts after a failure. The clipboard is cleared at
    ''' the end on every path, so each copy can be pasted once.
    ''' </summary>
    Friend Function incollaElementi() As Boolean
        Dim intCampi(18) As Integer
        Dim blnRet As Boolean = False

        If Not ClipboardElementi Is Nothing AndAlso CType(ClipboardElementi.Archive, Integer) = CurrentArchive Then
            intCampi = creaArrayCampi(ClipboardElementi.Archive, ClipboardElementi.Table)
            blnRet = True

            ' Archive 0: the records get only a new key and their files, then the view reloads.
            If CurrentArchive = 0 Then
                For Each currRec As Hashtable In ClipboardElementi.Data

                    'E' stata copiata la chiave primaria.
                    currRec.Item(intCampi(0)) = TabArchivi(TabArchIndex).TrovaTabella(ClipboardElementi.Table).NuovaChiave
                    If ClipboardElementi.Archive <> 0 Then
                        currRec.Item(intCampi(1)) = FormDitte.dgvGruppi.SelectedRows(0).Cells(0).Value
                    End If
                    blnRet = blnRet And InsertDato(ClipboardElementi.Archive, ClipboardElementi.Table, currRec)
                    CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, CheckInt(currRec.Item(intCampi(0))), CheckString(currRec.Item(intCampi(3))))
                Next

                ' Same archive with no ID takes the PadreDaFiglioCorrente path, which reloads the
                ' company grid.
                CambiaArchivio(CurrentArchive)
            Else
                If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
                    For Each objRec As Hashtable In ClipboardElementi.Data

                        ' The old ID is kept to find the source record's detail rows.
                        Dim intOldID As Integer = CInt(objRec.Item(intCampi(0)))

                        'E' stata copiata la chiave primaria.
                        Dim intNewID As Integer = TabArchivi(TabArchIndex).TrovaTabella(ClipboardElementi.Table).NuovaChiave
                        ' A key of 0 or less stops the paste; records already inserted stay.
                        If intNewID <= 0 Then
                            Exit For
                        End If
                        objRec.Item(intCampi(0)) = intNewID
                        ' Cell 0 of the selected group row becomes the new parent.
                        objRec.Item(intCampi(1)) = FormPrincipale.dgvGruppi.SelectedRows(0).Cells(0).Value
                        incollaElementoAggiusta(ClipboardElementi.ArchType, objRec)

                        blnRet = blnRet And InsertDato(ClipboardElementi.Archive, ClipboardElementi.Table, objRec)
                        blnRet = blnRet And incollaDettagliElemento(ClipboardElementi.ArchType, intOldID, CheckInt(objRec(intCampi(0))))

                        ' Files go from the source company's folder to the selected company's
                        ' folder: fields 3 and 5 always, and fields 16 to 18 only where the
                        ' archive defines them (index above 0).
                        If SelectedFactoryID > 0 Then
                            CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, SelectedFactoryID, CheckString(objRec(intCampi(3))))
                            CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, SelectedFactoryID, CheckString(objRec(intCampi(5))))
                            If intCampi(16) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, SelectedFactoryID, CheckString(objRec(intCampi(16))))
                            If intCampi(17) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, SelectedFactoryID, CheckString(objRec(intCampi(17))))
                            If intCampi(18) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, SelectedFactoryID, CheckString(objRec(intCampi(18))))
                        End If
                    Next

                    ' Reloads the group just pasted into, so the new elements appear.
                    caricaElementi(FormPrincipale, CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(0).Value))

                Else
                    MsgBox(My.Resources.strIncollaElemErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                End If
            End If
        Else
            MsgBox(My.Resources.strIncollaErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
        End If

        ClipboardElementi = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' Pastes the element clipboard under the group with the highest key value in the group table.
    ''' In other respects it follows incollaElementi. Files go to vintDittaDestID when that is
    ''' positive and the archive is not 29. The view is then reloaded through CambiaArchivio on the
    ''' same archive.
    ''' </summary>
    Friend Function incollaElementiDiGruppo(ByVal vintDittaDestID As Integer) As Boolean
        Dim intCampi(18) As Integer
        Dim blnRet As Boolean = False
        Dim intMaxID As Integer = -1
        Dim intCodTab(1) As Integer
        Dim intCampiP(18) As Integer
        Dim strSql As String = String.Empty

        intCodTab = creaCodTabella(CurrentArchive)
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        If Not ClipboardElementi Is Nothing AndAlso CType(ClipboardElementi.Archive, Integer) = CurrentArchive Then
            intCampi = creaArrayCampi(ClipboardElementi.Archive, ClipboardElementi.Table)
            blnRet = True

            ' Builds "select max(<key field>) from <group table>"; CheckInt turns its result into
            ' the target group code.
            strSql = "select max(" & CStr(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.NomeCampo)) & ") from " & TabArchivi(TabArchIndex).TabGruppi.Name
            intMaxID = CheckInt(SqlFieldEx(USConnection, strSql))

            caricaElementi(FormPrincipale, intMaxID)
            For Each objRec As Hashtable In ClipboardElementi.Data

                Dim intOldID As Integer = CInt(objRec.Item(intCampi(0)))

                'E' stata copiata la chiave primaria.
                Dim intNewID As Integer = TabArchivi(TabArchIndex).TrovaTabella(ClipboardElementi.Table).NuovaChiave
                If intNewID <= 0 Then
                    Exit For
                End If
                objRec.Item(intCampi(0)) = intNewID
                objRec.Item(intCampi(1)) = intMaxID
                incollaElementoAggiusta(ClipboardElementi.ArchType, objRec)

                blnRet = blnRet And InsertDato(ClipboardElementi.Archive, ClipboardElementi.Table, objRec)
                blnRet = blnRet And incollaDettagliElemento(ClipboardElementi.ArchType, intOldID, CheckInt(objRec(intCampi(0))))

                If CurrentArchive <> 29 AndAlso vintDittaDestID > 0 Then
                    CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, vintDittaDestID, CheckString(objRec(intCampi(3))))
                    CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, vintDittaDestID, CheckString(objRec(intCampi(5))))
                    If intCampi(16) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, vintDittaDestID, CheckString(objRec(intCampi(16))))
                    If intCampi(17) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, vintDittaDestID, CheckString(objRec(intCampi(17))))
                    If intCampi(18) > 0 Then CopiaFile(ClipboardElementi.ArchType, ClipboardElementi.IDDitta, CurrentArchiveType, vintDittaDestID, CheckString(objRec(intCampi(18))))
                End If
            Next

            ' Same archive and no ID lead to the PadreDaFiglioCorrente path, which does not read
            ' the US argument.
            CambiaArchivio(CurrentArchive, eArcType.US)
        Else
            MsgBox(My.Resources.strIncollaErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
        End If

        ClipboardElementi = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' Copies the rows that depend on an element from the source element to the newly pasted one,
    ''' archive by archive; archives not listed copy nothing and return True. Each branch filters
    ''' the source detail table on the field holding the element ID, clones each record, points it
    ''' at vintIDElementoTo, gives it a fresh key from the US table object and inserts it. Rows are
    ''' read through veArcTypeSource, so an EC source can feed a US archive.
    ''' </summary>
    Friend Function incollaDettagliElemento(ByVal veArcTypeSource As eArcType, ByVal vintIDElementoFrom As Integer, ByVal vintIDElementoTo As Integer) As Boolean
        Dim blnResult As Boolean = True
        Dim blnFound As Boolean = True
        Dim intCurrArchive As Integer = CurrentArchive

        Select Case intCurrArchive
            Case 5
                ' Example: source element 40 gives the filter "@2@=40".
                blnFound = FiltraDati(5, 2, veArcTypeSource, String.Format("@{0}@={1}", 2, vintIDElementoFrom), "")
                ' Loads the destination detail view for the new element before keys are drawn from
                ' it.
                TabArchivi(modUtility.checkArcType(eArcType.US, 5)).TrovaTabella(2).ViewLoad(vintIDElementoTo)
                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(2) = vintIDElementoTo
                    objRow(0) = TabArchivi(modUtility.checkArcType(eArcType.US, 5)).TrovaTabella(2).NuovaChiave
                    blnResult = InsertDato(5, 2, objRow)
                    AvanzaDato()
                End While
            Case 21
                ' Archive 21 details are copied only when the source is US.
                If veArcTypeSource = eArcType.US Then
                    blnFound = FiltraDati(21, 2, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                    TabArchivi(modUtility.checkArcType(eArcType.US, 21)).TrovaTabella(2).ViewLoad(vintIDElementoTo)
                    'Copy lines inside table
                    If blnFound Then
                        Dim colData As New List(Of Hashtable)
                        ' The outer rows are taken into colData first, because the inner
                        ' FiltraDati call on table 3 moves the shared cursor.
                        colData.AddRange(modArchivi.Data)
                        For Each currRow As Hashtable In colData
                            Dim objRow As Hashtable = CType(currRow.Clone(), Hashtable)
                            objRow(1) = vintIDElementoTo
                            objRow(0) = TabArchivi(modUtility.checkArcType(eArcType.US, 21)).TrovaTabella(2).NuovaChiave
                            blnResult = InsertDato(21, 2, objRow)
                            'dati largh 2 , numElem 3
                            blnFound = FiltraDati(21, 3, veArcTypeSource, String.Format("@{0}@={1}", 2, currRow.Item(0)), "")
                            Dim objTable As clsTabElementiRotoliPannelli = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 21)).TrovaTabella(3), clsTabElementiRotoliPannelli)
                            If blnFound Then
                                While Not CurrentRecord Is Nothing
                                    Dim objDati As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                                    ' The sub-rows follow their copied parent row through its new
                                    ' key.
                                    objDati(2) = objRow(0)
                                    objDati(0) = GetNextCounter(objTable, 0)
                                    blnResult = InsertDato(21, 3, objDati)
                                    AvanzaDato()
                                End While
                            End If
                        Next
                    End If
                End If
            Case 6
                blnFound = FiltraDati(6, 2, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                If blnFound Then
                    Dim colData As New List(Of Hashtable)
                    ' Again a snapshot of the rows, since the point and table-4 queries below move
                    ' the cursor.
                    colData.AddRange(modArchivi.Data)
                    Dim curveTable As clsTabCurvePompe = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 6)).TrovaTabella(2), clsTabCurvePompe)
                    For Each curr As Hashtable In colData
                        Dim objRow As Hashtable = CType(curr.Clone(), Hashtable)
                        'Get IDpadre
                        objRow(1) = vintIDElementoTo
                        objRow(0) = GetNextCounter(curveTable, 0)
                        blnResult = InsertDato(6, 2, objRow)
                        If blnResult Then
                            ' The new curve's ID is read back as the table's last counter value
                            ' and becomes the parent of the points (table 3) and of the table 4
                            ' rows; table 4 rows keep the key they had.
                            Dim intLastIDPadre As Integer = getLastCounterValue(USConnection, curveTable.Name, True, CStr(curveTable.infoTabella(0, eDatoTabella.NomeCampo)))
                            blnFound = FiltraDati(6, 3, veArcTypeSource, String.Format("@{0}@={1}", 1, curr.Item(0)), "")
                            Dim objTable As clsTabPuntiPompe = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 6)).TrovaTabella(3), clsTabPuntiPompe)
                            If blnFound Then
                                While Not CurrentRecord Is Nothing
                                    Dim objDati As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                                    objDati(1) = intLastIDPadre
                                    objDati(0) = GetNextCounter(objTable, 0)
                                    blnResult = InsertDato(6, 3, objDati)
                                    AvanzaDato()
                                End While
                            End If
                            blnFound = FiltraDati(6, 4, veArcTypeSource, String.Format("@{0}@={1}", 1, curr.Item(0)), "")
                            If blnFound Then
                                While Not CurrentRecord Is Nothing
                                    Dim objDati As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                                    objDati(1) = intLastIDPadre
                                    blnResult = InsertDato(6, 4, objDati)

                                    AvanzaDato()
                                End While
                            End If

                        End If
                    Next
                End If
            Case 23
                blnFound = FiltraDati(23, 2, veArcTypeSource, String.Format("@{0}@={1}", 0, vintIDElementoFrom), "")
                Dim objTableDettagliStrutture As clsTabDettagliStrutture = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 23)).TrovaTabella(2), clsTabDettagliStrutture)

                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(0) = vintIDElementoTo
                    ' Archive 23 details use field -1 as key and field 0 as parent; this loop
                    ' combines its results with And.
                    objRow(-1) = GetNextCounter(objTableDettagliStrutture, -1)
                    blnResult = blnResult And InsertDato(23, 2, objRow)
                    AvanzaDato()
                End While

                ' Second detail table of archive 23, with the parent in field 1 and the key in
                ' field 0.
                blnFound = FiltraDati(23, 3, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                Dim objTableFrequenzeStrutture As clsTabFrequenzeStrutture = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 23)).TrovaTabella(3), clsTabFrequenzeStrutture)

                While blnFound And Not CurrentRecord Is Nothing
                    Dim objDati As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objDati(1) = vintIDElementoTo
                    objDati(0) = GetNextCounter(objTableFrequenzeStrutture, 0)
                    blnResult = InsertDato(23, 3, objDati)
                    AvanzaDato()
                End While

            Case 32
                blnFound = FiltraDati(32, 2, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                Dim objTableFrequenzeFinestre As clsTabFrequenzeFinestre = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 32)).TrovaTabella(2), clsTabFrequenzeFinestre)
                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(1) = vintIDElementoTo
                    objRow(0) = GetNextCounter(objTableFrequenzeFinestre, 0)
                    blnResult = InsertDato(32, 2, objRow)
                    AvanzaDato()
                End While
            Case 33
                blnFound = FiltraDati(33, 2, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                Dim objTableFrequenzePiccoliElementi As clsTabFrequenzePiccoliElementi = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 33)).TrovaTabella(2), clsTabFrequenzePiccoliElementi)
                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(1) = vintIDElementoTo
                    objRow(0) = GetNextCounter(objTableFrequenzePiccoliElementi, 0)
                    blnResult = InsertDato(33, 2, objRow)
                    AvanzaDato()
                End While
            Case 15
                blnFound = FiltraDati(15, 2, veArcTypeSource, String.Format("@{0}@={1}", 0, vintIDElementoFrom), "")
                Dim objTable As clsTabGiriValvole = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 15)).TrovaTabella(2), clsTabGiriValvole)
                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(0) = vintIDElementoTo
                    ' Archive 15: parent in field 0 and key in field 3.
                    objRow(3) = GetNextCounter(objTable, 3)
                    blnResult = InsertDato(15, 2, objRow)
                    AvanzaDato()
                End While
            Case 31
                blnFound = FiltraDati(31, 2, veArcTypeSource, String.Format("@{0}@={1}", 1, vintIDElementoFrom), "")
                While blnFound And Not CurrentRecord Is Nothing
                    Dim objRow As Hashtable = CType(CurrentRecord.Clone(), Hashtable)
                    objRow(1) = vintIDElementoTo
                    ' Archive 31 takes its new keys from the table's own NuovaChiave instead of
                    ' GetNextCounter.
                    objRow(0) = CType(TabArchivi(modUtility.checkArcType(eArcType.US, 31)).TrovaTabella(2), clsTabCondRifPompeCalore).NuovaChiave
                    blnResult = InsertDato(31, 2, objRow)
                    AvanzaDato()
                End While
        End Select

        ' Apart from the first archive-23 loop, blnResult holds the outcome of the last InsertDato
        ' that ran.
        Return blnResult
    End Function

    ''' <summary>
    ''' Resets fields of a record copied from EC before it enters the current archive; US sources
    ''' pass unchanged. The element table's field 12, when present, is set to 0, and some archives
    ''' reset further fixed field numbers. Archive 3 keeps field 25 only when it already equals
    ''' strSi or strNo, and otherwise sets strSi. The Hashtable is changed in place.
    ''' </summary>
    Private Sub incollaElementoAggiusta(ByVal veArcTypeSource As eArcType, ByRef robjCurrent As Hashtable)
        If veArcTypeSource = eArcType.EC Then
            Dim intCodTabUS(1) As Integer
            Dim intCampiP(18) As Integer

            intCodTabUS = creaCodTabella(CurrentArchive)
            intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTabUS(1))

            If robjCurrent.ContainsKey(intCampiP(12)) Then
                robjCurrent(intCampiP(12)) = 0
            End If

            Select Case CurrentArchive
                Case 3
                    If CStr(robjCurrent(25)) <> My.Resources.strSi And CStr(robjCurrent(25)) <> My.Resources.strNo Then
                        robjCurrent(25) = My.Resources.strSi
                    End If
                    robjCurrent(30) = 0
                Case 21
                    robjCurrent.Item(2) = 0
                    robjCurrent.Item(3) = 0.0!
                    robjCurrent.Item(4) = 0.0!
                Case 8
                    robjCurrent.Item(17) = 0
                Case 31
                    robjCurrent.Item(65) = 0
                Case 17
                    robjCurrent.Item(8) = 0
                    robjCurrent.Item(9) = 0

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Pastes the group clipboard. Outside archive 29 each group needs a target company: the
    ''' managed company in a GestioneDitta window, otherwise one the user picks in a Selezione
    ''' dialog over the US companies archive. Each record gets a new key and that company as owner,
    ''' is inserted and gets its detail rows; a successful insert also gets its tree nodes and
    ''' files. The chosen company goes back through rintDittaDestID (-1 if none). The result is True
    ''' whenever a company was chosen and False if none was, and the clipboard is always cleared.
    ''' </summary>
    Friend Function incollaGruppi(ByRef rintDittaDestID As Integer) As Boolean
        Dim intCampi(18) As Integer
        Dim blnRet As Boolean = False
        Dim blnActiveSpostamento As Boolean = False
        Dim objChangeWhere(0) As eArcDB

        If Not ClipboardGruppi Is Nothing AndAlso CType(ClipboardGruppi.Archive, Integer) = CurrentArchive Then
            If CurrentArchive <> 29 Then
                intCampi = creaArrayCampi(ClipboardGruppi.Archive, ClipboardGruppi.Table)

                rintDittaDestID = -1
                'Se invece si tratta di pagine diverse dalle ditte, chiede la ditta di spostamento.
                If TipoOperazione = eCodFinestra.GestioneDitta Then
                    rintDittaDestID = GestDitteID
                Else
                    objChangeWhere(0) = eArcDB.Ditte
                    MsgBox(My.Resources.strIncollaGruppiWarning01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
                    ' A result of 0 from Selezione means a record was chosen; its first field is
                    ' then the company code.
                    If Selezione(gfrmOwner, objChangeWhere, -1, False, eArcType.US, "", Nothing, Nothing, Nothing, Nothing) = 0 Then
                        rintDittaDestID = CheckInt(CurrentRecord(0))
                    End If
                End If

                If rintDittaDestID > 0 Then
                    For Each currRec As Hashtable In ClipboardGruppi.Data

                        'E' stata copiata la chiave primaria.
                        Dim intOldID As Integer = CInt(currRec.Item(intCampi(0)))
                        currRec.Item(intCampi(0)) = TabArchivi(TabArchIndex).TrovaTabella(ClipboardGruppi.Table).NuovaChiave
                        currRec.Item(intCampi(1)) = rintDittaDestID
                        blnActiveSpostamento = InsertDato(ClipboardGruppi.Archive, ClipboardGruppi.Table, currRec)
                        incollaDettagliGruppo(ClipboardGruppi.ArchType, intOldID, CInt(currRec(intCampi(0))))

                        If blnActiveSpostamento Then
                            ' The tree children are rebuilt only when the company has no node yet
                            ' under the archive root.
                            If Not mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.ContainsKey(CStr(rintDittaDestID)) Then
                                mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.Clear()
                                mfrmUSTreeView.tvwAlbero.Nodes(CStr(TabArchIndex)).Nodes.AddRange(CType(TabArchivi(TabArchIndex).TabGruppi, clsGenericTable).Nodes)
                            End If
                            ' Files go from the source company's folder to the target company's
                            ' folder: fields 3 and 5 always, fields 16 to 18 where defined.
                            CopiaFile(ClipboardGruppi.ArchType, ClipboardGruppi.IDDitta, CurrentArchiveType, rintDittaDestID, CheckString(currRec(intCampi(3))))
                            CopiaFile(ClipboardGruppi.ArchType, ClipboardGruppi.IDDitta, CurrentArchiveType, rintDittaDestID, CheckString(currRec(intCampi(5))))
                            If intCampi(16) > 0 Then CopiaFile(ClipboardGruppi.ArchType, ClipboardGruppi.IDDitta, CurrentArchiveType, rintDittaDestID, CheckString(currRec(intCampi(16))))
                            If intCampi(17) > 0 Then CopiaFile(ClipboardGruppi.ArchType, ClipboardGruppi.IDDitta, CurrentArchiveType, rintDittaDestID, CheckString(currRec(intCampi(17))))
                            If intCampi(18) > 0 Then CopiaFile(ClipboardGruppi.ArchType, ClipboardGruppi.IDDitta, CurrentArchiveType, rintDittaDestID, CheckString(currRec(intCampi(18))))
                        End If

                        blnRet = blnRet And blnActiveSpostamento
                    Next
                    CambiaArchivio(CurrentArchive)
                    blnRet = True
                Else
                    blnRet = False
                End If
            Else
                ' Archive 29 groups have no company; they are inserted with only a new key,
                ' followed by their detail rows.
                For Each currRec As Hashtable In ClipboardGruppi.Data

                    'E' stata copiata la chiave primaria.
                    Dim intOldID As Integer = CInt(currRec.Item(intCampi(0)))
                    currRec.Item(intCampi(0)) = TabArchivi(TabArchIndex).TrovaTabella(ClipboardGruppi.Table).NuovaChiave
                    InsertDato(ClipboardGruppi.Archive, ClipboardGruppi.Table, currRec)
                    incollaDettagliGruppo(ClipboardGruppi.ArchType, intOldID, CInt(currRec(intCampi(0))))
                Next
                CambiaArchivio(CurrentArchive)
                blnRet = True
            End If
        Else
            MsgBox(My.Resources.strIncollaErr01, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
        End If

        ClipboardGruppi = Nothing
        Return blnRet
    End Function

    ''' <summary>
    ''' Copies the rows that depend on a pasted group. Only archive 17 has any: its LINK_IMPIEGHI
    ''' rows for the old page are read from the source connection (EC or US) and inserted again on
    ''' the US connection with a new Codice and the new page. The loop stops at the first failed
    ''' insert. The result is False on every path, and incollaGruppi does not read it.
    ''' </summary>
    Friend Function incollaDettagliGruppo(ByVal veArcTypeSource As eArcType, ByVal vintIDGruppoFrom As Integer, ByVal vintIDGruppoTo As Integer) As Boolean
        Dim intCurrArchive As Integer = CurrentArchive
        Dim rsTemp As Data.Common.DbDataReader
        Dim blnIsOpen As Boolean = False
        Select Case intCurrArchive
            Case 17
                ' LINK_IMPIEGHI ESTR
                Dim strQuery As String = "SELECT Impiego FROM LINK_IMPIEGHI WHERE Pagina = " & SqlFormatField(vintIDGruppoFrom, VariantType.Integer)
                rsTemp = eseguiQuery(strQuery,
                                     IIf(veArcTypeSource = eArcType.EC,
                                         ECConnection,
                                         USConnection), blnIsOpen)
                If Not rsTemp Is Nothing Then
                    While rsTemp.Read()
                        Dim objValue As New EcDataLoad
                        objValue.SqlLoadClear()
                        ' GetNextCounter gives the next Codice for each copied row.
                        objValue.SqlLoad("Codice", GetNextCounter("LINK_IMPIEGHI", "Codice"), VariantType.Integer)
                        objValue.SqlLoad("Pagina", vintIDGruppoTo, VariantType.Integer)
                        objValue.SqlLoad("Impiego", rsTemp.GetInt32(0), VariantType.Integer)
                        If Not insertTabella(objValue, "LINK_IMPIEGHI", USConnection) Then
                            Exit While
                        End If
                    End While
                End If
                ' The blnIsOpen value filled by eseguiQuery is passed back so that
                ' chiudiDataReader closes on the same connection the query used.
                chiudiDataReader(rsTemp,
                                 IIf(veArcTypeSource = eArcType.EC,
                                     ECConnection,
                                     USConnection), blnIsOpen)
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Builds the window on first access and returns Nothing if CreateView fails. CreateView stores
    ''' the new form before opening any archive, so after a failure a later access returns that form
    ''' without building it again.
    ''' </summary>
    Friend ReadOnly Property FormArchivi() As frmArchiviNew
        Get
            If mfrmArchivi Is Nothing Then
                If Not CreateView() Then Return Nothing
            End If
            Return mfrmArchivi
        End Get
    End Property

    ''' <summary>
    ''' Key into TabArchivi and into the US tree's roots: the archive number plus 100 per type step.
    ''' Archive 5 gives 5 for EC and 105 for US, the same rule behind the 0 and 100 checks in
    ''' PrimaSelezione. Read it only after CurrentArchiveType is set.
    ''' </summary>
    Friend ReadOnly Property TabArchIndex() As Integer
        Get
            Return mintCurrentArch + (CType(CurrentArchiveType, Integer) * 100)
        End Get
    End Property

    ''' <summary>
    ''' The setter is private, so only this class moves between archives; -100 is a temporary value
    ''' used by CambiaTipoVisualizzato.
    ''' </summary>
    Friend Property CurrentArchive() As Integer
        Get
            Return mintCurrentArch
        End Get
        Private Set(ByVal value As Integer)
            mintCurrentArch = value
        End Set
    End Property

    Friend Property CurrentArchiveType() As eArcType
        Get
            Return mobjCurrentType
        End Get
        Set(ByVal value As eArcType)
            mobjCurrentType = value
        End Set
    End Property

    ''' <summary>
    ''' The type the window was opened with, unaffected by later switches between EC and US.
    ''' </summary>
    Public ReadOnly Property OperationArcType() As eArcType
        Get
            Return meOperationArcType
        End Get
    End Property

    ''' <summary>
    ''' Restituisce il form attivo in base all'archivio selezionato.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property FormPrincipale() As frmPrincipal
        Get
            ' Returns Nothing for None and for a type whose forms CreateView did not build.
            Select Case CurrentArchiveType
                Case eArcType.EC
                    Return mfrmECGrids
                Case eArcType.US
                    Return mfrmUSGrids
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Friend ReadOnly Property FormDitte() As frmDitte
        Get
            Select Case CurrentArchiveType
                Case eArcType.EC
                    Return mfrmECDitte
                Case eArcType.US
                    Return mfrmUSDitte
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Tree form of the current type; Nothing for None.
    ''' </summary>
    Private ReadOnly Property FormAlbero() As frmTree
        Get
            Select Case CurrentArchiveType
                Case eArcType.EC
                    Return mfrmECTreeView
                Case eArcType.US
                    Return mfrmUSTreeView
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Filter text from the last creaStringaRitorno call.
    ''' </summary>
    Friend ReadOnly Property WhereXFiltra() As String
        Get
            Return mstrRet
        End Get
    End Property

    ''' <summary>
    ''' Element slot of the clipboard. Setting it also sets the paste button: clearing it, an EC
    ''' current type or a read-only window disables the button; Or evaluates all three tests.
    ''' </summary>
    Friend Property ClipboardElementi() As clsClipboardObject
        Get
            Return mobjClipBoard(1)
        End Get
        Set(ByVal value As clsClipboardObject)
            mobjClipBoard(1) = value
            If value Is Nothing Or CurrentArchiveType = eArcType.EC Or mblnAllReadOnly Then
                mfrmArchivi.btnIncollaElemento.Enabled = False
            Else
                mfrmArchivi.btnIncollaElemento.Enabled = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Group slot of the clipboard, with the same paste-button rule as ClipboardElementi.
    ''' </summary>
    Private Property ClipboardGruppi() As clsClipboardObject
        Get
            Return mobjClipBoard(0)
        End Get
        Set(ByVal value As clsClipboardObject)
            mobjClipBoard(0) = value
            If value Is Nothing Or CurrentArchiveType = eArcType.EC Or mblnAllReadOnly Then
                mfrmArchivi.btnIncollaGruppo.Enabled = False
            Else
                mfrmArchivi.btnIncollaGruppo.Enabled = True
            End If
        End Set
    End Property

    Friend ReadOnly Property TipoOperazione() As eCodFinestra
        Get
            Return mobjTipoFinestra
        End Get
    End Property


    ''' <summary>
    ''' Re-entry flag: CambiaArchivio runs only while it is True and holds it False while switching,
    ''' and selectNode holds it False around a tree selection.
    ''' </summary>
    Private Property SemaforoVerde() As Boolean
        Get
            Return mblnVerde
        End Get
        Set(ByVal value As Boolean)
            mblnVerde = value
        End Set
    End Property

    ''' <summary>
    ''' Company that owns the current selection: in archive 0 the selected company's own code, in
    ''' archive 29 always -1, elsewhere the selected group's intCampi(1) value. Returns -1 when
    ''' nothing is selected. It is passed to ViewDelete and stored with clipboard data as the source
    ''' company for file copies.
    ''' </summary>
    Private ReadOnly Property SelectedFactoryID() As Integer
        Get
            Dim intCodTab(1) As Integer
            Dim intCampi(18) As Integer
            Dim blnEnd As Boolean

            intCodTab = creaCodTabella(CurrentArchive)
            intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

            If CurrentArchive = 0 Then
                Dim intGroupIDPos As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                If FormDitte.dgvGruppi.SelectedRows.Count > 0 Then
                    Return CheckInt(FormDitte.dgvGruppi.SelectedRows(0).Cells(intGroupIDPos).Value)
                End If
            Else
                If CurrentArchive = 29 Then
                    Return -1
                End If
                Dim intIDGruppo As Integer = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampi(1), eDatoTabella.PosizioneRiga), Integer)


                If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
                    Return CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intIDGruppo).Value)
                End If
            End If

            Return -1
        End Get
    End Property

    ''' <summary>
    ''' Prints by kind. Archivio opens frmStampa over the current company or group grid when that
    ''' grid has rows. Gruppo prints the first selected group. Elemento prints the selected element
    ''' with its group, or in archive 0 the selected company with -100 in the element slot.
    ''' </summary>
    Public Sub StampaDati(ByVal vobjTipoStampa As TipoStampa)
        'Apre la maschera di stampa.
        Dim frmStampe As frmStampa
        ' The print form is built before the kind is checked, over the company grid for archive 0
        ' and the group grid otherwise.
        If CurrentArchive = 0 Then
            frmStampe = New frmStampa(Me, FormDitte.dgvGruppi)
        Else
            frmStampe = New frmStampa(Me, FormPrincipale.dgvGruppi)
        End If
        Dim intCodTab(1) As Integer
        Dim intCampi(18) As Integer
        Dim intCampiP(18) As Integer
        Dim intIDGruppoSel As Integer = -50
        Dim intIDGruppo As Integer = -1
        Dim intIDOggetto As Integer = -1

        intCodTab = creaCodTabella(CurrentArchive)
        intCampi = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(1))
        intCampiP = creaArrayCampi(CType(CurrentArchive, eArcDB), intCodTab(0))

        Select Case vobjTipoStampa
            Case TipoStampa.Archivio
                If (CurrentArchive = 0 AndAlso FormDitte.dgvGruppi.Rows.Count > 0) OrElse (FormPrincipale IsNot Nothing AndAlso FormPrincipale.dgvGruppi.Rows.Count > 0) Then
                    frmStampe.ShowDialog()
                End If
            Case TipoStampa.Gruppo
                If FormPrincipale.dgvGruppi.SelectedRows.Count > 0 Then
                    'Preso l'ID del gruppo si chiede la stampa della singola pagina.
                    intIDGruppoSel = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
                    StampaArchivio(CType(CurrentArchive, eArcDB), CurrentArchiveType, vobjTipoStampa, FormArchivi, CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intIDGruppoSel).Value), -1, Nothing, Nothing, False)
                End If
            Case TipoStampa.Elemento
                If (FormPrincipale IsNot Nothing AndAlso FormPrincipale.dgvGruppi.SelectedRows.Count > 0 AndAlso FormPrincipale.dgvElementi.SelectedRows.Count > 0) OrElse (CurrentArchive = 0 AndAlso FormDitte.dgvGruppi.SelectedRows.Count > 0) Then
                    If CurrentArchive <> 0 Then
                        intIDOggetto = CType(TabArchivi(TabArchIndex).TabElementi.infoTabella(intCampi(0), eDatoTabella.PosizioneRiga), Integer)
                        intIDGruppoSel = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(0), eDatoTabella.PosizioneRiga), Integer)
                        StampaArchivio(CType(CurrentArchive, eArcDB), CurrentArchiveType, vobjTipoStampa, FormArchivi, CheckInt(FormPrincipale.dgvElementi.SelectedRows(0).Cells(intIDOggetto).Value), CheckInt(FormPrincipale.dgvGruppi.SelectedRows(0).Cells(intIDGruppoSel).Value), Nothing, Nothing, False)
                    Else
                        ' For companies the code comes from the group table's second field, and
                        ' -100 fills the element argument.
                        intIDGruppoSel = CType(TabArchivi(TabArchIndex).TabGruppi.infoTabella(intCampiP(1), eDatoTabella.PosizioneRiga), Integer)
                        StampaArchivio(CType(CurrentArchive, eArcDB), CurrentArchiveType, vobjTipoStampa, FormArchivi, -100, CheckInt(FormDitte.dgvGruppi.SelectedRows(0).Cells(intIDGruppoSel).Value), Nothing, Nothing, False)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies the expansion of a root from one tree to the other by position. This works because
    ''' both trees are built from mobjArchivi in the same order. An exception, such as a position
    ''' missing in the other tree, is swallowed, so expanding a node never fails.
    ''' </summary>
    Private Sub mfrmECTreeView_NodeExpanded(sender As Object, e As TreeViewEventArgs) Handles mfrmECTreeView.NodeExpanded, mfrmUSTreeView.NodeExpanded
        Try
            Dim intTargetNodeIdx As Integer
            If sender Is mfrmECTreeView AndAlso Not mfrmUSTreeView Is Nothing Then
                intTargetNodeIdx = mfrmECTreeView.tvwAlbero.Nodes.IndexOf(e.Node)
                mfrmUSTreeView.tvwAlbero.Nodes(intTargetNodeIdx).Expand()
            ElseIf sender Is mfrmUSTreeView AndAlso Not mfrmECTreeView Is Nothing Then
                intTargetNodeIdx = mfrmUSTreeView.tvwAlbero.Nodes.IndexOf(e.Node)
                mfrmECTreeView.tvwAlbero.Nodes(intTargetNodeIdx).Expand()
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
End Namespace

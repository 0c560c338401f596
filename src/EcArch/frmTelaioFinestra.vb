' Shows a modal dialog for entering the frame dimensions of a window, either as a single frame or,
' for a Doppio opening, as an internal and an external frame on separate tabs. The dialog reads
' its inputs from a Hashtable keyed by integers and, on OK, writes its edits back into that same
' table. Each edit triggers a repaint of the frame preview and a recalculation of the
' frame-to-window area ratio for the frame on screen. A checkbox switches between a simplified
' mode, where the frame area is typed in directly, and a detailed mode, where it comes from side
' widths and bar counts. CaricaDati must run before the layout, tab and enable logic in Load,
' because that logic reads the fields CaricaDati fills.
Option Explicit On

Imports System.ComponentModel
Imports Valvano

Namespace EcArch
''' <summary>
''' The caller passes in the Hashtable, and the form keeps that same reference. Because Hashtable is
''' a reference type, values saved on OK are visible through the caller's own variable.
''' </summary>
Friend Class frmTelaioFinestra

    ''' <summary>
    ''' Tooltip helper that attaches the dimension legend to the two hint icons during Load.
    ''' </summary>
    Private frmBalloon As New ECBalloon
    'Dati pervenuti
    Private mobjDati As System.Collections.Hashtable
    'Dati solo allo stato attuale
    Private meTipoSerramento As modConstants.eFinestreTipoSerr = modConstants.eFinestreTipoSerr.Singolo
    ''' <summary>
    ''' Width, window height, the sopraluce flag and the sopraluce height come from the table only.
    ''' Nothing in the form edits them, and SalvaDati never writes them back.
    ''' </summary>
    Private mdblLarghezza As Double = 0
    Private mdblHFinestra As Double = 0
    Private mblnSopraluce As Boolean = False
    Private mdblHSopraluce As Double = 0

    ''' <summary>
    ''' True only while Load runs, so that setting controls from code does not open the confirmation
    ''' prompt on the simplified-mode checkbox.
    ''' </summary>
    Private mblnCaricamentoDati As Boolean = False
    Private mblnReadOnly As Boolean = False

#Region " FORM "

    ''' <summary>
    ''' Imposta lo stato di readonly dei controlli.
    ''' </summary>
    ''' <param name="vobjDati">Dati da visualizzare</param>
    ''' <param name="vblnReadOnly">Se i dati sono caricati in modalita'
    ''' readonly</param>
    Public Sub New(ByVal vobjDati As System.Collections.Hashtable, ByVal vblnReadOnly As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.mobjDati = vobjDati
        ' The flag is only stored here; the controls are locked later, in Load, after the data has
        ' been copied into them.
        mblnReadOnly = vblnReadOnly

    End Sub

    ''' <summary>
    ''' Procedura di inizializzazione del form
    ''' </summary>
    Private Sub frm_Load( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.Load

        ' This is set before any control is touched, because checking chkDimSempl below and in
        ' CaricaDati would otherwise ask the user to confirm.
        mblnCaricamentoDati = True

        'Imposto le caratteristiche dei controlli
        tableE_i.Enabled = False
        ' The horizontal-bar (E) and vertical-bar (F) input groups start disabled; the NO/NV
        ' TextChanged handlers enable them once a non-zero count is entered.
        tableF_i.Enabled = False
        tableE_e.Enabled = False
        tableF_e.Enabled = False
        chkDimSempl.Checked = True
        ' The copy buttons stay hidden unless the opening type turns out to be Doppio.
        tableCopiaTelaio.Visible = False

        'Imposto il software di tooltip
        frmBalloon.SquareBallon = True
        ' Both icons show the same legend resource; they are only visible in detailed mode.
        frmBalloon.SetBalloon(picIdea, My.Resources.LegendaDim)
        frmBalloon.SetBalloon(picIdea2, My.Resources.LegendaDim)

        'Carico i dati 
        CaricaDati()

        'Imposto la visibilità
        gbSop_i.Enabled = mblnSopraluce
        ' This must come after CaricaDati, since mblnSopraluce is still False until the table has
        ' been read.
        gbSop_e.Enabled = mblnSopraluce

        'Imposto i titoli delle pagine
        Select Case meTipoSerramento
            ' Single and paired openings have only one frame. The external tab is removed, so
            ' IsTelaioEsterno stays False and every calculation uses the _i controls.
            Case modConstants.eFinestreTipoSerr.Singolo, _
                modConstants.eFinestreTipoSerr.Coppia
                tbPgEsterno.Text = ""
                tbPgInterno.Text = My.Resources.strTelaio
                TabTelai.TabPages.Remove(tbPgEsterno)
                tableCopiaTelaio.Visible = False
            Case modConstants.eFinestreTipoSerr.Doppio
                tbPgInterno.Text = My.Resources.strTelaioInt
                tbPgEsterno.Text = My.Resources.strTelaioEst
                tableCopiaTelaio.Visible = True
                ' Each copy button is enabled only on the tab it copies from, so the visible frame
                ' is always the source.
                btnCopiaEI.Enabled = (TabTelai.SelectedTab Is tbPgEsterno)
                btnCopiaIE.Enabled = (TabTelai.SelectedTab Is tbPgInterno)
        End Select

        'Se in modalità readonly 
        If mblnReadOnly Then
            'Disable tutti i controlli e modifica il pulsante
            chkDimSempl.Enabled = False
            ' Read-only runs after the tab setup so it can override the copy-button states set
            ' just above. The OK button then takes the Cancel button's place, because Cancel is
            ' hidden.
            txtA_i.ReadOnly = True
            txtB_i.ReadOnly = True
            txtC_i.ReadOnly = True
            txtD_i.ReadOnly = True
            txtE_i.ReadOnly = True
            txtF_i.ReadOnly = True
            txtG_i.ReadOnly = True
            txtA_e.ReadOnly = True
            txtB_e.ReadOnly = True
            txtC_e.ReadOnly = True
            txtD_e.ReadOnly = True
            txtE_e.ReadOnly = True
            txtF_e.ReadOnly = True
            txtG_e.ReadOnly = True
            txtNO_i.ReadOnly = True
            txtNV_i.ReadOnly = True
            txtNO_e.ReadOnly = True
            txtNV_e.ReadOnly = True
            txtAgf_i.ReadOnly = True
            txtLgf_i.ReadOnly = True
            txtAgf_e.ReadOnly = True
            txtLgf_e.ReadOnly = True
            btnCopiaIE.Enabled = False
            btnCopiaEI.Enabled = False
            cmdOK.Location = cmdAnnulla.Location
            cmdAnnulla.Visible = False
        End If

        ' From here on, user changes to the simplified checkbox ask for confirmation.
        mblnCaricamentoDati = False

    End Sub

    ''' <summary>
    ''' One handler serves every input that affects the preview or the shape factor, plus tab
    ''' changes. It repaints and writes the ratio into the Ff box of whichever frame is active.
    ''' </summary>
    Private Sub frm_Invalidate( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles chkDimSempl.CheckedChanged, _
        txtHsop_e.TextChanged, txtHsop_i.TextChanged, _
        txtA_e.TextChanged, txtB_e.TextChanged, txtD_e.TextChanged, _
        txtA_i.TextChanged, txtB_i.TextChanged, txtD_i.TextChanged, _
        txtF_i.TextChanged, txtFf_i.TextChanged, txtE_i.TextChanged, _
        txtF_e.TextChanged, txtFf_e.TextChanged, txtE_e.TextChanged, _
        txtC_i.TextChanged, txtC_e.TextChanged, _
        txtNV_i.TextChanged, txtNV_e.TextChanged, TabTelai.SelectedIndexChanged, _
        txtG_i.TextChanged, txtG_e.TextChanged, _
        txtNO_e.TextChanged, txtNO_i.TextChanged, _
        txtLgf_i.TextChanged, txtAgf_i.TextChanged, txtLgf_e.TextChanged, txtAgf_e.TextChanged

        picFinestra.Invalidate()

        ' The ratio goes only to the active frame's box, so the other tab's Ff value reflects the
        ' last time that tab was active.
        If IsTelaioEsterno() Then
            txtFf_e.TextD = Ff_telaio()
        Else
            txtFf_i.TextD = Ff_telaio()
        End If

    End Sub

    ''' <summary>
    ''' Chiede conferma prima di cambiare il modo di visualizzazione
    ''' </summary>
    Private Sub chkDimSempl_ValidateCheckChanging( _
        ByVal sender As System.Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles chkDimSempl.ValidateCheckChanging

        ' Prompting is skipped while data is loading; afterwards, answering No sets Cancel so the
        ' previous mode is kept.
        If Not mblnCaricamentoDati Then
            If MessageBox.Show( _
                My.Resources.strWindowWarning03, _
                Me.Text, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning _
            ) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cambia il modo di visualizzazione nell'aspetto
    ''' </summary>
    Private Sub chkSemplificato_CheckedChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles chkDimSempl.CheckedChanged

        Dim intHeight As Integer

        ' Detailed mode shows rows 0 (110 px) and 4 (60 px) of both frame tables and hides row 1.
        ' Simplified mode shows only row 1 at 60 px. IIf returns Object, which is narrowed to
        ' Integer here.
        intHeight = IIf(chkDimSempl.Checked, 0, 110)
        tableTelInt.RowStyles(0).Height = intHeight
        tableTelEst.RowStyles(0).Height = intHeight

        intHeight = IIf(chkDimSempl.Checked, 60, 0)
        tableTelInt.RowStyles(1).Height = intHeight
        tableTelEst.RowStyles(1).Height = intHeight

        intHeight = IIf(chkDimSempl.Checked, 0, 60)
        tableTelInt.RowStyles(4).Height = intHeight
        tableTelEst.RowStyles(4).Height = intHeight

        ' The legend icons explain the lettered sides, which only exist in detailed mode.
        picIdea.Visible = Not chkDimSempl.Checked
        picIdea2.Visible = Not chkDimSempl.Checked

    End Sub

    ''' <summary>
    ''' Procedura che si scatena con il repaint del picture box che permette il disegno della finestra.
    ''' </summary>
    Private Sub picFinestra_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picFinestra.Paint
        ' All drawing happens in DrawFinestra, at the picture box's client size, on every
        ' invalidation.
        DrawFinestra(e.Graphics, picFinestra.ClientSize)
    End Sub

    ''' <summary>
    '''Abilita/disabilita il bottone Copia in funzione del telaio selezionato
    ''' </summary>
    Private Sub TabTelai_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles TabTelai.SelectedIndexChanged

        ' In read-only mode both buttons stay disabled whichever tab is selected; otherwise only
        ' the button whose source is the visible tab is enabled.
        btnCopiaEI.Enabled = (Not mblnReadOnly AndAlso TabTelai.SelectedTab Is tbPgEsterno)
        btnCopiaIE.Enabled = (Not mblnReadOnly AndAlso TabTelai.SelectedTab Is tbPgInterno)

    End Sub

    ''' <summary>
    '''Controllo validazione con area telaio <= area con sopraluce
    ''' </summary>
    Private Sub txtAgf_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs _
    ) Handles txtAgf_i.Validating, txtAgf_e.Validating

        Dim dblAreaTelaio As Double = 0
        Dim dblAreaSopraluce As Double = 0

        'Determino l'area del telaio e l'area del sopraluce
        If sender Is txtAgf_i Then
            'Telaio interno
            dblAreaTelaio = txtAgf_i.TextD
            ' The limit is width times (window height + this frame's sopraluce height). The 0.0001
            ' factor gives the square metres noted in [As]. Example: 120 × (140 + 30) × 0.0001 =
            ' 2.04, so an entered area of 2.5 is rejected.
            dblAreaSopraluce = mdblLarghezza * (mdblHFinestra + txtHsop_i.TextD) * 0.0001
        ElseIf sender Is txtAgf_e Then
            'Telaio esterno
            dblAreaTelaio = txtAgf_e.TextD
            dblAreaSopraluce = mdblLarghezza * (mdblHFinestra + txtHsop_e.TextD) * 0.0001
        End If

        'Controllo se l'area del telaio supera l'area della finestra comprensiva di sopraluce
        If dblAreaSopraluce > 0 AndAlso dblAreaTelaio > dblAreaSopraluce Then
            ' The check is skipped when the limit is 0, for instance when no width was loaded.
            ' Cancelling keeps focus in the box until the area is within the limit.
            Dim oTxtCul As uecText

            'Impedisco di uscire se ci sono errori
            e.Cancel = True
            ' Only txtAgf_i and txtAgf_e are wired to this handler, so the cast to uecText always
            ' succeeds here.
            oTxtCul = CType(sender, uecText)
            'Seleziono il controllo per le informazioni su errori
            oTxtCul.Select()
            'Setto le informazioni per l'errore
            errPrAreaVetro.SetError( _
                oTxtCul, _
                String.Format( _
                    My.Resources.strWindowWarning04, _
                    dblAreaTelaio, _
                    dblAreaSopraluce _
                ) _
            )

        End If

    End Sub

    ''' <summary>
    '''Rimuove visualizzazione errore su validazione completata con successo
    ''' </summary>
    Private Sub txtAgf_Validated( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles txtAgf_i.Validated, txtAgf_e.Validated

        ' Validated is raised only when Validating was not cancelled, so the error icon clears
        ' once a valid area is accepted.
        errPrAreaVetro.SetError(CType(sender, Control), "")

    End Sub

    Private Sub txtNO_i_TextChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtNO_i.TextChanged

        ' A bar count of 0 disables the bar-thickness group for that frame; any non-zero count
        ' enables it.
        tableE_i.Enabled = (txtNO_i.TextL <> 0)
    End Sub

    Private Sub txtNV_i_TextChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtNV_i.TextChanged

        tableF_i.Enabled = (txtNV_i.TextL <> 0)
    End Sub

    Private Sub txtNO_e_TextChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtNO_e.TextChanged

        tableE_e.Enabled = (txtNO_e.TextL <> 0)
    End Sub

    Private Sub txtNV_e_TextChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtNV_e.TextChanged

        tableF_e.Enabled = (txtNV_e.TextL <> 0)
    End Sub

    ''' <summary>
    ''' Copia tutti gli elementi da telaio Interno a telaio Esterno
    ''' </summary>
    Private Sub btnCopiaIE_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles btnCopiaIE.Click

        ' The simplified mode copies only the direct area and width. The detailed mode copies
        ' sides A–G, both bar counts and the sopraluce height. Each assignment fires
        ' frm_Invalidate.
        If chkDimSempl.Checked Then
            txtAgf_e.TextD = txtAgf_i.TextD
            txtLgf_e.TextD = txtLgf_i.TextD
        Else
            txtA_e.TextD = txtA_i.TextD
            txtB_e.TextD = txtB_i.TextD
            txtC_e.TextD = txtC_i.TextD
            txtD_e.TextD = txtD_i.TextD
            txtE_e.TextD = txtE_i.TextD
            txtF_e.TextD = txtF_i.TextD
            txtNO_e.TextL = txtNO_i.TextL
            txtNV_e.TextL = txtNV_i.TextL
            txtHsop_e.TextD = txtHsop_i.TextD
            txtG_e.TextD = txtG_i.TextD
        End If
        ' Switching to the destination tab shows the copied values and, through
        ' SelectedIndexChanged, flips the copy buttons and redraws.
        TabTelai.SelectedTab = tbPgEsterno

    End Sub

    ''' <summary>
    '''Copia tutti gli elementi da telaio Esterno a telaio Interno
    ''' </summary>
    Private Sub btnCopiaEI_Click( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
    ) Handles btnCopiaEI.Click

        ' This mirrors btnCopiaIE_Click, copying the same field set from the external frame to the
        ' internal one.
        If chkDimSempl.Checked Then
            txtAgf_i.TextD = txtAgf_e.TextD
            txtLgf_i.TextD = txtLgf_e.TextD
        Else
            txtA_i.TextD = txtA_e.TextD
            txtB_i.TextD = txtB_e.TextD
            txtC_i.TextD = txtC_e.TextD
            txtD_i.TextD = txtD_e.TextD
            txtE_i.TextD = txtE_e.TextD
            txtF_i.TextD = txtF_e.TextD
            txtNO_i.TextL = txtNO_e.TextL
            txtNV_i.TextL = txtNV_e.TextL
            txtHsop_i.TextD = txtHsop_e.TextD
            txtG_i.TextD = txtG_e.TextD
        End If
        TabTelai.SelectedTab = tbPgInterno

    End Sub

    ''' <summary>
    ''' Evento scatenato al click del pulsante ok, salvo i dati dal frame al class
    ''' </summary>
    ''' <param name="sender">Sender dell'evento</param>
    ''' <param name="e">Parametri provenienti dall'evento</param>
    Private Sub cmdOK_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdOK.Click

        ' SalvaDati writes only the simplified flag, sides A–G, bar counts, frame area and frame
        ' width for both frames. The sopraluce height boxes are shown and used in the preview but
        ' not saved.
        If Not mblnReadOnly Then SalvaDati()
        ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

#End Region

#Region " GESTIONE DATI "

    ''' <summary>
    ''' Ricopia le info nel frame
    ''' </summary>
    Private Sub CaricaDati()

        'Se l'oggetto è diverso da 0 carico i dati
        If Not mobjDati Is Nothing Then
            'I dati dell'infisso
            meTipoSerramento = checkInt(mobjDati(3))
            'Larghezza
            mdblLarghezza = checkDouble(mobjDati(4))
            'H finestra
            mdblHFinestra = checkDouble(mobjDati(77))
            'Illuminazione a Sopraluce
            mblnSopraluce = checkBool(mobjDati(49))
            'H sopraluce
            mdblHSopraluce = checkDouble(mobjDati(50))

            'Semplificato
            chkDimSempl.Checked = checkBool(mobjDati(26))
            'Lato A int
            txtA_i.TextD = checkDouble(mobjDati(29))
            'Lato B int
            txtB_i.TextD = checkDouble(mobjDati(30))
            'Lato C int
            txtC_i.TextD = checkDouble(mobjDati(31))
            'Lato D int
            txtD_i.TextD = checkDouble(mobjDati(32))
            'Lato E int
            txtE_i.TextD = checkDouble(mobjDati(33))
            'Lato F int
            txtF_i.TextD = checkDouble(mobjDati(34))
            'Lato G int
            txtG_i.TextD = checkDouble(mobjDati(35))
            'N.O. int
            txtNO_i.TextL = checkInt(mobjDati(36))
            'N.V. int
            txtNV_i.TextL = checkInt(mobjDati(37))
            'Area telaio int
            txtAgf_i.TextD = checkDouble(mobjDati(27))
            'Larghezza telaio int
            txtLgf_i.TextD = checkDouble(mobjDati(28))
            'H sopraluce
            txtHsop_i.TextD = checkDouble(mobjDati(50))

            'Lato A est
            txtA_e.TextD = checkDouble(mobjDati(40))
            'Lato B est
            txtB_e.TextD = checkDouble(mobjDati(41))
            'Lato C est
            txtC_e.TextD = checkDouble(mobjDati(42))
            'Lato D est
            txtD_e.TextD = checkDouble(mobjDati(43))
            'Lato E est
            txtE_e.TextD = checkDouble(mobjDati(44))
            'Lato F est
            txtF_e.TextD = checkDouble(mobjDati(45))
            'Lato G est
            txtG_e.TextD = checkDouble(mobjDati(46))
            'N.O. est
            txtNO_e.TextL = checkInt(mobjDati(47))
            'N.V. est
            txtNV_e.TextL = checkInt(mobjDati(48))
            'Area telaio est
            txtAgf_e.TextD = checkDouble(mobjDati(38))
            'Larghezza telaio est
            txtLgf_e.TextD = checkDouble(mobjDati(39))
            'H sopraluce
            txtHsop_e.TextD = checkDouble(mobjDati(50))

        End If

    End Sub

    ''' <summary>
    ''' Salvo o aggiorno le info dal frame all'oggetto
    ''' </summary>
    Private Sub SalvaDati()

        'Semplificato
        mobjDati(26) = chkDimSempl.Checked
        'Lato A int
        mobjDati(29) = txtA_i.TextD
        'Lato B int
        mobjDati(30) = txtB_i.TextD
        'Lato C int
        mobjDati(31) = txtC_i.TextD
        'Lato D int
        mobjDati(32) = txtD_i.TextD
        'Lato E int
        mobjDati(33) = txtE_i.TextD
        'Lato F int
        mobjDati(34) = txtF_i.TextD
        'Lato G int
        mobjDati(35) = txtG_i.TextD
        'N.O. int
        mobjDati(36) = txtNO_i.TextL
        'N.V. int
        mobjDati(37) = txtNV_i.TextL
        'Area telaio int
        mobjDati(27) = txtAgf_i.TextD
        'Larghezza telaio int
        mobjDati(28) = txtLgf_i.TextD

        'Lato A est
        mobjDati(40) = txtA_e.TextD
        'Lato B est
        mobjDati(41) = txtB_e.TextD
        'Lato C est
        mobjDati(42) = txtC_e.TextD
        'Lato D est
        mobjDati(43) = txtD_e.TextD
        'Lato E est
        mobjDati(44) = txtE_e.TextD
        'Lato F est
        mobjDati(45) = txtF_e.TextD
        'Lato G est
        mobjDati(46) = txtG_e.TextD
        'N.O. est
        mobjDati(47) = txtNO_e.TextL
        'N.V. est
        mobjDati(48) = txtNV_e.TextL
        'Area telaio est
        mobjDati(38) = txtAgf_e.TextD
        'Larghezza telaio est
        mobjDati(39) = txtLgf_e.TextD

    End Sub

#End Region

#Region "DRAW"

    ''' <summary>
    ''' Draws the outline of the whole opening, scaled to fit the box and centred, after drawTelaio
    ''' has filled in the selected frame.
    ''' </summary>
    Private Sub DrawFinestra( _
        ByVal vobjGraph As Graphics, _
        ByVal vobjClSz As Size _
    )
        ' The base height is always 0, so sngBaseTop is 0 and the extra base terms below add
        ' nothing.
        Dim sngAltezzaBase As Double = 0 'Calcolato

        ' The whole surface is cleared first, because Paint also runs after partial invalidations.
        vobjGraph.Clear(SystemColors.Window)

        'Applico fattore di scala per visualizzazione
        Dim sngBaseTop As Double
        Dim sngBaseBottom As Double
        Dim sngSupTop As Double
        Dim sngAltezzaTot As Double
        Dim sngAltezzaTotFinestra As Double
        Dim sngAltezzaSopraluce As Double

        sngAltezzaBase = 0
        sngBaseTop = sngAltezzaBase

        sngSupTop = 0
        sngAltezzaTot = 0
        sngAltezzaTotFinestra = 0
        sngAltezzaSopraluce = 0

        ' Uses the sopraluce height typed in the active frame's tab, not the loaded
        ' mdblHSopraluce.
        If IsTelaioEsterno() Then
            sngAltezzaSopraluce = txtHsop_e.TextD
        Else
            sngAltezzaSopraluce = txtHsop_i.TextD
        End If

        ' In detailed mode the sopraluce band sits on top, from 0 to the sopraluce height, and the
        ' window is drawn below it. In simplified mode SupTop stays at 0 and the window and
        ' sopraluce form one block.
        sngSupTop = IIf( _
            Not chkDimSempl.Checked, _
            sngBaseTop + sngAltezzaSopraluce, _
            sngBaseTop _
        )
        ' Both branches end at the same height, sopraluce + window. Only the position of the
        ' SupTop divider differs.
        sngAltezzaTot = IIf( _
            Not chkDimSempl.Checked, _
            sngSupTop + mdblHFinestra, _
            sngSupTop + mdblHFinestra + sngAltezzaSopraluce _
        )
        sngBaseBottom = sngAltezzaTot + sngAltezzaBase
        ' This is the total model height used for scaling. It always includes the sopraluce
        ' height, whichever mode is active.
        sngAltezzaTotFinestra = sngAltezzaSopraluce + mdblHFinestra + sngAltezzaBase + sngAltezzaBase

        Dim sngLarghezzaTot As Double = mdblLarghezza
        ' A zero width or height would make the zoom divide by zero, so nothing but the cleared
        ' background is drawn.
        If sngLarghezzaTot <> 0 AndAlso sngAltezzaTotFinestra <> 0 Then
            'Controllo
            Dim sngwidth As Double = (vobjClSz.Width - 10) / sngLarghezzaTot
            ' Subtracting 10 leaves a 5-pixel margin on each side. Using the smaller of the two
            ' ratios keeps the aspect ratio and makes the drawing fit both ways.
            Dim sngHeight As Double = (vobjClSz.Height - 10) / sngAltezzaTotFinestra
            ' Example: a 310×210 box with width 100 and height 200 gives ratios 3 and 1, so the
            ' zoom is 1.
            Dim sngMinZoom As Double = Math.Min(sngwidth, sngHeight)
            Dim objMatrix As System.Drawing.Drawing2D.Matrix
            Dim ptFinestraCenter As System.Drawing.PointF
            Dim ptBoxCenter As System.Drawing.PointF
            Dim ptTranslate As System.Drawing.PointF

            'Imposto la trasformazione
            objMatrix = New System.Drawing.Drawing2D.Matrix()
            ptFinestraCenter = New System.Drawing.PointF( _
                CSng(sngLarghezzaTot * sngMinZoom / 2), _
                CSng(sngAltezzaTotFinestra * sngMinZoom / 2) _
            )
            ptBoxCenter = New System.Drawing.PointF( _
                    CSng(vobjClSz.Width / 2.0), _
                    CSng(vobjClSz.Height / 2.0) _
            )
            ' The offset moves the scaled drawing's centre onto the box centre. In the example the
            ' drawing centre is (50,100), the box centre is (155,105), and the translation is
            ' (105,5).
            ptTranslate = New System.Drawing.PointF( _
                ptBoxCenter.X - ptFinestraCenter.X, _
                ptBoxCenter.Y - ptFinestraCenter.Y _
            )
            objMatrix.Translate(ptTranslate.X, ptTranslate.Y)
            ' Matrix operations prepend by default, so points are scaled first and then
            ' translated. Model coordinates can therefore be passed to every draw call unscaled.
            objMatrix.Scale(CSng(sngMinZoom), CSng(sngMinZoom))
            ' The transform is set before drawTelaio runs, so the frame is drawn in the same model
            ' units as the outline.
            vobjGraph.Transform = objMatrix
            'Effettua il disegno
            drawTelaio(vobjGraph)

            'imposto la penna 
            Dim sngPen As New Pen(Color.Black, 1)
            ' The outer rectangle is drawn after the frame so its border stays on top. The lines
            ' that follow mark the top edge, the sopraluce/window divider and the bottom edge.
            vobjGraph.DrawRectangle( _
                 sngPen, _
                 0, _
                 0, _
                 CSng(sngLarghezzaTot), _
                 CSng(sngBaseBottom) _
            )
            vobjGraph.DrawLine( _
                 sngPen, _
                 0, _
                 CSng(sngBaseTop), _
                 CSng(sngLarghezzaTot), _
                 CSng(sngBaseTop) _
            )
            vobjGraph.DrawLine( _
                 sngPen, _
                 0, _
                 CSng(sngSupTop), _
                 CSng(sngLarghezzaTot), _
                 CSng(sngSupTop) _
            )
            vobjGraph.DrawLine( _
                 sngPen, _
                 0, _
                 CSng(sngAltezzaTot), _
                 CSng(sngLarghezzaTot), _
                 CSng(sngAltezzaTot) _
            )

            ' The pen and matrix are created on every paint, so they are disposed here.
            sngPen.Dispose()
            objMatrix.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Disegna il telaio selezionato
    ''' </summary>
    Private Sub drawTelaio( _
        ByVal vobjGraph As Graphics _
    )
        ' Reads the active frame's values once, then draws either the detailed layout (sopraluce,
        ' glass opening and bars) or the simplified centred area.
        Dim sngAltezzaBase As Double = 0
        Dim sngLaFinDx As Double = mdblLarghezza
        Dim sngHFin As Double = mdblHFinestra
        Dim sngBaseTop As Double = sngAltezzaBase

        Dim sngPen As New Pen(Color.Black, 1)

        Dim sngAltezzaSopraluce As Double = 0
        Dim sngHTel As Double = 0
        Dim sngLTelSup As Double = 0
        Dim sngLTelInf As Double = 0
        Dim sngLTelSx As Double = 0
        Dim sngLTelDx As Double = 0
        Dim sngLTelImpSup As Double = 0
        Dim sngLTelImpInf As Double = 0
        Dim intNV As Integer = 0
        Dim intNO As Integer = 0
        Dim sngAreaTelaio As Double = 0

        ' Every value is taken from the tab returned by IsTelaioEsterno, so switching tabs redraws
        ' the other frame.
        If IsTelaioEsterno() Then
            sngAltezzaSopraluce = txtHsop_e.TextD
            sngHTel = txtG_e.TextD
            sngLTelSup = txtA_e.TextD
            sngLTelInf = txtB_e.TextD
            sngLTelSx = txtC_e.TextD
            sngLTelDx = txtD_e.TextD
            sngLTelImpSup = txtE_e.TextD
            sngLTelImpInf = txtF_e.TextD
            intNV = txtNV_e.TextL
            intNO = txtNO_e.TextL
            sngAreaTelaio = txtAgf_e.TextD
        Else
            sngAltezzaSopraluce = txtHsop_i.TextD
            sngHTel = txtG_i.TextD
            sngLTelSup = txtA_i.TextD
            sngLTelInf = txtB_i.TextD
            sngLTelSx = txtC_i.TextD
            sngLTelDx = txtD_i.TextD
            sngLTelImpSup = txtE_i.TextD
            sngLTelImpInf = txtF_i.TextD
            intNV = txtNV_i.TextL
            intNO = txtNO_i.TextL
            sngAreaTelaio = txtAgf_i.TextD
        End If

        'Dimensioni dettagliate
        If Not (chkDimSempl.Checked) Then
            Dim sngSupTop As Double
            Dim sngSupBottom As Double
            Dim sngAltezzaTheoretical As Double
            Dim sngAltezza As Double
            Dim rectSopraluce As RectangleF
            Dim sngTp As Double
            Dim sngLeft As Double
            Dim sngHR As Double
            Dim sngWR As Double
            Dim rectHole As Rectangle

            ' The sopraluce occupies 0 to its height, and the window spans from SupTop down by the
            ' window height.
            sngSupTop = sngBaseTop + sngAltezzaSopraluce
            sngSupBottom = sngSupTop + sngHFin
            sngAltezzaTheoretical = sngSupTop - sngBaseTop

            ' With no sopraluce height, the sopraluce fill and its glass are skipped entirely.
            If sngAltezzaTheoretical <> 0 Then
                'Finestra
                Dim rectFin As New RectangleF( _
                    0, _
                    CSng(sngBaseTop), _
                    CSng(sngLaFinDx), _
                    CSng(sngAltezzaTheoretical) _
                )
                vobjGraph.FillRectangle( _
                    Brushes.Brown, _
                    rectFin _
                )

                ' The sopraluce glass is inset by G on all four sides. The Rectangle constructor
                ' takes integers, and Option Strict Off lets these Doubles round to whole model
                ' units.
                Dim rectSopr As New Rectangle( _
                    sngHTel, _
                    sngBaseTop + sngHTel, _
                    sngLaFinDx - 2 * sngHTel, _
                    sngAltezzaTheoretical - 2 * sngHTel _
                )
                ' A zero-sized rectangle cannot back a LinearGradientBrush, so the glass is drawn
                ' only when both sides are non-zero.
                If rectSopr.Width <> 0 AndAlso rectSopr.Height <> 0 Then
                    Dim dgbBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
                        rectSopr, _
                        Color.Cyan, _
                        Color.White, _
                        45.0F _
                    )
                    vobjGraph.FillRectangle( _
                        dgbBrush, _
                        rectSopr _
                    )
                    vobjGraph.DrawRectangle( _
                        sngPen, _
                        rectSopr _
                    )
                    dgbBrush.Dispose()
                End If
            End If

            ' sngAltezza always equals the window height, because SupBottom was built as SupTop
            ' plus that height.
            sngAltezza = sngSupBottom - sngSupTop
            rectSopraluce = New RectangleF( _
                0, _
                CSng(sngSupTop), _
                CSng(sngLaFinDx), _
                CSng(sngAltezza) _
            )
            vobjGraph.FillRectangle( _
                Brushes.Brown, _
                rectSopraluce _
            )

            ' The glass opening is inset by A at the top, B at the bottom, C on the left and D on
            ' the right. Example: width 100 with C = D = 5 gives a 90-wide opening starting at x =
            ' 5.
            sngTp = sngSupTop + sngLTelSup
            sngLeft = sngLTelSx
            sngHR = sngHFin - sngLTelSup - sngLTelInf
            sngWR = sngLaFinDx - sngLTelSx - sngLTelDx
            ' rectHole is an integer Rectangle as well, so the CSng values are rounded to whole
            ' units.
            rectHole = New Rectangle( _
                CSng(sngLeft), _
                CSng(sngTp), _
                CSng(sngWR), _
                CSng(sngHR) _
            )

            If rectHole.Width <> 0 AndAlso rectHole.Height <> 0 Then
                Dim dgbBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
                    rectHole, _
                    Color.White, _
                    Color.Cyan, _
                    45.0! _
                )
                'la riempio
                vobjGraph.FillRectangle( _
                    dgbBrush, _
                    rectHole _
                )
                vobjGraph.DrawRectangle( _
                    sngPen, _
                    rectHole _
                )
                dgbBrush.Dispose()
            End If

            If intNV <> 0 Then
                ' NV vertical bars split the opening width into NV + 1 equal gaps. Example: width
                ' 90 with NV = 2 gives a spacing of 30.
                Dim sngLevaFul As Double = sngWR / (intNV + 1)

                For i As Integer = 1 To intNV
                    ' Each bar is F wide and centred on its gap boundary. In the example with F =
                    ' 4, the bars start at Left + 28 and Left + 58.
                    Dim sngPosNx As Double = sngLeft + i * sngLevaFul - sngLTelImpInf / 2
                    Dim rectLeva As New RectangleF( _
                        CSng(sngPosNx), _
                        CSng(sngTp), _
                        CSng(sngLTelImpInf), _
                        CSng(sngHR) _
                    )
                    vobjGraph.FillRectangle( _
                        Brushes.Brown, _
                        rectLeva _
                    )
                    vobjGraph.DrawLine( _
                        sngPen, _
                        CSng(sngPosNx), _
                        CSng(sngTp), _
                        CSng(sngPosNx), _
                        CSng(sngTp + sngHR) _
                    )
                    vobjGraph.DrawLine( _
                        sngPen, _
                        CSng(sngPosNx + sngLTelImpInf), _
                        CSng(sngTp), _
                        CSng(sngPosNx + sngLTelImpInf), _
                        CSng(sngTp + sngHR) _
                    )
                Next
            End If
            If intNO <> 0 Then
                ' Horizontal bars use the same spacing rule across the opening height, with NO + 1
                ' gaps and E as the bar thickness.
                Dim sngEscFul As Double = sngHR / (intNO + 1)

                For i As Integer = 1 To intNO
                    ' Each bar is centred on a boundary. Example: height 120 with NO = 1 and E = 6
                    ' places the bar from Tp + 57 to Tp + 63.
                    Dim sngPosNy As Double = sngTp + i * sngEscFul - sngLTelImpSup / 2
                    Dim rectEsc As New RectangleF( _
                        CSng(sngLeft), _
                        CSng(sngPosNy), _
                        CSng(sngWR), _
                        CSng(sngLTelImpSup) _
                    )
                    vobjGraph.FillRectangle( _
                        Brushes.Brown, _
                        rectEsc _
                    )
                    vobjGraph.DrawLine( _
                        sngPen, _
                        CSng(sngLeft), _
                        CSng(sngPosNy), _
                        CSng(sngLeft + sngWR), _
                        CSng(sngPosNy) _
                    )
                    vobjGraph.DrawLine( _
                        sngPen, _
                        CSng(sngLeft), _
                        CSng(sngPosNy + sngLTelImpSup), _
                        CSng(sngLeft + sngWR), _
                        CSng(sngPosNy + sngLTelImpSup) _
                    )
                Next
            End If
        Else
            'Semplificato 
            If sngAreaTelaio <> 0 Then
                Dim sngAlt As Double
                Dim sngWid As Double
                Dim rectTel As RectangleF
                Dim sngRapp As Double
                Dim sngW As Double
                Dim sngH As Double
                Dim intOffsetX As Double
                Dim intOffsetY As Double
                Dim rect As Rectangle

                ' The simplified mode treats the window and sopraluce as one block of width ×
                ' (window + sopraluce) height.
                sngAlt = sngHFin + sngAltezzaSopraluce
                sngWid = sngLaFinDx
                rectTel = New RectangleF( _
                    0, _
                    CSng(sngBaseTop), _
                    CSng(sngWid), _
                    CSng(sngAlt) _
                )
                vobjGraph.FillRectangle( _
                    Brushes.Brown, _
                    rectTel _
                )
                ' A rectangle is built with the block's aspect ratio whose area equals the entered
                ' frame area. From H = √(area / ratio), W = area / H, W/H equals the ratio and W ×
                ' H equals the area.
                sngRapp = sngWid / sngAlt
                sngH = Math.Sqrt(sngAreaTelaio / sngRapp)
                sngW = sngAreaTelaio / sngH
                ' The area is in square metres, so W and H come out in metres. Multiplying by 100
                ' converts them to the drawing's centimetre units. Example: block 100×200 and area
                ' 0.5 gives a ratio of 0.5, H = 1 and W = 0.5, so the rectangle is 50×100.
                sngW *= 100
                sngH *= 100
                ' The cyan rectangle is centred in the block. In the example the offsets are 25
                ' and 50.
                intOffsetX = (sngWid - sngW) / 2
                intOffsetY = (sngAlt - sngH) / 2
                rect = New Rectangle( _
                    intOffsetX, _
                    sngBaseTop + intOffsetY, _
                    sngW, _
                    sngH _
                )
                vobjGraph.FillRectangle( _
                    Brushes.Cyan, _
                    rect _
                )
                vobjGraph.DrawRectangle( _
                    sngPen, _
                    rect _
                )
            End If
        End If

        ' The brushes used here are shared system brushes and are not disposed; only the pen
        ' created in this method is.
        sngPen.Dispose()

    End Sub

#End Region

#Region " DIMENSIONI PARAMETRICHE "

    ''' <summary>
    ''' Fattore di forma totale 
    ''' </summary>
    Private Function Ff_telaio() As Double

        ' The shape factor is the active frame's area divided by the total opening area At.
        ' Example: a frame area of 0.51 over At = 2.04 gives 0.25.
        Dim dblResult As Double = 0
        Dim AG As Double
        AG = At()
        ' A zero total area, for instance when no width was loaded, gives 0 instead of dividing by
        ' zero.
        If AG <> 0 Then
            If IsTelaioEsterno() Then
                dblResult = Ag_telaio_est() / AG
            Else
                dblResult = Ag_telaio_int() / AG
            End If
        Else
            dblResult = 0
        End If
        Ff_telaio = dblResult

    End Function

    ''' <summary>
    ''' Area finestra assieme di infisso, telaio e Sopraluce
    ''' </summary>
    Private Function At() As Double

        ' Detailed mode adds the sopraluce area to the window area; simplified mode uses the
        ' window area alone. CSng rounds the result to single precision.
        At = CSng(IIf( _
            Not chkDimSempl.Checked, _
            Aw() + [As](), _
            Aw() _
        ))

    End Function

    ''' <summary>
    ''' Ritorna L'areA della finestra in quanto spazio pieno al netto del telaio
    ''' </summary>
    Public Function Aw() As Double

        ' Width × height in centimetres, times 0.0001, gives square metres. Example: 120 × 140
        ' gives 1.68.
        Return mdblLarghezza * mdblHFinestra * 0.0001

    End Function

    ''' <summary>
    ''' Ritorna L'areA della finestra in quanto finestra
    ''' </summary>
    Private Function [As]() As Double

        'In m2
        [As] = CSng(IIf( _
            mblnSopraluce, _
            mdblLarghezza * mdblHSopraluce * 0.0001, _
            0 _
        ))
    End Function

    ''' <summary>
    ''' Ritorna L'areA totale del telaio 
    ''' </summary>
    Private Function Ag_telaio_int() As Double

        ' Frame area is the window-frame part plus the sopraluce-frame part; the sopraluce part is
        ' 0 unless its conditions below hold.
        Ag_telaio_int = Ag_f_telaio_int() + Ag_s_telaio_int()

    End Function

    ''' <summary>
    ''' Ritorna L'areA totale del telaio 
    ''' </summary>
    Private Function Ag_telaio_est() As Double

        Ag_telaio_est = Ag_f_telaio_est() + Ag_s_telaio_est()

    End Function

    ''' <summary>
    ''' Ritorna L'areA del telaio laterale Interno
    ''' </summary>
    Private Function Ag_f_telaio_int() As Double

        ' In simplified mode the typed area is used as is; in detailed mode it is computed by Ag_f
        ' from the sides and bar counts of the internal tab.
        Dim dblResult As Double = 0
        If chkDimSempl.Checked Then
            dblResult = txtAgf_i.TextD
        Else
            dblResult = Ag_f( _
                mdblLarghezza, _
                mdblHFinestra, _
                txtA_i.TextD, _
                txtB_i.TextD, _
                txtC_i.TextD, _
                txtD_i.TextD, _
                txtE_i.TextD, _
                txtF_i.TextD, _
                txtNO_i.TextL, _
                txtNV_i.TextL _
            )
        End If
        Ag_f_telaio_int = dblResult

    End Function

    ''' <summary>
    ''' Ritorna L'areA del telaio laterale Esterno
    ''' </summary>
    Private Function Ag_f_telaio_est() As Double

        ' This mirrors Ag_f_telaio_int, using the external tab's controls.
        Dim dblResult As Double = 0
        If chkDimSempl.Checked Then
            dblResult = txtAgf_e.TextD
        Else
            dblResult = Ag_f( _
                mdblLarghezza, _
                mdblHFinestra, _
                txtA_e.TextD, _
                txtB_e.TextD, _
                txtC_e.TextD, _
                txtD_e.TextD, _
                txtE_e.TextD, _
                txtF_e.TextD, _
                txtNO_e.TextL, _
                txtNV_e.TextL _
            )
        End If
        Ag_f_telaio_est = dblResult

    End Function

    ''' <summary>
    ''' Ritorna L'areA del telaio Sopraluce Interno
    ''' </summary>
    Private Function Ag_s_telaio_int() As Double

        ' The sopraluce frame counts only when the table enabled a sopraluce, detailed mode is on,
        ' and this frame's sopraluce height is non-zero.
        If mblnSopraluce AndAlso _
            (Not chkDimSempl.Checked) AndAlso _
            txtHsop_i.TextD <> 0 Then
            Ag_s_telaio_int = Ag_s( _
                mdblLarghezza, _
                txtG_i.TextD, _
                txtHsop_i.TextD _
            )
        Else
            Ag_s_telaio_int = 0
        End If

    End Function

    ''' <summary>
    ''' Ritorna L'areA del telaio Sopraluce Esterno
    ''' </summary>
    Private Function Ag_s_telaio_est() As Double

        ' This uses the same three conditions as the internal version, read from the external tab.
        If mblnSopraluce AndAlso _
            (Not chkDimSempl.Checked) AndAlso _
            txtHsop_e.TextD <> 0 Then
            Ag_s_telaio_est = Ag_s( _
                mdblLarghezza, _
                txtG_e.TextD, _
                txtHsop_e.TextD _
            )
        Else
            Ag_s_telaio_est = 0
        End If

    End Function

    ''' <summary>
    ''' Ritorna se il telaio selezionato e' quello esterno
    ''' </summary>
    Private Function IsTelaioEsterno() As Boolean

        ' True only for Doppio openings with the external tab selected. For other types the
        ' external tab has been removed, so this is always False.
        IsTelaioEsterno = ( _
            meTipoSerramento = modConstants.eFinestreTipoSerr.Doppio AndAlso _
            TabTelai.SelectedTab Is tbPgEsterno _
        )

    End Function

#End Region

End Class
End Namespace

' A Windows Forms dialog that edits the thermal data of a window frame: the inner (_i) and outer
' (_e) glazing, the frame, the spacers and, optionally, directly known Ug/Uw values. It reads and
' writes a caller-supplied Hashtable keyed by integers. On load it attaches the pick lists, copies
' table values into the controls while change handlers are muted, and then enables or disables
' controls. That last step depends on the frame type, the number of panes on each side and whether
' known values are used. Values go back into the same table only from the OK handler, and only
' when the form is not read-only.
Namespace EcArch
Friend Class frmTrasmFinestra
   ''' <summary>
   ''' True only while CaricaDati fills the controls, so the pane-count radio handlers skip
   ''' refreshVetro_i/refreshVetro_e; Load calls both once after loading instead.
   ''' </summary>
   Private mblnCaricamentoDati As Boolean = False
   ''' <summary>
   ''' The caller's table, held by reference: CaricaDati reads it and SalvaDati writes into it, so
   ''' the caller sees the edits without any return value.
   ''' </summary>
   Private mobjDati As Hashtable

   ''' <summary>
   ''' Frame type read from key 3. It stays Singolo when no table is given, and it drives
   ''' refresh_vetri and whether the outer glazing fields can ever be enabled.
   ''' </summary>
   Private meTipoSerramento As modConstants.eFinestreTipoSerr = modConstants.eFinestreTipoSerr.Singolo
   ''' <summary>
   ''' When True, Load locks every input and cmdOK skips saving.
   ''' </summary>
   Private mblnReadOnly As Boolean = False

   Public Sub New(ByVal vobjDati As Hashtable, ByVal vblnReadOnly As Boolean)
      Me.InitializeComponent()
      Me.mobjDati = vobjDati
      Me.mblnReadOnly = vblnReadOnly
   End Sub

   ''' <summary>
   ''' The lists are attached first, values are then loaded with the handlers muted, and the layout
   ''' is refreshed once at the end, because the muted radio handlers did not refresh it during
   ''' loading.
   ''' </summary>
   Private Sub frmTrasmFinestra_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.BindListe()
      Me.CaricaDati()
      Me.refresh_vetri()
      Me.refreshVetro_i()
      Me.refreshVetro_e()

      If (Me.mblnReadOnly) Then
         Me.txtUf_i.ReadOnly = True
         Me.txtUf_e.ReadOnly = True

         Me.optSingolo_i.Enabled = False
         Me.optDoppio_i.Enabled = False
         Me.optTriplo_i.Enabled = False
         Me.optSingolo_e.Enabled = False
         Me.optDoppio_e.Enabled = False
         Me.optTriplo_e.Enabled = False

         Me.txtSp1_i.ReadOnly = True
         Me.txtSp2_i.ReadOnly = True
         Me.txtSp3_i.ReadOnly = True
         Me.txtSp1_e.ReadOnly = True
         Me.txtSp2_e.ReadOnly = True
         Me.txtSp3_e.ReadOnly = True

         Me.cmdCopy01_i.Enabled = False
         Me.cmdCopy12_i.Enabled = False
         Me.cmdCopy01_e.Enabled = False
         Me.cmdCopy12_e.Enabled = False

         Me.txtLambda1_i.ReadOnly = True
         Me.txtLambda2_i.ReadOnly = True
         Me.txtLambda3_i.ReadOnly = True
         Me.txtLambda1_e.ReadOnly = True
         Me.txtLambda2_e.ReadOnly = True
         Me.txtLambda3_e.ReadOnly = True
         Me.txtRsInt12_i.ReadOnly = True
         Me.txtRsInt23_i.ReadOnly = True
         Me.txtRsInt12_e.ReadOnly = True
         Me.txtRsInt23_e.ReadOnly = True
         Me.txtRsInt.ReadOnly = True
         Me.cmdCopyRes01_i.Enabled = False
         Me.cmdCopyRes01_e.Enabled = False
         Me.txtUdist_i.ReadOnly = True
         Me.txtUdist_e.ReadOnly = True

         Me.chkNoti.Enabled = False
         Me.rbSoloUg.Enabled = False
         Me.rbUg_Uw.Enabled = False
         Me.txtUg.ReadOnly = True
         Me.txtUw.ReadOnly = True


         ' In read-only mode OK is the only button left, and it takes Cancel's position.
         Me.cmdOK.Location = Me.cmdAnnulla.Location
         Me.cmdAnnulla.Visible = False
      End If

   End Sub

   ''' <summary>
   ''' Shared by all three inner pane-count radio buttons; while CaricaDati is setting them, the
   ''' refresh is deferred to Load.
   ''' </summary>
   Private Sub optVetri_i_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTriplo_i.CheckedChanged, optSingolo_i.CheckedChanged, optDoppio_i.CheckedChanged

      If Not mblnCaricamentoDati Then Me.refreshVetro_i()

   End Sub
   ''' <summary>
   ''' Same as the inner handler, for the outer pane-count buttons.
   ''' </summary>
   Private Sub optVetri_e_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTriplo_e.CheckedChanged, optSingolo_e.CheckedChanged, optDoppio_e.CheckedChanged
      If Not mblnCaricamentoDati Then Me.refreshVetro_e()
   End Sub
   ''' <summary>
   ''' Copies pane 1 thickness and conductivity into pane 2, so identical panes need typing only
   ''' once.
   ''' </summary>
   Private Sub cmdCopy01_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy01_i.Click
      Me.txtSp2_i.TextD = Me.txtSp1_i.TextD
      Me.txtLambda2_i.TextD = Me.txtLambda1_i.TextD
   End Sub
   ''' <summary>
   ''' Copies pane 2 into pane 3, the same way as the pane 1 to pane 2 copy.
   ''' </summary>
   Private Sub cmdCopy12_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy12_i.Click
      Me.txtSp3_i.TextD = Me.txtSp2_i.TextD
      Me.txtLambda3_i.TextD = Me.txtLambda2_i.TextD
   End Sub
   ''' <summary>
   ''' refreshVetro_i enables this button without regard to chkNoti, so this check is what keeps it
   ''' from changing the gap 2-3 resistance while known values are in use.
   ''' </summary>
   Private Sub cmdCopyRes01_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyRes01_i.Click
      If Not Me.chkNoti.Checked Then
         Me.txtRsInt23_i.TextD = Me.txtRsInt12_i.TextD
      End If

   End Sub
   ''' <summary>
   ''' Outer counterpart of cmdCopy01_i_Click.
   ''' </summary>
   Private Sub cmdCopy01_e_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy01_e.Click
      Me.txtSp2_e.TextD = Me.txtSp1_e.TextD
      Me.txtLambda2_e.TextD = Me.txtLambda1_e.TextD
   End Sub
   ''' <summary>
   ''' Outer counterpart of cmdCopy12_i_Click.
   ''' </summary>
   Private Sub cmdCopy12_e_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy12_e.Click
      Me.txtSp3_e.TextD = Me.txtSp2_e.TextD
      Me.txtLambda3_e.TextD = Me.txtLambda2_e.TextD
   End Sub

   ''' <summary>
   ''' Outer counterpart of cmdCopyRes01_i_Click, guarded by chkNoti for the same reason.
   ''' </summary>
   Private Sub cmdCopyRes01_e_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyRes01_e.Click
      If Not Me.chkNoti.Checked Then
         Me.txtRsInt23_e.TextD = Me.txtRsInt12_e.TextD
      End If
   End Sub

   ''' <summary>
   ''' Shared by chkNoti and both known-value radio buttons. It is not gated by mblnCaricamentoDati,
   ''' so it also runs when CaricaDati sets these controls. With "only Ug" Uw is read-only and its
   ''' picture hidden. With both Ug and Uw known, the layout is forced to the Singolo arrangement
   ''' and the main table is disabled. In every other case the real frame type is restored and both
   ''' sides are refreshed.
   ''' </summary>
   Private Sub chkDatiNoti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoti.CheckedChanged, rbUg_Uw.CheckedChanged, rbSoloUg.CheckedChanged
      Me.pnlNoti.Enabled = Me.chkNoti.Checked
      Me.txtUw.ReadOnly = Me.rbSoloUg.Checked
      Me.picUw.Visible = Not Me.rbSoloUg.Checked

      If Me.chkNoti.Checked AndAlso Me.rbUg_Uw.Checked Then
         refresh_vetri(modConstants.eFinestreTipoSerr.Singolo)
         Me.tableMain.Enabled = False
      Else
         Me.tableMain.Enabled = True
         Me.refresh_vetri()
         Me.refreshVetro_i()
         Me.refreshVetro_e()
      End If

   End Sub


   ''' <summary>
   ''' Setting DialogResult closes a form shown modally; in read-only mode the table is left
   ''' untouched.
   ''' </summary>
   Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
      If Not Me.mblnReadOnly Then Me.SalvaDati()

      Me.DialogResult = System.Windows.Forms.DialogResult.OK
   End Sub

#Region "Carica, modifica e salva dati"

   ''' <summary>
   ''' Builds the column descriptors for the pick lists: a numeric value shown as "0.00" and a text
   ''' description. The same descriptor array is passed to all six conductivity fields. Resistance
   ''' and frame fields use custom drop-down controls instead, each field getting its own instance.
   ''' </summary>
   Public Sub BindListe()
      ' Two elements, indices 0 and 1, one per column.
      Dim arrCols(1) As Valvano.EcCtl.tCols

      'Trasmittanza dei vetri
      arrCols(0).Field = "Value"
      arrCols(0).Width = 50
      arrCols(0).Visible = 1
      arrCols(0).Caption = My.Resources.Resources.strValore
      arrCols(0).ColType = "N"
      arrCols(0).ColFormat = "0.00"
      arrCols(1).Field = "Descr"
      arrCols(1).Width = 300
      arrCols(1).Visible = 1
      arrCols(1).Caption = My.Resources.Resources.strDescrizione
      arrCols(1).ColType = "T"
      arrCols(1).ColFormat = ""
      Me.txtLambda1_i.ComboInit(arrCols, Me.Load_VetriLambda)
      Me.txtLambda2_i.ComboInit(arrCols, Me.Load_VetriLambda)
      Me.txtLambda3_i.ComboInit(arrCols, Me.Load_VetriLambda)
      Me.txtLambda1_e.ComboInit(arrCols, Me.Load_VetriLambda)
      Me.txtLambda2_e.ComboInit(arrCols, Me.Load_VetriLambda)
      Me.txtLambda3_e.ComboInit(arrCols, Me.Load_VetriLambda)

      'Resistenze interne tra due vetri
      Me.txtRsInt12_i.CustomComboCtrl = New ctlResInterVetri
      Me.txtRsInt23_i.CustomComboCtrl = New ctlResInterVetri
      Me.txtRsInt12_e.CustomComboCtrl = New ctlResInterVetri
      Me.txtRsInt23_e.CustomComboCtrl = New ctlResInterVetri

      'Trasmittanza degli distanziali
      ReDim arrCols(1)
      arrCols(0).Field = "Value"
      arrCols(0).Width = 50
      arrCols(0).Visible = 1
      arrCols(0).Caption = My.Resources.Resources.strValore
      arrCols(0).ColType = "N"
      arrCols(0).ColFormat = "0.00"
      arrCols(1).Field = "Descr"
      arrCols(1).Width = 400
      arrCols(1).Visible = 1
      arrCols(1).Caption = My.Resources.Resources.strDescrizione
      arrCols(1).ColType = "T"
      arrCols(1).ColFormat = ""
      Me.txtUdist_i.ComboInit(arrCols, Me.Load_Udist)
      Me.txtUdist_e.ComboInit(arrCols, Me.Load_Udist)

      'Trasmittanza del telaio
      Me.txtUf_i.CustomComboCtrl = New Valvano.ctlKTelaio
      Me.txtUf_e.CustomComboCtrl = New Valvano.ctlKTelaio

      'Resistenza interna per telai
      Me.txtRsInt.CustomComboCtrl = New ctlResInterVetri
   End Sub

   ''' <summary>
   ''' Copies the table into the controls. The inner side uses keys 51-61 and the outer side keys
   ''' 62-72 in the same order, offset by 11; for example, key 53 feeds txtSp1_i and key 64 feeds
   ''' txtSp1_e. With no table the block is skipped, so the controls keep their designer values and
   ''' the type stays Singolo.
   ''' </summary>
   Private Sub CaricaDati()
      Me.mblnCaricamentoDati = True
      If Not Me.mobjDati Is Nothing Then
         'Dati tecnologici
         Me.meTipoSerramento = modUtility.checkInt(Me.mobjDati.Item(3))
         'Trasmittanza dei telai
         Me.txtUf_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(51))
         ' Key 52 holds the pane count 1-3; any other value leaves the radio buttons as they were.
         Select Case modUtility.checkInt(Me.mobjDati.Item(52))
            Case 1
               Me.optSingolo_i.Checked = True
            Case 2
               Me.optDoppio_i.Checked = True
            Case 3
               Me.optTriplo_i.Checked = True
         End Select
         'Spessori e trasmissività dei vetri
         Me.txtSp1_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(53))
         Me.txtSp2_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(54))
         Me.txtSp3_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(55))
         Me.txtLambda1_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(56))
         Me.txtLambda2_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(57))
         Me.txtLambda3_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(58))
         'Resistenze termiche interne
         Me.txtRsInt12_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(59))
         Me.txtRsInt23_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(60))
         'Trasmittanza dei distanziali
         Me.txtUdist_i.TextD = modUtility.checkDouble(Me.mobjDati.Item(61))


         'Trasmittanza dei telai
         Me.txtUf_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(62))
         ' Key 63 is the outer pane count, handled like key 52.
         Select Case modUtility.checkInt(Me.mobjDati.Item(63))
            Case 1
               Me.optSingolo_e.Checked = True
            Case 2
               Me.optDoppio_e.Checked = True
            Case 3
               Me.optTriplo_e.Checked = True
         End Select
         'Spessori e trasmissività dei vetri
         Me.txtSp1_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(64))
         Me.txtSp2_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(65))
         Me.txtSp3_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(66))
         Me.txtLambda1_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(67))
         Me.txtLambda2_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(68))
         Me.txtLambda3_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(69))
         'Resistenze termiche interne
         Me.txtRsInt12_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(70))
         Me.txtRsInt23_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(71))
         'Trasmittanza dei distanziali
         Me.txtUdist_e.TextD = modUtility.checkDouble(Me.mobjDati.Item(72))
         'Resistenza termica interna dei telai
         Me.txtRsInt.TextD = modUtility.checkDouble(Me.mobjDati.Item(73))
         'Anche noti
         Dim mblnNotiNoto As Boolean = modUtility.checkBool(Me.mobjDati.Item(74))
         Dim mblnNotiUgUwN As Boolean = modUtility.checkBool(Me.mobjDati.Item(75))
         If (mblnNotiNoto Or mblnNotiUgUwN) Then
            Me.chkNoti.Checked = True
            If (mblnNotiNoto) Then
               Me.rbSoloUg.Checked = True
               ' Uw is not read from key 8 here but computed by modCalcoli.Uw_telaio from the
               ' table, Ug and the inner spacer value. This only works because txtUdist_i was
               ' already loaded above.
               Me.txtUg.TextD = modUtility.checkDouble(Me.mobjDati.Item(9))
               Me.txtUw.TextD = modCalcoli.Uw_telaio(Me.mobjDati, Me.txtUg.TextD, Me.txtUdist_i.TextD, True)
            ElseIf (mblnNotiUgUwN) Then
               Me.rbUg_Uw.Checked = True
               Me.txtUg.TextD = modUtility.checkDouble(Me.mobjDati.Item(9))
               Me.txtUw.TextD = modUtility.checkDouble(Me.mobjDati.Item(8))
            End If
         Else
            ' Even without known values, Ug (key 9) and Uw (key 8) are still shown.
            Me.chkNoti.Checked = False
            Me.txtUg.TextD = modUtility.checkDouble(Me.mobjDati.Item(9))
            Me.txtUw.TextD = modUtility.checkDouble(Me.mobjDati.Item(8))
         End If
      End If

      Me.mblnCaricamentoDati = False
   End Sub

   ''' <summary>
   ''' Mirrors CaricaDati key for key. Key 3 is never written, so the frame type cannot change here.
   ''' Key 52 or 63 keeps its old value if no pane-count button is checked.
   ''' </summary>
   Private Sub SalvaDati()
      'Dati tecnologici
      'Trasmittanza dei telai
      Me.mobjDati.Item(51) = Me.txtUf_i.TextD
      If Me.optSingolo_i.Checked Then
         Me.mobjDati.Item(52) = 1
      ElseIf Me.optDoppio_i.Checked Then
         Me.mobjDati.Item(52) = 2
      ElseIf Me.optTriplo_i.Checked Then
         Me.mobjDati.Item(52) = 3
      End If
      'Spessori e trasmissività dei vetri
      Me.mobjDati.Item(53) = Me.txtSp1_i.TextD
      Me.mobjDati.Item(54) = Me.txtSp2_i.TextD
      Me.mobjDati.Item(55) = Me.txtSp3_i.TextD
      Me.mobjDati.Item(56) = Me.txtLambda1_i.TextD
      Me.mobjDati.Item(57) = Me.txtLambda2_i.TextD
      Me.mobjDati.Item(58) = Me.txtLambda3_i.TextD
      'Resistenze termiche interne
      Me.mobjDati.Item(59) = Me.txtRsInt12_i.TextD
      Me.mobjDati.Item(60) = Me.txtRsInt23_i.TextD
      'Trasmittanza dei distanziali
      Me.mobjDati.Item(61) = Me.txtUdist_i.TextD


      'Trasmittanza dei telai
      Me.mobjDati.Item(62) = Me.txtUf_e.TextD
      If Me.optSingolo_e.Checked Then
         Me.mobjDati.Item(63) = 1
      ElseIf Me.optDoppio_e.Checked Then
         Me.mobjDati.Item(63) = 2
      ElseIf Me.optTriplo_e.Checked Then
         Me.mobjDati.Item(63) = 3
      End If
      'Spessori e trasmissività dei vetri
      Me.mobjDati.Item(64) = Me.txtSp1_e.TextD
      Me.mobjDati.Item(65) = Me.txtSp2_e.TextD
      Me.mobjDati.Item(66) = Me.txtSp3_e.TextD
      Me.mobjDati.Item(67) = Me.txtLambda1_e.TextD
      Me.mobjDati.Item(68) = Me.txtLambda2_e.TextD
      Me.mobjDati.Item(69) = Me.txtLambda3_e.TextD
      'Resistenze termiche interne
      Me.mobjDati.Item(70) = Me.txtRsInt12_e.TextD
      Me.mobjDati.Item(71) = Me.txtRsInt23_e.TextD
      'Trasmittanza dei distanziali
      Me.mobjDati.Item(72) = Me.txtUdist_e.TextD
      'Resistenza termica interna dei telai
      Me.mobjDati.Item(73) = Me.txtRsInt.TextD

      'Dati noti
      'Noto- Resistenza termica interna
      Me.mobjDati.Item(74) = (Me.chkNoti.Checked And Me.rbSoloUg.Checked)
      'Noto - Trasmittanza
      Me.mobjDati.Item(75) = (Me.chkNoti.Checked And Me.rbUg_Uw.Checked)
      ' Ug and Uw are written whether or not chkNoti is checked.
      Me.mobjDati.Item(9) = Me.txtUg.TextD
      Me.mobjDati.Item(8) = Me.txtUw.TextD
   End Sub

   ''' <summary>
   ''' Uses the stored frame type; chkDatiNoti_CheckedChanged calls the overload directly to force
   ''' Singolo.
   ''' </summary>
   Private Sub refresh_vetri()
      refresh_vetri(Me.meTipoSerramento)
   End Sub
   ''' <summary>
   ''' Singolo clears the group captions and disables the outer glazing and the between-frames
   ''' resistance. Doppio labels the groups as inner and outer frame and names the resistance as
   ''' between frames. Coppia enables both without captions and names the resistance for the window.
   ''' Any other value changes nothing.
   ''' </summary>
   Private Sub refresh_vetri(ByVal veTipoSerramento As modConstants.eFinestreTipoSerr)
      Select Case veTipoSerramento
         Case modConstants.eFinestreTipoSerr.Singolo
            Me.gbVetri_i.Text = ""
            Me.gbVetri_e.Text = ""
            Me.gbVetri_e.Enabled = False
            Me.grpResIntTelai.Enabled = False

         Case modConstants.eFinestreTipoSerr.Doppio
            Me.gbVetri_i.Text = My.Resources.Resources.strTelaioInt
            Me.gbVetri_e.Text = My.Resources.Resources.strTelaioEst
            Me.gbVetri_e.Enabled = True
            Me.grpResIntTelai.Enabled = True
            Me.lbRsInt.Text = My.Resources.Resources.strResIntTelai

         Case modConstants.eFinestreTipoSerr.Coppia
            Me.gbVetri_i.Text = ""
            Me.gbVetri_e.Text = ""
            Me.gbVetri_e.Enabled = True
            Me.grpResIntTelai.Enabled = True
            Me.lbRsInt.Text = My.Resources.Resources.strResIntFinestra


      End Select

   End Sub

   ''' <summary>
   ''' Turns the checked inner radio button into three cumulative flags: each pane count also
   ''' enables the panes below it. Known-value mode (chkNoti) then disables thickness, conductivity
   ''' and gap resistance, but not the spacer. For example, Doppio with chkNoti cleared enables
   ''' panes 1-2, gap 1-2, the spacer and cmdCopy01_i, and disables pane 3, gap 2-3 and cmdCopy12_i.
   ''' With no button checked, every flag stays False and the picture is not changed.
   ''' </summary>
   Private Sub refreshVetro_i()
      Dim blnDatiNotoUgUw As Boolean = Me.chkNoti.Checked
      Dim mbln1Vetro_i As Boolean = False
      Dim mbln2Vetro_i As Boolean = False
      Dim mbln3Vetro_i As Boolean = False

      'Setta dati
      If Me.optSingolo_i.Checked Then
         mbln1Vetro_i = True
         mbln2Vetro_i = False
         mbln3Vetro_i = False
         Me.picVetro_i.Image = My.Resources.VetroSingolo
      ElseIf Me.optDoppio_i.Checked Then
         mbln1Vetro_i = True
         mbln2Vetro_i = True
         mbln3Vetro_i = False
         Me.picVetro_i.Image = My.Resources.VetroDoppio
      ElseIf Me.optTriplo_i.Checked Then
         mbln1Vetro_i = True
         mbln2Vetro_i = True
         mbln3Vetro_i = True
         Me.picVetro_i.Image = My.Resources.VetroTriplo
      End If
      Me.lbSpessore_i.Enabled = Not blnDatiNotoUgUw
      Me.lbUM1_i.Enabled = Not blnDatiNotoUgUw
      Me.lbLambda_i.Enabled = Not blnDatiNotoUgUw
      Me.lbUM2_i.Enabled = Not blnDatiNotoUgUw

      Me.lbResistenza_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.lbUM3_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      ' Spacer label and field depend only on there being at least two panes.
      Me.lbDistanziale_i.Enabled = mbln2Vetro_i
      Me.lbUM4_i.Enabled = mbln2Vetro_i

      Me.txtSp1_i.Enabled = mbln1Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtLambda1_i.Enabled = mbln1Vetro_i AndAlso Not blnDatiNotoUgUw

      Me.cmdCopy01_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtSp2_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtLambda2_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtRsInt12_i.Enabled = mbln2Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtUdist_i.Enabled = mbln2Vetro_i

      Me.cmdCopy12_i.Enabled = mbln3Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtSp3_i.Enabled = mbln3Vetro_i AndAlso Not blnDatiNotoUgUw
      Me.txtLambda3_i.Enabled = mbln3Vetro_i AndAlso Not blnDatiNotoUgUw
      ' This button ignores chkNoti; its click handler does that check instead.
      Me.cmdCopyRes01_i.Enabled = mbln3Vetro_i
      Me.txtRsInt23_i.Enabled = mbln3Vetro_i AndAlso Not blnDatiNotoUgUw

   End Sub

   ''' <summary>
   ''' Same logic as refreshVetro_i for the outer side. When the frame type's value is 0, every flag
   ''' stays False whatever radio button is checked, so every outer pane field is disabled and a
   ''' grayscale picture is shown.
   ''' </summary>
   Private Sub refreshVetro_e()
      Dim blnDatiNotoUgUw As Boolean = Me.chkNoti.Checked
      Dim mbln1Vetro_e As Boolean = False
      Dim mbln2Vetro_e As Boolean = False
      Dim mbln3Vetro_e As Boolean = False

      'Serramento singolo senza vetro esterno 
      If Me.meTipoSerramento = 0 Then
         ' A grayscaled copy of the single-pane image marks the outer glazing as not in use.
         Me.picVetro_e.Image = Valvano.EcBase.CreateGrayscaledBitmap(My.Resources.VetroSingolo)
      ElseIf Me.optSingolo_e.Checked Then
         mbln1Vetro_e = True
         mbln2Vetro_e = False
         mbln3Vetro_e = False
         Me.picVetro_e.Image = My.Resources.VetroSingolo
      ElseIf Me.optDoppio_e.Checked Then
         mbln1Vetro_e = True
         mbln2Vetro_e = True
         mbln3Vetro_e = False
         Me.picVetro_e.Image = My.Resources.VetroDoppio
      ElseIf Me.optTriplo_e.Checked Then
         mbln1Vetro_e = True
         mbln2Vetro_e = True
         mbln3Vetro_e = True
         Me.picVetro_e.Image = My.Resources.VetroTriplo
      End If
      Me.lbSpessore_e.Enabled = Not blnDatiNotoUgUw
      Me.lbUM1_e.Enabled = Not blnDatiNotoUgUw
      Me.lbLambda_e.Enabled = Not blnDatiNotoUgUw
      Me.lbUM2_e.Enabled = Not blnDatiNotoUgUw

      Me.lbResistenza_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.lbUM3_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.lbDistanziale_e.Enabled = mbln2Vetro_e
      Me.lbUM4_e.Enabled = mbln2Vetro_e

      Me.txtSp1_e.Enabled = mbln1Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtLambda1_e.Enabled = mbln1Vetro_e AndAlso Not blnDatiNotoUgUw

      Me.cmdCopy01_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtSp2_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtLambda2_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtRsInt12_e.Enabled = mbln2Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtUdist_e.Enabled = mbln2Vetro_e


      Me.cmdCopy12_e.Enabled = mbln3Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtSp3_e.Enabled = mbln3Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.txtLambda3_e.Enabled = mbln3Vetro_e AndAlso Not blnDatiNotoUgUw
      Me.cmdCopyRes01_e.Enabled = mbln3Vetro_e
      Me.txtRsInt23_e.Enabled = mbln3Vetro_e AndAlso Not blnDatiNotoUgUw

   End Sub

   'Liste dei vetri
   Private Function Load_VetriLambda() As Generic.List(Of ComboEditBase)
      Dim arrMat As New Generic.List(Of ComboEditBase)
      ' Each entry pairs the numeric value put into the field with a resource description shown in
      ' the list.
      arrMat.Add(New ComboEditBase(1, My.Resources.cbe_LambdaV0))
      arrMat.Add(New ComboEditBase(0.18, My.Resources.cbe_LambdaV1))
      arrMat.Add(New ComboEditBase(0.2, My.Resources.cbe_LambdaV2))
      Return arrMat
   End Function

   ''' <summary>
   ''' Spacer pick list. Values repeat (0.06 and 0.08 each appear more than once), so a field's
   ''' value alone does not tell which entry was picked.
   ''' </summary>
   Private Function Load_Udist() As Generic.List(Of ComboEditBase)
      Dim arrMat As New Generic.List(Of ComboEditBase)
      arrMat.Add(New ComboEditBase(0.06, My.Resources.cbe_Udist0))
      arrMat.Add(New ComboEditBase(0.08, My.Resources.cbe_Udist1))
      arrMat.Add(New ComboEditBase(0.06, My.Resources.cbe_Udist2))
      arrMat.Add(New ComboEditBase(0.08, My.Resources.cbe_Udist3))
      arrMat.Add(New ComboEditBase(0.08, My.Resources.cbe_Udist4))
      arrMat.Add(New ComboEditBase(0.11, My.Resources.cbe_Udist5))
      arrMat.Add(New ComboEditBase(0.02, My.Resources.cbe_Udist6))
      arrMat.Add(New ComboEditBase(0.05, My.Resources.cbe_Udist7))
      Return arrMat
   End Function


#End Region

End Class
End Namespace

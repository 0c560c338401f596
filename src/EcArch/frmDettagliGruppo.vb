' Shows and edits one group record of an archive in a modal dialog. The constructor picks the EC
' or US group table from the mode. InizializzaControlli fills the manufacturer combo, the image,
' data sheet and date fields, and builds the grdDati rows from the DBConfig query. OK and each row
' navigation run CheckDati and then SalvaDati, which copy the controls and grid rows back into
' mobjDatiValori and, outside insert mode, update the table and the caller's grid row.
' mobjDatiValori is the state every step reads and writes; navigation replaces it with the newly
' selected record, and the caller reads it back through Valori.
Imports Valvano
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' A detail dialog for a single group record; the caller passes the field descriptions, the values
''' and, in edit modes, its own grid so the dialog can move between rows.
''' </summary>
Public Class frmDettagliGruppo
    ''' <summary>
    ''' Archive being edited. It is used as a number when building the TabArchivi key and the
    ''' DBConfig query, and it selects the per-archive field rules throughout the form.
    ''' </summary>
    Private meArchivio As EcDitte.eArcDB
    ''' <summary>
    ''' Insert mode hides the arrows and saves only into the hashtable; DettagliValvano switches
    ''' paths, connections and tracking to EC; any other value is an edit mode on the US side.
    ''' </summary>
    Private meTipoDettaglio As modConstants.eTipoDettaglio = modConstants.eTipoDettaglio.Inserimento

    ''' <summary>
    ''' Field number to field description. Each visible DBConfig field needs an entry, because its
    ''' TabHelper.TipoCampo is read without a presence check when the grid is built.
    ''' </summary>
    Private mobjDatiDesc As Hashtable
    ''' <summary>
    ''' Field number to current value for the record shown. The caller's hashtable is stored by
    ''' reference, so SalvaDati writes into the caller's object until SelRow replaces it with
    ''' another record.
    ''' </summary>
    Private mobjDatiValori As Hashtable
    ''' <summary>
    ''' Only element 0 is read, through GetCodiceTabella.
    ''' </summary>
    Private aintCodiciTabelle() As Integer
    ''' <summary>
    ''' Field numbers of fixed roles, read by position: 0 is the record key used in the update
    ''' filter, 1 the manufacturer code, 2 its name, 3 the image name, 5 the data sheet name and 13
    ''' the update date. Positions 8, 9 and 16 to 18 also get special handling.
    ''' </summary>
    Private maeCampiFissi() As Integer
    ''' <summary>
    ''' Manufacturer code loaded with the record. It stays -1 unless the record carries key
    ''' maeCampiFissi(1). SalvaDati compares it with the current selection to decide whether files
    ''' are copied.
    ''' </summary>
    Private mintCodiceDittaOri As Integer = -1
    ''' <summary>
    ''' Set to True when an image is picked or deleted, and reset by InizializzaControlli. SalvaDati
    ''' writes a file only when this is True and a name and a bitmap are both present.
    ''' </summary>
    Private mblnNewImage As Boolean = False
    ''' <summary>
    ''' Full source path of the picked image; empty after a delete.
    ''' </summary>
    Private mstrNewImagePath As String = String.Empty
    ''' <summary>
    ''' Set to True when a sheet is picked or deleted. While it is True, cmdShowScheda opens the
    ''' picked source file, because it has not yet been copied to the archive folder.
    ''' </summary>
    Private mblnNewScheda As Boolean = False
    ''' <summary>
    ''' Full path of the picked PDF. SalvaDati copies it into the folder of PathImmagine.
    ''' </summary>
    Private mstrNewSchedaPath As String = String.Empty
    ''' <summary>
    ''' EC only in DettagliValvano mode. It decides the TabArchivi key, the web download route for
    ''' sheets and the tracking calls.
    ''' </summary>
    Private meArcType As EcDitte.eArcType
    ''' <summary>
    ''' Key into TabArchivi: the archive value for EC, and the archive value plus 100 for US. For
    ''' example, archive 3 maps to 3 in EC mode and to 103 in US mode.
    ''' </summary>
    Private mintTabArchIndex As Integer
    ''' <summary>
    ''' Group table of the selected archive. It supplies the read-only flags, the record lookup
    ''' (SelectDato), validation (CheckDato) and the update calls.
    ''' </summary>
    Private mobjTabella As IGenericTable
    ''' <summary>
    ''' Caller's grid of group records, or Nothing. Navigation and edit-mode saving check it before
    ''' use.
    ''' </summary>
    Private mobjGridGruppo As DataGridView

    <System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
    Private Class clsDittaElem
        Public Property Ditta() As String
        Public Property Codice() As Integer

        Public Sub New(ByVal vstrDitta As String, ByVal vintCodice As Integer)
            Me.Ditta = vstrDitta
            Me.Codice = vintCodice
        End Sub
    End Class

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Stores the inputs and resolves the group table. Control filling is left to the Load event,
    ''' so the constructor touches no data-bound controls apart from the arrow panel.
    ''' </summary>
    Public Sub New(ByVal veArchivio As EcDitte.eArcDB, _
                   ByVal vobjDatiDesc As Hashtable, _
                   ByVal vobjDatiValori As Hashtable, _
                   ByVal veTipoDettaglio As modConstants.eTipoDettaglio, _
                   ByVal vobjGridGruppo As DataGridView)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Insert mode has no selected grid row to move from, so the first, previous, next and last
        ' arrows are shown only in the other modes.
        pnlArrows.Visible = (veTipoDettaglio <> modConstants.eTipoDettaglio.Inserimento)

        meArchivio = veArchivio
        mobjDatiValori = vobjDatiValori
        mobjDatiDesc = vobjDatiDesc
        meTipoDettaglio = veTipoDettaglio

        ' The table codes must be filled before the next line, because GetCodiceTabella reads
        ' element 0 of this array.
        aintCodiciTabelle = modUtility.creaCodTabella(veArchivio)
        maeCampiFissi = modUtility.creaArrayCampi(veArchivio, GetCodiceTabella())

        ' Only DettagliValvano uses the EC archives. Insert and any other mode use the US
        ' archives.
        meArcType = IIf(meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano, EcDitte.eArcType.EC, EcDitte.eArcType.US)

        ' IIf evaluates both branches and returns Object, which is then converted to the Integer
        ' key.
        mintTabArchIndex = IIf(meArcType = EcDitte.eArcType.EC, meArchivio, meArchivio + 100)
        ' The TabArchivi entry at this key must be a clsGenericArchive, or DirectCast throws.
        mobjTabella = DirectCast(TabArchivi.Item(mintTabArchIndex), clsGenericArchive).TabGruppi
        mobjGridGruppo = vobjGridGruppo
    End Sub


#End Region

    ''' <summary>
    ''' After OK, the caller reads the saved values here. In insert mode this hashtable is the only
    ''' output, because SalvaDati does not write to the table then.
    ''' </summary>
    Public ReadOnly Property Valori() As Hashtable
        Get
            Return mobjDatiValori
        End Get
    End Property

    ''' <summary>
    ''' The image path is the base folder, plus the manufacturer code folder (or "Others\" for
    ''' Anagrafiche), plus the image file name. With no manufacturer selected, only the base folder
    ''' is returned. The data sheet folder is also derived from this path.
    ''' </summary>
    Public ReadOnly Property PathImmagine() As String
        Get
            Dim strImagePath As String = String.Empty

            If meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano Then
                strImagePath = PathECImages
            Else
                strImagePath = PathUSImages
            End If

            ' Anagrafiche has no manufacturer panel, so its images always go in the fixed
            ' "Others\" subfolder.
            If meArchivio = EcDitte.eArcDB.Anagrafiche Then
                strImagePath &= "Others\" & txtImage.TextS
            Else
                ' With no manufacturer selected, even the image name is left off. Callers that
                ' take GetDirectoryName of the result then get the parent of the base folder.
                If Not txtDitta.SelectedValue Is Nothing Then
                    strImagePath &= AddSlash(modUtility.checkString(txtDitta.SelectedValue)) & txtImage.TextS
                End If
            End If

            Return strImagePath
        End Get
    End Property

    ''' <summary>
    ''' Controls are filled on Load; SelRow calls the same routine again after each successful move
    ''' to another record.
    ''' </summary>
    Private Sub frmDettagliGruppo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaControlli()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A read-only archive closes with OK and skips validation and saving. cmdOK is also hidden
        ' in this state by InizializzaControlli.
        If mobjTabella.DataBase.ArcReadOnly = True Then
            DialogResult = DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        If CheckDati() Then
            ' Insert mode fills the hashtable only. Edit modes also need the selected caller row,
            ' so that SalvaDati can refresh it after UpdateDato.
            If meTipoDettaglio = modConstants.eTipoDettaglio.Inserimento Then
                SalvaDati()
            Else
                ' With no caller grid or no selected row, nothing is saved here, yet the dialog
                ' still closes with OK.
                If Not mobjGridGruppo Is Nothing AndAlso mobjGridGruppo.SelectedRows.Count > 0 Then
                    SalvaDati(mobjGridGruppo.SelectedRows(0).Index)
                End If
            End If

            ' Reached only after CheckDati passed. A failed check leaves the dialog open with its
            ' warning shown.
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel keeps any pending image or sheet choice unsaved. Values already saved by earlier
    ''' navigation stay saved.
    ''' </summary>
    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' A relative step of one row down; SelRow ignores it on the last row.
        SelRow(1, False)
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        ' A relative step of one row up; SelRow ignores it on row 0.
        SelRow(-1, False)
    End Sub

    Private Sub cmdFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirst.Click
        ' Absolute move to row 0. Nothing happens if that row is already selected.
        SelRow(0, True)
    End Sub

    Private Sub cmdLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLast.Click
        If Not mobjGridGruppo Is Nothing Then
            ' Absolute move to the last row. RowCount - 1 is -1 for an empty grid, which SelRow
            ' rejects.
            SelRow(mobjGridGruppo.RowCount - 1, True)
        End If
    End Sub

#Region "Gestione Immagine"
    ''' <summary>
    ''' Only the file name is shown and later stored. The bitmap loaded into picImage is what
    ''' SalvaDati writes as JPEG, so the picked file itself is never copied.
    ''' </summary>
    Private Sub txtImage_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtImage.CommandClick
        Dim strFileName As String = String.Empty
        Dim ofdFileImmagine As New OpenFileDialog()

        ofdFileImmagine.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG"
        ofdFileImmagine.Multiselect = False

        If ofdFileImmagine.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImage.TextS = System.IO.Path.GetFileName(ofdFileImmagine.FileName)
            picImage.Image = modUtility.CreaBitmapDaFile(ofdFileImmagine.FileName)
            Me.mblnNewImage = True
            mstrNewImagePath = ofdFileImmagine.FileName
        End If
    End Sub

    ''' <summary>
    ''' Deleting an image asks for confirmation only when a name is set. Setting mblnNewImage with
    ''' an empty name makes SalvaDati store an empty name without writing any file.
    ''' </summary>
    Private Sub cmdDeleteImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteImage.Click
        Dim blnDelete As Boolean = True

        If txtImage.TextS.Length > 0 Then
            If MessageBox.Show(My.Resources.strGenericWarning04, My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
                blnDelete = False
            End If
        End If

        If blnDelete Then
            txtImage.TextS = String.Empty
            picImage.Image = Nothing
            Me.mblnNewImage = True
            mstrNewImagePath = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' The date is filled from GetDataAggiornata. The button is offered only when the archive is
    ''' writable (see InizializzaControlli).
    ''' </summary>
    Private Sub txtDataAgg_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtDataAgg.CommandClick
        txtDataAgg.TextS = GetDataAggiornata()
    End Sub
#End Region

#Region "Gestione Sheda"
    ''' <summary>
    ''' Picks a PDF data sheet and rejects it when its size in KB is over MaxSizeSchedaTecnica. A
    ''' limit of 0 or less turns the size check off.
    ''' </summary>
    Private Sub txtScheda_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtScheda.CommandClick
        Dim ofdFileScheda As New OpenFileDialog()
        Dim intFileSize As Integer

        ofdFileScheda.Filter = "PDF Files (*.PDF)|*.PDF"
        ofdFileScheda.Multiselect = False

        If ofdFileScheda.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Length / 1024 is a Double, and CInt rounds it to the nearest integer with ties to
            ' even. For example, 1536 bytes gives 1.5, which becomes 2, so a 500 KB limit accepts
            ' a file of up to about 500.5 KB.
            intFileSize = CInt(New System.IO.FileInfo(ofdFileScheda.FileName).Length / 1024)

            If modArchivi.MaxSizeSchedaTecnica > 0 AndAlso intFileSize > modArchivi.MaxSizeSchedaTecnica Then
                MessageBox.Show( _
                    ECStringFormat(My.Resources.strGenericWarning05, _
                                   New Object() {MaxSizeSchedaTecnica.ToString("0,000")}), _
                    My.Resources.strWarning, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            Else
                ' Only the name is kept in the field. The full path waits in mstrNewSchedaPath
                ' until SalvaDati copies the file.
                txtScheda.TextS = System.IO.Path.GetFileName(ofdFileScheda.FileName)
                Me.mblnNewScheda = True
                mstrNewSchedaPath = ofdFileScheda.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-clear flow as for images. With the name empty, SalvaDati stores an empty
    ''' sheet name and copies no file.
    ''' </summary>
    Private Sub cmdDeleteScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteScheda.Click
        Dim blnDelete As Boolean = True

        If txtScheda.TextS.Length > 0 Then
            If MessageBox.Show(My.Resources.strGenericWarning03, My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
                blnDelete = False
            End If
        End If

        If blnDelete Then
            txtScheda.TextS = String.Empty
            Me.mblnNewScheda = True
            mstrNewSchedaPath = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Opens the data sheet by one of three routes: a download dialog in EC mode with web access,
    ''' the shell for an absolute URL, or the local file in the archive folder or the newly picked
    ''' file.
    ''' </summary>
    Private Sub cmdShowScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowScheda.Click
        Dim strSchedaPath As String
        Dim dlgDownload As frmDownloadData

        If txtScheda.TextS.Length > 0 Then
            ' The EC route asks for the file by archive, manufacturer code and sheet name, then
            ' records a "sch" tracking action with the record key from maeCampiFissi(0).
            If CanAccessTheWeb AndAlso meArcType = EcDitte.eArcType.EC Then
                dlgDownload = New frmDownloadData(meArchivio, modUtility.checkInt(txtDitta.SelectedValue), txtScheda.TextS)

                dlgDownload.ShowDialog()

                modArchivi.TrackAsync(modArchivi.eTrackActions.sch, _
                                      meArchivio, _
                                      modUtility.checkInt(txtDitta.SelectedValue), _
                                      modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))))
            Else ' Non può accedere al Web oppure miniature gruppo US
                ' A sheet value that is a well-formed absolute URI is handed to Process.Start, so
                ' the system opens it with its associated handler.
                If Uri.IsWellFormedUriString(txtScheda.TextS, UriKind.Absolute) Then
                    System.Diagnostics.Process.Start(txtScheda.TextS)
                Else
                    If txtScheda.TextS.Length > 0 Then
                        ' A newly picked sheet is not copied until SalvaDati runs, so the source
                        ' path is opened instead. Otherwise the sheet is expected in the same
                        ' folder as the image path.
                        If mblnNewScheda Then
                            strSchedaPath = Me.mstrNewSchedaPath
                        Else
                            strSchedaPath = AddSlash(System.IO.Path.GetDirectoryName(PathImmagine)) & txtScheda.TextS
                        End If

                        If System.IO.File.Exists(strSchedaPath) Then
                            modUtility.StartExternalProcess(strSchedaPath)
                        Else
                            MessageBox.Show(My.Resources.strGenericWarning01, _
                                            My.Resources.strWarning, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation)
                        End If
                    Else
                        MessageBox.Show(My.Resources.strGroupWarning01, _
                                        My.Resources.strInfo, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                    End If
                End If
            End If
        Else
            MessageBox.Show(My.Resources.strGroupWarning01, _
                            My.Resources.strInfo, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If
    End Sub
#End Region

#Region "Control Events"
    ' Unlock UecTextDataGridViewCell di Tipo Pulsante /Combo
    Private Sub grdDati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDati.SelectionChanged
        Try
            ' When a description cell becomes selected, a Tab key press is sent so focus moves on
            ' to the cell after it. Any exception here is swallowed.
            If grdDati.SelectedCells.Count > 0 Then
                If grdDati.SelectedCells(0).ColumnIndex = grdDati.Columns("colDesc").Index Then
                    SendKeys.Send(vbTab)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles the button of a value cell. The archive and the field number in colCodice decide the
    ''' dialog, and the first matching branch wins, so the Tubi branch is checked ahead of the
    ''' generic Notes and usage-type branches.
    ''' </summary>
    Private Sub grdDati_UecCellCommandClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDati.UecCellCommandClick
        ' Materiali field 5 opens frmTipoDisegno and stores the Classe it returns in the cell.
        If meArchivio = EcDitte.eArcDB.Materiali AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 5 Then 'Tipo Abbinamento
            Dim dlgTipoDisegno As New frmTipoDisegno(modUtility.checkString(grdDati.Rows(e.RowIndex).Cells("colVal").Value), mobjTabella.TipoFinestra, mobjTabella.AllReadOnly)

            dlgTipoDisegno.bReadOnly = mobjTabella.DataBase.ArcReadOnly
            If dlgTipoDisegno.ShowDialog = Windows.Forms.DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = dlgTipoDisegno.Classe
            End If
        ElseIf ((meArchivio = EcDitte.eArcDB.Pompe AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2) OrElse _
            (meArchivio = EcDitte.eArcDB.Valvole AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2) OrElse _
            (meArchivio = EcDitte.eArcDB.VentilConv AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 OrElse _
             meArchivio = EcDitte.eArcDB.Vari AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 7)) AndAlso _
            Not mobjTabella.DataBase.ArcReadOnly Then

            ' Toggle fields (Pompe 2, Valvole 2, VentilConv 4 and Vari 7) flip the cell's Boolean.
            ' The read-only test covers the whole group, so in read-only mode these fields fall
            ' through to the later branches.
            Dim blnNewValue As Boolean = Not modUtility.checkBool(grdDati.Rows(e.RowIndex).Cells("colVal").Value)

            If blnNewValue Then
                ' DisplayValue shows the localized Yes or No text, while Value keeps the Boolean
                ' that SalvaDati converts and stores.
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
            Else
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
            End If

            grdDati.Rows(e.RowIndex).Cells("colVal").Value = blnNewValue
        ElseIf meArchivio = EcDitte.eArcDB.Tubi AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = maeCampiFissi(9) Then
            ' For Tubi, the field at maeCampiFissi(9) opens the usage links dialog for the record
            ' key. On OK the cell shows the text rebuilt by creaStrImpieghiTubi. SalvaDati does
            ' not convert this text back into a value.
            Dim dlgNote As New frmLinkUsiTubo(EcDitte.eArcDB.Tubi, modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))), Me.mobjTabella.DataBase.ArcReadOnly, (meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano))

            If dlgNote.ShowDialog = Windows.Forms.DialogResult.OK Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = creaStrImpieghiTubi(modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))), _
                                                                                     (meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano))
            End If
        ElseIf modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = maeCampiFissi(8) Then ' Note
            ' Notes are edited in frmNote. The text is written back only when OK is pressed and
            ' the archive is writable.
            Dim dlgNote As New frmNote(modUtility.checkString(grdDati.Rows(e.RowIndex).Cells("colVal").Value), _
                Me.mobjTabella.DataBase.ArcReadOnly)

            If dlgNote.ShowDialog = Windows.Forms.DialogResult.OK And Not Me.mobjTabella.DataBase.ArcReadOnly Then
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = dlgNote.rtbNote.Text
            End If
        ElseIf modUtility.IsCampoTipoImpiego(meArchivio, GetCodiceTabella(), modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value)) Then
            ' For usage-type fields, the cell value is a bit mask that frmImpieghi edits. Some
            ' fields also carry a primary-use value that is kept outside the grid.
            Dim blnPrimaryUse As Boolean = False
            Dim strPrimaryUseText As String = ""
            Dim intPrimaryUseValue As Integer = 0

            ' For these three archive and field pairs, the dialog also edits a primary-use value
            ' kept under its own key: 14 for Generatori, 13 for Bruciatori and 24 for
            ' Generatori. A missing key means 0.
            If (meArchivio = EcDitte.eArcDB.PompeCalore AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 6) OrElse _
               (meArchivio = EcDitte.eArcDB.Bruciatori AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 12) OrElse _
               (meArchivio = EcDitte.eArcDB.Generatori AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 23) Then
                blnPrimaryUse = True
                strPrimaryUseText = My.Resources.strCombustPrincipale

                If meArchivio = EcDitte.eArcDB.PompeCalore AndAlso mobjDatiValori.ContainsKey(14) Then
                    intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(14))
                ElseIf meArchivio = EcDitte.eArcDB.Bruciatori AndAlso mobjDatiValori.ContainsKey(13) Then
                    intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(13))
                ElseIf meArchivio = EcDitte.eArcDB.Generatori AndAlso mobjDatiValori.ContainsKey(24) Then
                    intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(24))
                End If
            End If

            ' The dialog receives the current mask from colVal and the read-only flag, plus the
            ' primary-use settings gathered above.
            Dim dlgTipiImpiego As New frmImpieghi(meArchivio, GetCodiceTabella(), modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value), modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colVal").Value), Me.mobjTabella.DataBase.ArcReadOnly, blnPrimaryUse, strPrimaryUseText, intPrimaryUseValue)

            ' For Anagrafiche field 2, an extra "other" choice is offered with bit 2^30
            ' (1073741824), and its free-text description is read from key 20.
            If meArchivio = EcDitte.eArcDB.Anagrafiche AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2 Then ' Tipo Impiego
                dlgTipiImpiego.ShowAltro = True
                dlgTipiImpiego.BitAltro = 2 ^ 30
                dlgTipiImpiego.DescrizioneAltro = modUtility.checkString(mobjDatiValori(20))
            End If

            ' The dialog title reuses the row's description text.
            dlgTipiImpiego.Text = modUtility.checkString(grdDati.Rows(e.RowIndex).Cells("colDesc").Value)

            If dlgTipiImpiego.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The display text is built from the new mask and the main usage, and Value holds
                ' the mask itself as an integer.
                DirectCast(grdDati.Rows(e.RowIndex).Cells("colVal"), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(meArchivio, GetCodiceTabella(), modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value), dlgTipiImpiego.Impieghi, dlgTipiImpiego.ImpiegoMain)
                grdDati.Rows(e.RowIndex).Cells("colVal").Value = dlgTipiImpiego.Impieghi

                ' The primary use is written back under the same key it was read from: 14 for
                ' PompeCalore, 13 for Bruciatori and 24 for Generatori. The key is added if the
                ' record did not have it yet.
                If (meArchivio = EcDitte.eArcDB.PompeCalore AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 6) OrElse _
                   (meArchivio = EcDitte.eArcDB.Bruciatori AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 12) OrElse _
                   (meArchivio = EcDitte.eArcDB.Generatori AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 23) Then
                    If meArchivio = EcDitte.eArcDB.PompeCalore Then
                        If mobjDatiValori.ContainsKey(14) Then
                            mobjDatiValori(14) = dlgTipiImpiego.ImpiegoMain
                        Else
                            mobjDatiValori.Add(14, dlgTipiImpiego.ImpiegoMain)
                        End If
                    ElseIf meArchivio = EcDitte.eArcDB.Bruciatori Then
                        If mobjDatiValori.ContainsKey(13) Then
                            mobjDatiValori(13) = dlgTipiImpiego.ImpiegoMain
                        Else
                            mobjDatiValori.Add(13, dlgTipiImpiego.ImpiegoMain)
                        End If
                    ElseIf meArchivio = EcDitte.eArcDB.Generatori Then
                        If mobjDatiValori.ContainsKey(24) Then
                            mobjDatiValori(24) = dlgTipiImpiego.ImpiegoMain
                        Else
                            mobjDatiValori.Add(24, dlgTipiImpiego.ImpiegoMain)
                        End If
                    End If
                ElseIf meArchivio = EcDitte.eArcDB.Anagrafiche AndAlso modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 2 Then ' Tipo Impiego
                    ' After field 2 of Anagrafiche changes, cell enabling is recalculated from the
                    ' new value.
                    modUtility.AbilitaCelleGruppoAnagrafiche(mobjTabella, grdDati)

                    ' Key 20 has no grid row here, so the "other" description is kept directly in
                    ' the hashtable for SalvaDati to pass on.
                    If mobjDatiValori.ContainsKey(20) Then
                        mobjDatiValori(20) = dlgTipiImpiego.DescrizioneAltro
                    Else
                        mobjDatiValori.Add(20, dlgTipiImpiego.DescrizioneAltro)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For PompeCalore field 4, each edit is committed at once. This makes CellValueChanged fire
    ''' while the cell is still being edited, so dependent cells update at once.
    ''' </summary>
    Private Sub grdDati_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDati.CurrentCellDirtyStateChanged
        If meArchivio = EcDitte.eArcDB.PompeCalore AndAlso _
           grdDati.CurrentCell.RowIndex = GetIndiceRiga(4) AndAlso _
           grdDati.CurrentCell.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
           grdDati.IsCurrentCellDirty Then
            grdDati.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' After PompeCalore field 4 changes, cell enabling is recalculated with the primary use from
    ''' key 14 (0 if missing), and the field 6 row is adjusted.
    ''' </summary>
    Private Sub grdDati_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDati.CellValueChanged
        If meArchivio = EcDitte.eArcDB.PompeCalore AndAlso _
           e.ColumnIndex = grdDati.Columns("colVal").Index AndAlso _
           modUtility.checkInt(grdDati.Rows(e.RowIndex).Cells("colCodice").Value) = 4 Then

            Dim intCalore As Integer = 0

            If mobjDatiValori.ContainsKey(14) Then
                intCalore = modUtility.checkInt(mobjDatiValori(14))
            End If
            modUtility.AbilitaCelleGruppoPompeCalore(mobjTabella, grdDati, intCalore)

            Dim intGruppoColorIdx As Integer = GetIndiceRiga(6)
            If intGruppoColorIdx > -1 Then
                Dim intNewValue As Integer

                ' A field 4 value of 0 sets field 6 to exactly 2^30. Otherwise bit 30 is cleared
                ' and the other bits are kept; for example, 2^30 + 5 = 1073741829 becomes 5.
                If modUtility.checkInt(grdDati(e.ColumnIndex, e.RowIndex).Value) = 0 Then
                    intNewValue = 2 ^ 30
                Else
                    intNewValue = CInt(modUtility.checkInt(grdDati.Rows(intGruppoColorIdx).Cells("colVal").Value) And (Not 2 ^ 30))
                End If

                grdDati.Rows(intGruppoColorIdx).Cells("colVal").Value = intNewValue

                ' Key 6 is set to 2^30 in both cases, whatever value was just put in the grid
                ' cell.
                If mobjDatiValori.ContainsKey(6) Then
                    mobjDatiValori(6) = CInt(2 ^ 30)
                Else
                    mobjDatiValori.Add(6, CInt(2 ^ 30))
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Moves the caller's selection by a relative offset or to an absolute row. For example, on row
    ''' 4 of 10, Next selects row 5; on row 9, Next gives 10, which is out of range, so nothing
    ''' happens.
    ''' </summary>
    Private Sub SelRow(ByVal vintRowIdx As Integer, ByVal vblnAbsolute As Boolean)
        If Not mobjGridGruppo Is Nothing AndAlso mobjGridGruppo.SelectedRows.Count > 0 Then
            Dim intCurrentSelRow As Integer = mobjGridGruppo.SelectedRows(0).Index
            ' The current column is kept so the same cell stays selected in the new row. This
            ' needs CurrentCell to be set on the caller's grid.
            Dim intCurrentSelCol As Integer = mobjGridGruppo.CurrentCell.ColumnIndex

            If Not vblnAbsolute Then
                vintRowIdx = intCurrentSelRow + vintRowIdx
            End If

            If vintRowIdx >= 0 AndAlso vintRowIdx < mobjGridGruppo.RowCount AndAlso vintRowIdx <> intCurrentSelRow Then
                ' If CheckDati fails, its warning is shown and navigation stops, so the unsaved
                ' edits stay on screen. In read-only mode nothing is saved.
                If Not mobjTabella.DataBase.ArcReadOnly Then
                    If Not CheckDati() Then
                        Exit Sub
                    End If
                    SalvaDati(intCurrentSelRow)
                End If

                ' The old row and its cell are deselected before the new ones are selected, so the
                ' caller's grid keeps a single selected row.
                mobjGridGruppo.Rows(intCurrentSelRow).Selected = False
                mobjGridGruppo.Rows(intCurrentSelRow).Cells(intCurrentSelCol).Selected = False

                mobjGridGruppo.Rows(vintRowIdx).Selected = True
                mobjGridGruppo.Rows(vintRowIdx).Cells(intCurrentSelCol).Selected = True

                ' Reloads the record: infoTabella gives the caller grid column that holds the key
                ' field, that cell's key is passed to SelectDato, and element 0 of the result
                ' becomes the new hashtable. This must happen before InizializzaControlli, which
                ' reads it.
                mobjDatiValori = mobjTabella.SelectDato(modUtility.checkInt(mobjGridGruppo.Rows(vintRowIdx).Cells(modUtility.checkInt(mobjTabella.infoTabella(maeCampiFissi(0), modConstants.eDatoTabella.PosizioneRiga))).Value))(0)

                InizializzaControlli()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the grid row whose colCodice equals the field number, or -1 if none matches. The
    ''' scan stops at the first match.
    ''' </summary>
    Private Function GetIndiceRiga(ByVal vintCodiceCampoDB As Integer) As Integer
        Dim intResult As Integer = -1

        For Each objRow As DataGridViewRow In grdDati.Rows
            If modUtility.checkInt(objRow.Cells("colCodice").Value) = vintCodiceCampoDB Then
                intResult = objRow.Index
                Exit For
            End If
        Next

        Return intResult
    End Function

    ''' <summary>
    ''' Returns eArcTable.None when the code array is empty or Nothing, because the exception from
    ''' index 0 is caught.
    ''' </summary>
    Private Function GetCodiceTabella() As EcDitte.eArcTable
        Try
            Return CType(aintCodiciTabelle(0), EcDitte.eArcTable)
        Catch ex As Exception
            Return EcDitte.eArcTable.None
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds every control from mobjDatiValori. It runs on Load and after each navigation, so it
    ''' first clears pending file choices and fields left over from the previous record.
    ''' </summary>
    Private Sub InizializzaControlli()
        Dim objRd As Common.DbDataReader = Nothing
        Dim intRowIndex As Integer
        Dim objCell As UecTextDataGridViewCell
        Dim strImageRes As String
        Dim imgCell As Image
        Dim intCurrFieldNum As Integer = -1

        mblnNewImage = False
        mstrNewImagePath = String.Empty
        mblnNewScheda = False
        mstrNewSchedaPath = String.Empty

        Me.txtImage.TextS = String.Empty
        Me.picImage.Image = Nothing
        Me.txtScheda.TextS = String.Empty
        Me.txtDataAgg.TextS = String.Empty

        ' In read-only mode, OK is hidden and Cancel is relabelled as the close action.
        If Me.mobjTabella.DataBase.ArcReadOnly = True Then
            Me.cmdOK.Visible = False
            Me.cmdAnnulla.Text = My.Resources.strChiudi
        End If

        ' Anagrafiche has no manufacturer or data sheet, so both panels are hidden and their
        ' fields are never loaded.
        If meArchivio = EcDitte.eArcDB.Anagrafiche Then
            Me.pnlDitta.Visible = False
            Me.pnlScheda.Visible = False
        Else
            'ASSOCIO GLI ARRAY DI COLONNE AI TEXTBOX PER LA
            'CREAZIONE DELLE LISTE DI SCELTA
            Dim ColonneComboD(1) As EcCtl.tCols

            ' The combo shows the Ditta text column, and the hidden Codice column is named as the
            ' value member, so SelectedValue gives the manufacturer code.
            ColonneComboD(0).Field = "Ditta"
            ColonneComboD(0).Width = txtDitta.Width
            ColonneComboD(0).Visible = 1
            ColonneComboD(0).Caption = ""
            ColonneComboD(0).ColType = "T"
            ColonneComboD(0).ColFormat = ""

            ColonneComboD(1).Field = "Codice"
            ColonneComboD(1).Width = 150
            ColonneComboD(1).Visible = 0
            ColonneComboD(1).Caption = ""
            ColonneComboD(1).ColType = "N"
            ColonneComboD(1).ColFormat = ""

            Me.txtDitta.ComboInit(ColonneComboD, GetListaDitte(), "Codice")

            ' The manufacturer is locked when the archive is read-only or when the form was opened
            ' from the manufacturer management window.
            Me.txtDitta.ReadOnly = (Me.mobjTabella.DataBase.ArcReadOnly OrElse _
                                    Me.mobjTabella.DataBase.TipoFinestra = modConstants.eCodFinestra.GestioneDitta)

            ' A new record inserted from manufacturer management starts on that window's
            ' manufacturer, GestDitteID.
            If Me.mobjTabella.DataBase.TipoFinestra = modConstants.eCodFinestra.GestioneDitta AndAlso meTipoDettaglio = modConstants.eTipoDettaglio.Inserimento Then
                Me.txtDitta.SelectedValue = GestDitteID
            End If

            ' An existing manufacturer code overrides the above and is remembered as the original
            ' for the copy check in SalvaDati.
            If mobjDatiValori.ContainsKey(maeCampiFissi(1)) Then
                mintCodiceDittaOri = modUtility.checkInt(mobjDatiValori(maeCampiFissi(1)))
                Me.txtDitta.SelectedValue = mintCodiceDittaOri
            End If

            ' Turns the sheet field into a plain read-only text box, widens it over the delete
            ' button and moves the show button into that spot. The Visible check stops the
            ' widening from repeating on later navigations.
            If Me.mobjTabella.DataBase.ArcReadOnly And Me.cmdDeleteScheda.Visible Then
                Me.txtScheda.CommandType = uecText.eCmdType.TextBox
                Me.txtScheda.ReadOnly = True
                txtScheda.Width += (Me.cmdDeleteScheda.Right - Me.txtScheda.Right)
                Me.cmdDeleteScheda.Visible = False

                Me.cmdShowScheda.Location = Me.cmdDeleteScheda.Location
            End If

            ' The sheet name is loaded only when the record has key maeCampiFissi(5). Otherwise it
            ' stays empty from the reset above.
            If mobjDatiValori.ContainsKey(maeCampiFissi(5)) Then
                Me.txtScheda.TextS = modUtility.checkString(mobjDatiValori(maeCampiFissi(5)))
            End If
        End If

        ' Same one-time conversion for the image field in read-only mode. The Visible test again
        ' keeps the width from growing on each reload.
        If Me.mobjTabella.DataBase.ArcReadOnly AndAlso Me.cmdDeleteImage.Visible Then
            Me.txtImage.CommandType = uecText.eCmdType.TextBox
            txtImage.Width += (Me.cmdDeleteImage.Right - Me.txtImage.Right)
            Me.cmdDeleteImage.Visible = False
        End If

        ' The manufacturer must already be selected here, because PathImmagine builds the folder
        ' from txtDitta.SelectedValue.
        If mobjDatiValori.ContainsKey(maeCampiFissi(3)) Then
            Me.txtImage.TextS = modUtility.checkString(mobjDatiValori(maeCampiFissi(3)))

            If me.txtImage.TextS.Length > 0 then
                ' The image is first loaded from the local path. In DettagliValvano mode, a
                ' further asynchronous load is started by archive, manufacturer and file name for
                ' the same PictureBox.
                modArchivi.UpdateImageThreadSafe(Me.picImage, "Image", PathImmagine, eUpdateImagePlaceOfView.eFormDetails)

                If meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano Then
                    UpdateImageAsync(meArchivio, _
                                     modUtility.checkInt(txtDitta.SelectedValue), _
                                     me.txtImage.TextS, _
                                     Me.picImage, _
                                     "Image", _
                                     eUpdateImagePlaceOfView.eFormDetails)
                End If
            End If
        End If

        ' The date field gets a button only when the archive is writable, which matches the
        ' txtDataAgg_CommandClick handler.
        If Me.mobjTabella.DataBase.ArcReadOnly Then
            Me.txtDataAgg.CommandType = uecText.eCmdType.TextBox
        Else
            Me.txtDataAgg.CommandType = uecText.eCmdType.OpenDlg
        End If

        If mobjDatiValori.ContainsKey(maeCampiFissi(13)) Then
            Me.txtDataAgg.TextS = modUtility.checkString(mobjDatiValori(maeCampiFissi(13)))
        End If

        ' Rows and columns are rebuilt from scratch on every load. Layout is suspended until the
        ' end to avoid redrawing for each added row.
        grdDati.SuspendLayout()
        grdDati.Rows.Clear()
        grdDati.Columns.Clear()

        ' Both visible columns share this read-only text template, and each value cell is then set
        ' up on its own from its DBConfig row.
        Dim objCellTemplate As New UecTextDataGridViewCell()
        objCellTemplate.CommandType = uecText.eCmdType.TextBox
        objCellTemplate.TextType = uecText.eTxtType.Stringa
        objCellTemplate.UecReadOnly = True

        Dim objCodeCol As New UecDataGridViewColumn()
        objCodeCol.Name = "colDesc"
        objCodeCol.Width = CInt(grdDati.Width / 2)
        objCodeCol.CellTemplate = objCellTemplate

        Dim objNameCol As New UecDataGridViewColumn()
        objNameCol.Name = "colVal"
        objNameCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        objNameCol.CellTemplate = objCellTemplate

        ' Hidden colCodice holds the field number, and hidden colTipo holds the field type.
        ' CheckDati, SalvaDati and GetIndiceRiga rely on both.
        Dim objIDCol As New DataGridViewTextBoxColumn()
        objIDCol.Name = "colCodice"
        objIDCol.Visible = False

        Dim objCodiceTabellaCol As New DataGridViewTextBoxColumn()
        objCodiceTabellaCol.Name = "colTipo"
        objCodiceTabellaCol.Visible = False

        grdDati.Columns.AddRange(New DataGridViewColumn() {objCodeCol, objNameCol, objIDCol, objCodiceTabellaCol})

        ' The same flag variable is passed to eseguiQuery and chiudiDataReader, so the two calls
        ' must stay paired.
        Dim blnConnRiuApertaEsterna As Boolean = False

        ' The configuration rows for this archive and table are read in ColPos order, which
        ' becomes the row order of the grid.
        objRd = modDBManagement.eseguiQuery( _
            "SELECT * FROM [DBConfig] WHERE IDArch=" & meArchivio & " AND IDTable=" & GetCodiceTabella & _
                " ORDER BY ColPos", _
            CFGConnection, blnConnRiuApertaEsterna)

        ' If the query returns no reader, the grid keeps its columns but has no rows, and the
        ' enabling rules below are skipped.
        If Not objRd Is Nothing Then
            While objRd.Read()
                intCurrFieldNum = checkInt(objRd("FieldNum"))

                ' Only visible configuration fields get a row.
                If checkBool(objRd("ColVisible")) Then
                    ' The manufacturer name field is shown as a row only for Anagrafiche, which
                    ' has no pnlDitta. Fields 3, 5, 13 and 16 are shown by dedicated controls
                    ' instead.
                    If intCurrFieldNum <> maeCampiFissi(2) OrElse meArchivio = EcDitte.eArcDB.Anagrafiche Then
                        ' Image, sheet, date and the field at maeCampiFissi(16) never become rows,
                        ' so their values reach the hashtable only through the dedicated controls
                        ' or not at all.
                        If intCurrFieldNum <> maeCampiFissi(3) AndAlso _
                             intCurrFieldNum <> maeCampiFissi(5) AndAlso _
                             intCurrFieldNum <> maeCampiFissi(13) AndAlso _
                                intCurrFieldNum <> maeCampiFissi(16) Then
                            intRowIndex = Me.grdDati.Rows.Add()
                            grdDati.Rows(intRowIndex).Height = 24
                            DirectCast(grdDati.Rows(intRowIndex).Cells("colDesc"), UecTextDataGridViewCell).ReadOnlyBackColor = SystemColors.Control

                            ' The label text may contain "|" separators, which are shown as
                            ' spaces; for example, "A|B" becomes "A B".
                            grdDati.Rows(intRowIndex).Cells("colDesc").Value = _
                                GetDBConfigText(meArchivio, GetCodiceTabella(), intCurrFieldNum).Replace("|", " ")

                            objCell = DirectCast(grdDati.Rows(intRowIndex).Cells("colVal"), UecTextDataGridViewCell)
                            ' ColType is applied as the cell's command type, which selects text,
                            ' button, dialog or combo behaviour.
                            objCell.CommandType = checkInt(objRd("ColType"))

                            ' When read-only, button cells become dialog cells so the dialogs can
                            ' still be opened to view values, and all other cells are locked. When
                            ' writable, a cell is locked only if it is not editable and its
                            ' ColType is 0.
                            If mobjTabella.DataBase.ArcReadOnly Then
                                If objCell.CommandType = uecText.eCmdType.Button Or _
                                        objCell.CommandType = uecText.eCmdType.OpenDlg Then
                                    objCell.CommandType = uecText.eCmdType.OpenDlg
                                Else
                                    objCell.UecReadOnly = True
                                End If
                            Else
                                objCell.UecReadOnly = (Not checkBool(objRd("ColEditable")) And CBool(IIf(checkInt(objRd("coltype")) = 0, True, False)))
                            End If

                            objCell.TextType = checkInt(objRd("TxtType"))
                            objCell.TextFormat = checkString(objRd("CellFormat"))
                            objCell.MaxInputLength = checkInt(objRd("TextMaxLen"))
                            ' The tag records the archive, table and field number this cell was
                            ' built from.
                            objCell.Tag = New clsIdentifier(checkInt(objRd("IDArch")), checkInt(objRd("IDTable")), intCurrFieldNum)

                            ' Combo cells get a fresh column list, which creaCellaCombo fills.
                            If objCell.CommandType = uecText.eCmdType.ComboBox Or _
                                objCell.CommandType = uecText.eCmdType.ComboLIST Then
                                objCell.DropDownWidthAsControlWidth = True
                                objCell.ColonneCombo = New ArrayList

                                modUtility.creaCellaCombo(objCell)
                            End If

                            ' The input limits come from the field type in mobjDatiDesc.
                            modUtility.GetUecTextMaxMinValue(DirectCast(mobjDatiDesc(intCurrFieldNum), TabHelper).TipoCampo, objCell.MaxValue, objCell.MinValue)

                            If objCell.CommandType = uecText.eCmdType.Button Or _
                                objCell.CommandType = uecText.eCmdType.OpenDlg Then

                                ' The button image is looked up by the resource name in BtnImg. If
                                ' no resource has that name, the cell keeps its default look.
                                strImageRes = modUtility.checkString(objRd("BtnImg"))
                                If strImageRes.Length > 0 Then
                                    imgCell = DirectCast(My.Resources.ResourceManager.GetObject(strImageRes), Image)
                                    If Not imgCell Is Nothing Then
                                        objCell.ButtonImage = imgCell
                                    End If
                                End If
                            End If

                            ' Fills the cell value, and the first matching rule wins. Generatori
                            ' field 3 is not read from its own key: its text form in key 10 is
                            ' converted to the combo value.
                            If (meArchivio = EcDitte.eArcDB.Generatori AndAlso intCurrFieldNum = 3) AndAlso _
                               mobjDatiValori.ContainsKey(10) Then
                                grdDati.Rows(intRowIndex).Cells("colVal").Value = GetGenTipoAppComboValFromStr(modUtility.checkString(mobjDatiValori(10)))
                            ElseIf (meArchivio = EcDitte.eArcDB.Pompe AndAlso intCurrFieldNum = 2) OrElse _
                                    (meArchivio = EcDitte.eArcDB.Valvole AndAlso intCurrFieldNum = 2) OrElse _
                                    (meArchivio = EcDitte.eArcDB.VentilConv AndAlso intCurrFieldNum = 4 OrElse _
                                    meArchivio = EcDitte.eArcDB.Vari AndAlso intCurrFieldNum = 7) Then

                                ' A toggle field missing from the record shows No and holds False.
                                Dim blnCheckStatus As Boolean = False

                                If mobjDatiValori.ContainsKey(intCurrFieldNum) Then
                                    blnCheckStatus = modUtility.checkBool(mobjDatiValori(intCurrFieldNum))
                                End If

                                If blnCheckStatus Then
                                    objCell.DisplayValue = My.Resources.strSi
                                Else
                                    objCell.DisplayValue = My.Resources.strNo
                                End If

                                grdDati.Rows(intRowIndex).Cells("colVal").Value = blnCheckStatus
                            ElseIf meArchivio = EcDitte.eArcDB.Tubi AndAlso intCurrFieldNum = 2 Then
                                ' Tubi field 2 shows the usage text rebuilt from the record key
                                ' rather than a stored value.
                                grdDati.Rows(intRowIndex).Cells("colVal").Value = creaStrImpieghiTubi(modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))), _
                                                                                                          (meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano))
                            ElseIf meArchivio <> EcDitte.eArcDB.Tubi AndAlso intCurrFieldNum = maeCampiFissi(9) OrElse _
                                (meArchivio = EcDitte.eArcDB.Anagrafiche AndAlso intCurrFieldNum = 2 OrElse _
                                (meArchivio = EcDitte.eArcDB.Anagrafiche AndAlso intCurrFieldNum = 16 OrElse _
                                (meArchivio = EcDitte.eArcDB.Anagrafiche AndAlso intCurrFieldNum = 23 OrElse _
                                (meArchivio = EcDitte.eArcDB.Strutture AndAlso intCurrFieldNum = 6 OrElse _
                                meArchivio = EcDitte.eArcDB.PompeCalore AndAlso intCurrFieldNum = 3)))) Then
                                ' Mask-type fields show the text built from the mask, and the cell
                                ' keeps the integer. If the key is missing, both stay empty.
                                If mobjDatiValori.ContainsKey(intCurrFieldNum) Then
                                    objCell.DisplayValue = modUtility.creaStrImpieghi(meArchivio, GetCodiceTabella(), intCurrFieldNum, modUtility.checkInt(mobjDatiValori(intCurrFieldNum)))
                                    grdDati.Rows(intRowIndex).Cells("colVal").Value = modUtility.checkInt(mobjDatiValori(intCurrFieldNum))
                                End If
                            ElseIf meArchivio = EcDitte.eArcDB.PompeCalore AndAlso intCurrFieldNum = 6 OrElse _
                                meArchivio = EcDitte.eArcDB.Bruciatori AndAlso intCurrFieldNum = 12 OrElse _
                                meArchivio = EcDitte.eArcDB.Generatori AndAlso intCurrFieldNum = 23 Then
                                ' Primary-use fields also pass the primary-use value to the
                                ' display text. That value is read without a presence check for
                                ' keys 13, 24 and 14.
                                If mobjDatiValori.ContainsKey(intCurrFieldNum) Then
                                    Dim intPrimaryUseValue As Integer = 0

                                    Select Case meArchivio
                                        Case EcDitte.eArcDB.Bruciatori
                                            intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(13))
                                        Case EcDitte.eArcDB.Generatori
                                            intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(24))
                                        Case EcDitte.eArcDB.PompeCalore
                                            intPrimaryUseValue = modUtility.checkInt(mobjDatiValori(14))
                                    End Select

                                    objCell.DisplayValue = modUtility.creaStrImpieghi(meArchivio, GetCodiceTabella, intCurrFieldNum, modUtility.checkInt(mobjDatiValori(intCurrFieldNum)), intPrimaryUseValue)
                                    grdDati.Rows(intRowIndex).Cells("colVal").Value = modUtility.checkInt(mobjDatiValori(intCurrFieldNum))
                                End If
                            ElseIf mobjDatiValori.ContainsKey(intCurrFieldNum) Then
                                ' Every other field is converted from the stored value by its
                                ' field type. A missing key leaves the cell empty.
                                grdDati.Rows(intRowIndex).Cells("colVal").Value = modUtility.CVarType(mobjDatiValori(intCurrFieldNum), DirectCast(mobjDatiDesc(intCurrFieldNum), TabHelper).TipoCampo)
                            End If

                            ' Both hidden columns are set for every added row, including rows
                            ' whose value cell was left empty.
                            grdDati.Rows(intRowIndex).Cells("colCodice").Value = intCurrFieldNum
                            grdDati.Rows(intRowIndex).Cells("colTipo").Value = DirectCast(mobjDatiDesc(intCurrFieldNum), TabHelper).TipoCampo
                        End If
                    End If
                End If
            End While

            modDBManagement.chiudiDataReader(objRd, CFGConnection, blnConnRiuApertaEsterna)

            ' The enabling rules run after all rows exist, because they look rows up by field
            ' number.
            If meArchivio = EcDitte.eArcDB.Anagrafiche Then
                modUtility.AbilitaCelleGruppoAnagrafiche(mobjTabella, grdDati)
            ElseIf meArchivio = EcDitte.eArcDB.PompeCalore Then
                Dim intCalore As Integer = 0

                If mobjDatiValori.ContainsKey(14) Then
                    intCalore = modUtility.checkInt(mobjDatiValori(14))
                End If
                modUtility.AbilitaCelleGruppoPompeCalore(mobjTabella, grdDati, intCalore)
            End If
        End If

        grdDati.ResumeLayout()

        'TRACKING: Dettaglio
        If meArcType = EcDitte.eArcType.EC Then
            ' Records a "det" tracking action for EC records on every load, which also includes
            ' each navigation.
            modArchivi.TrackAsync(modArchivi.eTrackActions.det, _
                                  meArchivio, _
                                  modUtility.checkInt(Me.txtDitta.SelectedValue), _
                                  modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))))
        End If
    End Sub

    ''' <summary>
    ''' Copies the dialog back into mobjDatiValori in a fixed order: manufacturer, file copies,
    ''' sheet, image, fixed fields, grid rows and then, outside insert mode, the usage check and the
    ''' table update. vintSelRow is used only for UpdateView.
    ''' </summary>
    Private Sub SalvaDati(Optional ByVal vintSelRow As Integer = -1)
        Dim strSrcImmagine As String
        Dim strDstImmagine As String
        Dim strSrcScheda As String

        If Me.meArchivio <> EcDitte.eArcDB.Anagrafiche Then
            If mobjDatiValori.ContainsKey(Me.maeCampiFissi(1)) Then
                ' The code is stored as a Long, and key maeCampiFissi(2) gets the display name of
                ' the selected manufacturer.
                mobjDatiValori(Me.maeCampiFissi(1)) = modUtility.checkLong(Me.txtDitta.SelectedValue)
            Else
                mobjDatiValori.Add(Me.maeCampiFissi(1), modUtility.checkLong(Me.txtDitta.SelectedValue))
            End If

            If mobjDatiValori.ContainsKey(Me.maeCampiFissi(2)) Then
                mobjDatiValori(Me.maeCampiFissi(2)) = Me.txtDitta.TextS
            Else
                mobjDatiValori.Add(Me.maeCampiFissi(2), Me.txtDitta.TextS)
            End If

            ' Runs when the selected manufacturer differs from the loaded one and is not -1. For
            ' example, a record loaded with 12 and saved with 15 copies its files; a record with
            ' no original code (-1) saved with 15 copies them too.
            If (modUtility.checkInt(Me.txtDitta.SelectedValue) <> Me.mintCodiceDittaOri) And (modUtility.checkLong(Me.txtDitta.SelectedValue) <> -1) Then
                'Copia delle immagini del DB US
                strSrcImmagine = ""
                strDstImmagine = ""
                strSrcScheda = ""

                ' Positions 16 to 18 are used only when they hold a positive field number present
                ' in the record; otherwise an empty string is passed.
                If Me.maeCampiFissi(16) > 0 AndAlso mobjDatiValori.ContainsKey(maeCampiFissi(16)) Then
                    strSrcImmagine = modUtility.checkString(mobjDatiValori(maeCampiFissi(16)))
                End If

                If Me.maeCampiFissi(17) > 0 AndAlso mobjDatiValori.ContainsKey(maeCampiFissi(17)) Then
                    strDstImmagine = modUtility.checkString(mobjDatiValori(maeCampiFissi(17)))
                End If

                If Me.maeCampiFissi(18) > 0 AndAlso mobjDatiValori.ContainsKey(maeCampiFissi(18)) Then
                    strSrcScheda = modUtility.checkString(mobjDatiValori(maeCampiFissi(18)))
                End If

                modUtility.CopiaImmaginiUS( _
                    Me.meArchivio, _
                    Me.mintCodiceDittaOri, _
                    modUtility.checkInt(Me.txtDitta.SelectedValue), _
                    modUtility.checkInt(Me.mobjDatiValori(maeCampiFissi(0))), _
                    Me.txtImage.TextS, _
                    Me.txtScheda.TextS, _
                    strSrcImmagine, _
                    strDstImmagine, _
                    strSrcScheda)
            End If

            If mobjDatiValori.ContainsKey(Me.maeCampiFissi(5)) Then
                mobjDatiValori(Me.maeCampiFissi(5)) = Me.txtScheda.TextS
            Else
                mobjDatiValori.Add(Me.maeCampiFissi(5), Me.txtScheda.TextS)
            End If

            ' A sheet is copied only when it was newly picked and still has a name. The target
            ' folder comes from PathImmagine and is created if missing.
            If Me.mblnNewScheda AndAlso txtScheda.TextS.Length > 0 Then
                If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(PathImmagine)) Then
                    System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(PathImmagine))
                End If

                ' The destination folder comes from PathImmagine, which follows the currently
                ' selected manufacturer. An existing file with the same name is overwritten; a
                ' sheet already in that folder is not copied onto itself.
                CopiaFileSovrascrivendo(Me.mstrNewSchedaPath, AddSlash(System.IO.Path.GetDirectoryName(PathImmagine)) & txtScheda.TextS)
            End If
        End If

        ' A new image is written only when it has a name and a bitmap. Its width is first capped
        ' at 800 and then its height at 600, keeping the aspect ratio.
        If Me.mblnNewImage AndAlso txtImage.TextS.Length > 0 AndAlso Me.picImage.Image IsNot Nothing Then
            If Me.picImage.Image.Width > 800 Then
                ' For example, 1600x1000 becomes 800x500, which is already within 600 in height.
                Me.picImage.Image = EcSystem.ScaleImage(Me.picImage.Image, New Rectangle(0, 0, 800, CInt(Math.Round(800 / Me.picImage.Image.Width * Me.picImage.Image.Height, 0))), True, True)
            End If

            If Me.picImage.Image.Height > 600 Then
                ' For example, 1000x1500 becomes 800x1200 in the width step, then 400x600 here.
                Me.picImage.Image = EcSystem.ScaleImage(Me.picImage.Image, New Rectangle(0, 0, CInt(Math.Round(600 / Me.picImage.Image.Height * Me.picImage.Image.Width, 0)), 600), True, True)
            End If

            Dim bmpImage As New Bitmap(Me.picImage.Image)

            ' The file is saved as JPEG, so its name gets a .jpg extension before PathImmagine is
            ' read below; for example, "a.png" becomes "a.jpg". ".JPG" passes unchanged because of
            ' ToLower.
            If System.IO.Path.GetExtension(txtImage.TextS).ToLower <> ".jpg" Then
                txtImage.TextS = txtImage.TextS.Replace(System.IO.Path.GetExtension(txtImage.TextS), ".jpg")
            End If

            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(PathImmagine)) Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(PathImmagine))
            End If
            ' PathImmagine now includes the renamed file name. The bitmap copy is disposed once it
            ' has been written.
            bmpImage.Save(PathImmagine, System.Drawing.Imaging.ImageFormat.Jpeg)
            bmpImage.Dispose()
        End If

        ' The image name is written even when it has not changed, including for Anagrafiche.
        If mobjDatiValori.ContainsKey(Me.maeCampiFissi(3)) Then
            mobjDatiValori(Me.maeCampiFissi(3)) = Me.txtImage.TextS
        Else
            mobjDatiValori.Add(Me.maeCampiFissi(3), Me.txtImage.TextS)
        End If

        ' The date text is stored whether or not it changed.
        If mobjDatiValori.ContainsKey(Me.maeCampiFissi(13)) Then
            mobjDatiValori(Me.maeCampiFissi(13)) = Me.txtDataAgg.TextS
        Else
            mobjDatiValori.Add(Me.maeCampiFissi(13), Me.txtDataAgg.TextS)
        End If

        ' Rows are copied back when the cell is editable, or when it is a dialog or Data cell even
        ' if locked, since dialogs set those values.
        For Each objRow As DataGridViewRow In grdDati.Rows
            If Not DirectCast(objRow.Cells("colVal"), UecTextDataGridViewCell).UecReadOnly Or _
                   DirectCast(objRow.Cells("colVal"), UecTextDataGridViewCell).CommandType = uecText.eCmdType.OpenDlg Or _
                   DirectCast(objRow.Cells("colVal"), UecTextDataGridViewCell).CommandType = uecText.eCmdType.Data Then
                Dim objValue As Object = Nothing

                If Not (meArchivio = EcDitte.eArcDB.Tubi AndAlso _
                        modUtility.checkInt(objRow.Cells("colCodice").Value) = maeCampiFissi(9)) Then
                    ' The grid value is converted by the field type stored in colTipo.
                    objValue = modUtility.CVarType(objRow.Cells("colVal").Value, objRow.Cells("colTipo").Value)
                End If

                'Valori Dipendenti
                If meArchivio = EcDitte.eArcDB.Generatori AndAlso _
                    modUtility.checkInt(objRow.Cells("colCodice").Value) = 3 Then
                    ' Generatori field 3 is shown as a combo value. Its text form in key 10 is
                    ' kept in step here, mirroring the load at 1131.
                    objValue = GetGenTipoAppFromComboVal(modUtility.checkInt(objRow.Cells("colVal").Value))

                    If mobjDatiValori.ContainsKey(10) Then
                        mobjDatiValori(10) = modConstants.GENERATORI_VAL_TO_STR(modUtility.checkInt(objRow.Cells("colVal").Value))
                    Else
                        mobjDatiValori.Add(10, modConstants.GENERATORI_VAL_TO_STR(modUtility.checkInt(objRow.Cells("colVal").Value)))
                    End If
                End If

                ' Each copied row adds or replaces the value under its field number.
                If mobjDatiValori.ContainsKey(modUtility.checkInt(objRow.Cells("colCodice").Value)) Then
                    mobjDatiValori(modUtility.checkInt(objRow.Cells("colCodice").Value)) = objValue
                Else
                    mobjDatiValori.Add(modUtility.checkInt(objRow.Cells("colCodice").Value), objValue)
                End If
            End If
        Next

        ' In edit modes, Anagrafiche (fields 16 and 18) and Materiali (fields 9 and 27) first
        ' check their element usages. The caller's grid is used here without a Nothing check.
        If meTipoDettaglio <> modConstants.eTipoDettaglio.Inserimento Then
            If meArchivio = EcDitte.eArcDB.Anagrafiche OrElse _
               meArchivio = EcDitte.eArcDB.Materiali Then
                Dim intCodiceCampoStatoImp As Integer = 0
                Dim intCodiceCampoTipoImp As Integer = 0

                If meArchivio = EcDitte.eArcDB.Anagrafiche Then
                    intCodiceCampoStatoImp = 16
                    intCodiceCampoTipoImp = 18
                ElseIf meArchivio = EcDitte.eArcDB.Materiali Then
                    intCodiceCampoStatoImp = 9
                    intCodiceCampoTipoImp = 27
                End If

                If mobjDatiValori.ContainsKey(intCodiceCampoStatoImp) Then
                    'Controllo sezione impieghi
                    If Not mobjTabella.CheckImpieghiElementi(modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))), modUtility.checkInt(mobjDatiValori(intCodiceCampoStatoImp)), False, intCodiceCampoStatoImp, intCodiceCampoTipoImp) Then
                        ' The warning names the field by the caller grid's column header for the
                        ' field's row position.
                        Dim strColHeader As String = mobjGridGruppo.Columns(CInt(mobjTabella.infoTabella(intCodiceCampoStatoImp, modConstants.eDatoTabella.PosizioneRiga))).HeaderText

                        If MessageBox.Show(modConstants.STRINGA_WARNING_IMPIEGHI_GRUPPI_ELEMENTI.Replace("PLACEHOLDER_NOMECAMPO_IMPIEGHI", strColHeader), _
                              My.Resources.strWarning, _
                              MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            ' On Yes, the same check runs again with True. On No, the field is
                            ' removed, so UpdateDato does not receive it.
                            mobjTabella.CheckImpieghiElementi(modUtility.checkInt(mobjDatiValori(maeCampiFissi(0))), modUtility.checkInt(mobjDatiValori(intCodiceCampoStatoImp)), True, intCodiceCampoStatoImp, intCodiceCampoTipoImp)
                        Else
                            'Il valore non viene salvato, in quanto Annullato dall'utente
                            mobjDatiValori.Remove(intCodiceCampoStatoImp)
                        End If
                    End If
                End If
            End If

            ' The update filter uses the key field number and value; for example, key field 1 with
            ' value 57 gives "@1@=57". UpdateView then refreshes the caller's row vintSelRow with
            ' the same values.
            mobjTabella.UpdateDato(mobjDatiValori, String.Format("@{0}@={1}", maeCampiFissi(0), mobjDatiValori(maeCampiFissi(0))))
            mobjTabella.UpdateView(mobjGridGruppo.Rows(vintSelRow), mobjDatiValori)
        End If
    End Sub

    ''' <summary>
    ''' A manufacturer is required except for Anagrafiche. Validation stops at the first grid row
    ''' the table rejects.
    ''' </summary>
    Private Function CheckDati() As Boolean
        ' A missing manufacturer shows its own warning before any grid value is checked.
        If Me.meArchivio <> EcDitte.eArcDB.Anagrafiche AndAlso Me.txtDitta.SelectedValue Is Nothing Then
            MessageBox.Show(My.Resources.strGroupWarning02, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        'Check sui valori dei gruppi
        For Each objRow As DataGridViewRow In Me.grdDati.Rows
            ' Each row is validated by the table from its value and its field number in colCodice.
            If Not mobjTabella.CheckDato(objRow.Cells("colVal").Value, modUtility.checkInt(objRow.Cells("colCodice").Value)) Then
                MessageBox.Show(String.Format(My.Resources.strGenericWarning02, modUtility.checkString(objRow.Cells("colDesc").Value)), My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Builds the manufacturer list for the combo, sorted by name. It leaves out code -1 and the
    ''' new-manufacturer placeholder name, and keeps names that are NULL.
    ''' </summary>
    Private Function GetListaDitte() As List(Of clsDittaElem)
        ' DettagliValvano reads manufacturers from the EC connection, and every other mode from
        ' the US connection.
        Dim objConnToUse As Common.DbConnection = IIf(meTipoDettaglio = modConstants.eTipoDettaglio.DettagliValvano, ECConnection, USConnection)
        Dim objDrDitte As Common.DbDataReader = Nothing
        Dim lstDitte As New List(Of clsDittaElem)
        Dim blnKeepConnOpen As Boolean = False

        ' The table name comes from modUtility.NomeDitta, and the excluded code -1 is formatted
        ' into the SQL text.
        objDrDitte = modDBManagement.eseguiQuery( _
            String.Format("SELECT Codice, Ditta FROM {0} WHERE Codice <> {1} AND (Ditta <> '- inserimento nuova ditta -' OR Ditta IS NULL) ORDER BY Ditta ASC", _
                          modUtility.NomeDitta, _
                          -1), _
            objConnToUse, _
            blnKeepConnOpen)

        If Not objDrDitte Is Nothing Then
            While objDrDitte.Read()
                ' Each row becomes one combo entry with the display name and the code.
                lstDitte.Add(New clsDittaElem(modUtility.checkString(objDrDitte("Ditta")), modUtility.checkInt(objDrDitte("Codice"))))
            End While
        End If

        ' The reader is closed through chiudiDataReader with the same connection and flag, even
        ' when the query returned Nothing.
        modDBManagement.chiudiDataReader(objDrDitte, objConnToUse, blnKeepConnOpen)

        Return lstDitte
    End Function

End Class
End Namespace

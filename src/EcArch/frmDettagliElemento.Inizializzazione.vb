' InizializzaControlli fills the detail form for one archive item from three shared structures.
' mobjDatiValori maps field numbers to values, mobjDatiDesc maps field numbers to TabHelper
' descriptions, and maeCampiFissi gives the field number for each fixed-field slot. It first
' resets the temporary fields and the fixed-field controls, then fills the image, certificate,
' norms, ambienti, note and scheda boxes; Anagrafiche items jump past that block with a GoTo. It
' then rebuilds grdDati with one row for each visible column of mobjGridElemento that is not a
' fixed field and has a DBConfig record, and configures each cell from that record. Last come the
' per-archive cell enabling, the out-of-production label, the Strutture layers, the PompeCalore
' group data and, for EC archives, tracking.
Imports System.Data.Common
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method clears every control and rebuilds the grid from nothing, so a repeat call starts
    ''' from an empty form. It needs mobjTabella, mobjGridElemento, mobjDatiValori, mobjDatiDesc and
    ''' maeCampiFissi to be set before it runs.
    ''' </summary>
    Private Sub InizializzaControlli()
        ' A single reader variable is reused for each DBConfig query in the grid loop, and
        ' chiudiDataReader closes it again at the end of each iteration.
        Dim rsControl As DbDataReader = Nothing

        Dim lRow As Integer
        Dim objCell As UecTextDataGridViewCell
        ' Starts at -1 and is overwritten with the field number of each grid column the loop
        ' visits.
        Dim lngKeyID As Integer = -1
        Dim txtButtonImage As String
        Dim imgButtonImage As Image

        'Reset delle variabili temporanee
        mblnNewImage = False
        mstrNewImagePath = String.Empty

        ' The pending-scheda flag and path are reset the same way as the pending image, so nothing
        ' selected for a previous item carries over.
        mblnNewScheda = False
        mstrNewSchedaPath = String.Empty


        ' These hold the raw ambienti bitmask, the extra-ambiente text and the note. Clearing them
        ' means an item without those fields leaves them empty rather than keeping old values.
        mshtAmbienti = 0
        mstrAltroAmbiente = String.Empty
        mstrNote = String.Empty

        'Inizializzo la variabile di eventuali stratigrafie
        mlstStrati = Nothing
        ' Each fixed-field box is cleared before it is filled, because a field missing from
        ' mobjDatiValori is simply skipped below and would otherwise show the previous item's
        ' text.
        txtImage.TextS = String.Empty
        picImage.Image = Nothing
        txtCertif.TextS = String.Empty
        txtNorme.TextS = String.Empty
        txtAmbienti.TextS = String.Empty
        txtNote.Text = String.Empty
        txtScheda.TextS = String.Empty

        ' The layers control is refilled only for Strutture items whose field 21 is greater than
        ' zero; every other item leaves it empty.
        uecLayers.Clear()

        'Ustilio Label zona fuori produzione
        lblFuoriProd.Text = My.Resources.strFuoriProd

        ' Anagrafiche items have no image panel, so the form shrinks by the panel's width. The
        ' Visible test ensures the width is taken off only once, even if this method runs again.
        If meArchivio = eArcDB.Anagrafiche AndAlso pnlImgEAltro.Visible Then
            Me.Width -= pnlImgEAltro.Width
            pnlImgEAltro.Visible = False
        End If

        ' On a read-only archive the confirm button disappears and the cancel button is relabelled
        ' as a close button, so nothing can be saved.
        If mobjTabella.DataBase.ArcReadOnly Then
            cmdOK.Visible = False
            cmdAnnulla.Text = My.Resources.strChiudi
        End If

        ' Slot 0 of maeCampiFissi names the code field. It is shown only if the item carries that
        ' field.
        If mobjDatiValori.ContainsKey(maeCampiFissi(0)) Then
            txtCodice.TextL = checkInt(mobjDatiValori(maeCampiFissi(0)))
        End If

        ' For Anagrafiche the whole fixed-field block is skipped. Because of the grid filter
        ' below, that also lets the note field (slot 8) appear as a grid row for Anagrafiche.
        If meArchivio = eArcDB.Anagrafiche Then
            GoTo layout_Imp
        End If

        ' On a read-only archive the delete-image button is hidden and the text box is stretched
        ' to the button's right edge. For example, a box ending at 300 and a button ending at 330
        ' make the box 30 pixels wider.
        If mobjTabella.DataBase.ArcReadOnly AndAlso Me.cmdDeleteImage.Visible Then
            txtImage.CommandType = uecText.eCmdType.eCmdOptional
            txtImage.Width += (Me.cmdDeleteImage.Right - txtImage.Right)
            Me.cmdDeleteImage.Visible = False
        End If

        'Mostro i soli esistenti
        'Caricamento Immagine (se esiste)

        If mobjDatiValori.ContainsKey(maeCampiFissi(3)) Then
            ' Slot 3 holds the image file name. A picture is loaded only when that name is
            ' non-empty.
            txtImage.TextS = checkString(mobjDatiValori(maeCampiFissi(3)))
            If txtImage.TextS.Length > 0 Then
                ' The picture is set first from PathImmagine. Valvano archives also request an
                ' asynchronous update of the same picture box.
                UpdateImageThreadSafe(picImage, "Image", PathImmagine,
                                          eUpdateImagePlaceOfView.eFormDetails)
                If meArcType = eArcType.EC Then
                    UpdateImageAsync(meArchivio, mintCodiceDitta, txtImage.TextS, picImage, "Image", eUpdateImagePlaceOfView.eFormDetails)
                End If
            End If
        End If

        ' Read-only archives lock the certificate text but leave it visible.
        If mobjTabella.DataBase.ArcReadOnly Then
            txtCertif.ReadOnly = True
        End If

        ' A slot value of -10 means this archive has no such field. The control and its label are
        ' disabled and no lookup is made. The same rule applies to slots 15, 6, 8 and 5 below.
        If maeCampiFissi(14) = -10 Then
            txtCertif.Enabled = False
            lblCertif.Enabled = False
        ElseIf mobjDatiValori.ContainsKey(maeCampiFissi(14)) Then
            txtCertif.TextS = checkString(mobjDatiValori(maeCampiFissi(14)))
        End If

        If mobjTabella.DataBase.ArcReadOnly Then
            txtNorme.ReadOnly = True
        End If

        If maeCampiFissi(15) = -10 Then
            txtNorme.Enabled = False
            lblNorme.Enabled = False
        ElseIf mobjDatiValori.ContainsKey(maeCampiFissi(15)) Then
            txtNorme.TextS = checkString(mobjDatiValori(maeCampiFissi(15)))
        End If
        If maeCampiFissi(6) = -10 Then
            txtAmbienti.Enabled = False
            lblAmbienti.Enabled = False
        ElseIf mobjDatiValori.ContainsKey(maeCampiFissi(6)) Then
            ' The ambienti value is read as a Short. Slot 7 adds its free text only when that slot
            ' is not -10 and the item has the field.
            mshtAmbienti = checkShort(mobjDatiValori(maeCampiFissi(6)))
            If Not maeCampiFissi(7) = -10 AndAlso mobjDatiValori.ContainsKey(maeCampiFissi(7)) Then
                mstrAltroAmbiente = checkString(mobjDatiValori(maeCampiFissi(7)))
            End If

            ' creaStrAmbienti turns the bitmask and the extra text into display text, while the
            ' raw values stay in mshtAmbienti and mstrAltroAmbiente.
            txtAmbienti.TextS = creaStrAmbienti(mshtAmbienti, mstrAltroAmbiente)
        End If

        If maeCampiFissi(8) = -10 Then
            txtNote.Enabled = False
            lblNote.Enabled = False
        ElseIf mobjDatiValori.ContainsKey(maeCampiFissi(8)) Then
            ' The note value is kept in mstrNote as well as in the box.
            mstrNote = checkString(mobjDatiValori(maeCampiFissi(8)))
            txtNote.TextS = mstrNote
        End If

        ' On a read-only archive the delete-scheda button is hidden, the scheda box is widened to
        ' its right edge and the show button moves into its place, so the row has no gap.
        If mobjTabella.DataBase.ArcReadOnly And Me.cmdDeleteScheda.Visible = True Then
            txtScheda.CommandType = uecText.eCmdType.eCmdOptional
            txtScheda.ReadOnly = True
            txtScheda.Width += (Me.cmdDeleteScheda.Right - txtScheda.Right)
            Me.cmdDeleteScheda.Visible = False
            Me.cmdShowScheda.Location = Me.cmdDeleteScheda.Location
        End If

        ' Slot 5 holds the scheda file name, shown only when the archive defines and the item
        ' carries the field.
        If maeCampiFissi(5) = -10 Then
            txtScheda.Enabled = False
            lblScheda.Enabled = False
        ElseIf mobjDatiValori.ContainsKey(maeCampiFissi(5)) Then
            txtScheda.TextS = checkString(mobjDatiValori(maeCampiFissi(5)))
        End If

' Both the Anagrafiche jump and the normal path meet here to build the grid.
layout_Imp:

        ' Layout is suspended while rows and columns are cleared and re-added, and resumed only
        ' after the per-archive enabling routines have run.
        Me.grdDati.SuspendLayout()
        Me.grdDati.Rows.Clear()
        Me.grdDati.Columns.Clear()

        ' One cell template serves both visible columns: optional command, plain text and
        ' read-only. Each value cell is then reconfigured from its DBConfig record further down.
        Dim uecTextCell = New Valvano.ECGrid.UecTextDataGridViewCell()

        With uecTextCell
            .CommandType = uecText.eCmdType.eCmdOptional
            .TextType = uecText.eTxtType.eText
            .UecReadOnly = True
        End With

        Dim colDesc = New UecDataGridViewColumn()
        With colDesc
            .Name = "colDesc"
            ' The description column takes half the grid width at build time; a 400-pixel grid
            ' gives 200. The value column fills the rest.
            .Width = CInt(Me.grdDati.Width / 2)
            .CellTemplate = uecTextCell
        End With

        Dim colVal = New UecDataGridViewColumn()
        With colVal
            .Name = "colVal"
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .CellTemplate = uecTextCell
        End With

        ' Two hidden columns keep each row's field number and TipoCampo next to the visible cells.
        Dim colCodice = New DataGridViewTextBoxColumn()
        With colCodice
            .Name = "colCodice"
            .Visible = False
        End With

        Dim colTipo = New DataGridViewTextBoxColumn()
        With colTipo
            .Name = "colTipo"
            .Visible = False
        End With

        Me.grdDati.Columns.AddRange({colDesc, colVal, colCodice, colTipo})

        Dim hshTabHelper As New Hashtable

        ' Get map from position to DB table field num
        Dim dEntry As DictionaryEntry
        ' This builds a map from grid column position to field number. When two fields share a
        ' position, whichever the enumeration of mobjDatiDesc yields first wins and the later one
        ' is ignored.
        For Each dEntry In mobjDatiDesc
            With DirectCast(dEntry.Value, TabHelper)
                If Not hshTabHelper.ContainsKey(.Position) Then

                    hshTabHelper.Add(.Position, dEntry.Key)
                End If
            End With
        Next

        Dim objColDB As DataGridViewColumn
        Dim blnTabInAnagr As Boolean

        ' For each column in data grid *DETTAGLIO*...
        For Each objColDB In mobjGridElemento.Columns

            ' ... display if it was set visible in data grid *MASTER*
            If objColDB.Visible Then

                ' Get DB table field num
                lngKeyID = checkInt(hshTabHelper(objColDB.Index))

                ' Here we exclude Fixed Fields
                If Not lngKeyID = maeCampiFissi(3) AndAlso _
                   Not lngKeyID = maeCampiFissi(14) AndAlso _
                   Not lngKeyID = maeCampiFissi(15) AndAlso _
                   Not lngKeyID = maeCampiFissi(6) AndAlso _
                   Not ((Not meArchivio = eArcDB.Anagrafiche) AndAlso (lngKeyID = maeCampiFissi(8))) AndAlso _
                   Not lngKeyID = maeCampiFissi(5) AndAlso _
                   Not lngKeyID = maeCampiFissi(16) Then
                    ' Rows reach this point only for master columns that are visible and whose
                    ' field is not a fixed one (slots 3, 14, 15, 6, 5, 16). The note field (slot
                    ' 8) is excluded too, except in Anagrafiche. blnTabInAnagr is reset before
                    ' every query because it is handed to both eseguiQuery and chiudiDataReader.
                    blnTabInAnagr = False
                    'Leggi configurazione campi dal DB
                    Dim strcfg As String = "SELECT * FROM [DBConfig] WHERE " _
                                        & "IDArch=" & meArchivio _
                                        & " AND IDTable = " & GetCodiceTabella() _
                                        & " AND FieldNum = " & lngKeyID
                    ' The query picks the configuration record for this archive, table and field.
                    ' For example, archive 3, table 5 and field 12 give IDArch=3 AND IDTable = 5
                    ' AND FieldNum = 12.
                    rsControl = eseguiQuery(strcfg, CFGConnection, blnTabInAnagr)

                    ' A field with no reader, or with no DBConfig row, gets no grid row at all.
                    If Not rsControl Is Nothing Then

                        ' ... then add row to this DataGrid *DETTAGLIO*...
                        If rsControl.Read Then

                            ' Every added row has a fixed height of 24.
                            lRow = grdDati.Rows.Add()
                            grdDati.Rows(lRow).Height = 24

                            ' ... first column...
                            DirectCast(grdDati.Rows(lRow).Cells("colDesc"), UecTextDataGridViewCell).ReadOnlyBackColor = SystemColors.Control

                            ' ... as the text in column *MASTER* for the current row...
                            grdDati.Rows(lRow).Cells("colDesc").Value = objColDB.HeaderText.Replace(vbCrLf, " ")

                            ' ... now let's fill the second column...
                            objCell = grdDati.Rows(lRow).Cells("colVal")

                            ' ... then let's customize this cell

                            'Aggiungere ora il CommandType
                            objCell.CommandType = checkInt(rsControl("ColType"))

                            ' Here we take care of Editability
                            If mobjTabella.DataBase.ArcReadOnly Then
                                ' In case of *READONLY* DB, buttons become image buttons,
                                ' all other cells are set read-only
                                With objCell
                                    ' On a read-only archive both button kinds become image
                                    ' buttons, so the button still shows; every other command type
                                    ' is made read-only.
                                    If .CommandType = uecText.eCmdType.eButtonText Or .CommandType = uecText.eCmdType.eButtonImage Then
                                        .CommandType = uecText.eCmdType.eButtonImage
                                    Else
                                        .UecReadOnly = True
                                    End If
                                End With
                            Else
                                ' In other cases, the cell is read-only when the field
                                ' is not editable and has no command
                                objCell.UecReadOnly = Not checkBool(rsControl("ColEditable")) And CBool(IIf(checkInt(rsControl("coltype")) = 0, True, False))
                            End If


                            ' Text type, display format and maximum input length all come straight
                            ' from the DBConfig record.
                            objCell.TextType = checkInt(rsControl("TxtType"))
                            objCell.TextFormat = checkString(rsControl("CellFormat"))
                            objCell.MaxInputLength = checkInt(rsControl("TextMaxLen"))
                            ' The Tag identifies the cell by the archive and table read from the
                            ' config record, plus the field number.
                            objCell.Tag = New clsIdentifier(CType(checkInt(rsControl("IDArch")), eArcDB), _
                                                            CType(checkInt(rsControl("IDTable")), eArcTable), _
                                                            lngKeyID)

                            ' Combo cells get a fresh, empty column list before creaCellaCombo
                            ' fills it, so no columns are shared between cells.
                            If objCell.CommandType = uecText.eCmdType.eOpenCombo Or objCell.CommandType = uecText.eCmdType.eOpenComboList Then

                                objCell.DropDownWidthAsControlWidth = True
                                objCell.ColonneCombo = New ArrayList
                                creaCellaCombo(objCell)

                            End If

                            ' The field's TipoCampo from mobjDatiDesc is passed together with the
                            ' cell's MaxValue and MinValue.
                            GetUecTextMaxMinValue(DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo, objCell.MaxValue, _
                                                  objCell.MinValue)
                            If objCell.CommandType = uecText.eCmdType.eButtonText Or objCell.CommandType = uecText.eCmdType.eButtonImage Then
                                'gestione immagine bottone
                                txtButtonImage = checkString(rsControl("BtnImg"))
                                ' The button image is looked up in the resources by the name
                                ' stored in BtnImg. An empty name or an unknown resource leaves
                                ' the cell's default image.
                                If txtButtonImage.Length > 0 Then
                                    imgButtonImage = My.Resources.ResourceManager.GetObject(txtButtonImage)
                                    If Not imgButtonImage Is Nothing Then
                                        objCell.ButtonImage = imgButtonImage
                                    End If
                                End If
                            End If
                            ' Lo composto in modo generico con ottimizzazioni parziali, quali di tipo di archivio e di campo specifico


                            If mobjDatiValori.ContainsKey(lngKeyID) Then
                                'Aggiungere ottimizzazioni specifiche per i vari archivi
                                If meArchivio = eArcDB.Pannelli AndAlso lngKeyID = 3 Then
                                    ' Gestione specifica per diametro aggiuntivo con spessore

                                    Dim sngDiam As Single = checkSingle(mobjDatiValori(3))
                                    ' For Pannelli field 3 the cell shows field 4 when it is above
                                    ' zero, otherwise field 3.
                                    Dim sngDiamAgg As Single = checkSingle(mobjDatiValori(4))
                                    Dim intAggiuntivo As Integer = checkInt(mobjDatiValori(2))

                                    If sngDiamAgg > 0 Then
                                        objCell.Value = sngDiamAgg
                                    Else
                                        objCell.Value = sngDiam
                                    End If

                                    ' The cell is editable only when field 4 is zero or less, the
                                    ' archive is writable and field 2 is nonzero. For example,
                                    ' field 4 = 12.5 shows 12.5 read-only, while field 4 = 0 and
                                    ' field 2 = 1 on a writable archive shows field 3 as editable.
                                    If sngDiamAgg > 0 Or mobjTabella.DataBase.ArcReadOnly Or intAggiuntivo = 0 Then
                                        objCell.UecReadOnly = True
                                    Else
                                        objCell.UecReadOnly = False
                                    End If

                                ElseIf meArchivio = eArcDB.Pannelli AndAlso (lngKeyID >= 6 AndAlso lngKeyID <= 7) Then
                                    'Per abilitazione colonna spessore emersione
                                    'Disabilito la cella in base al valore del campo IntEmers dei Valori
                                    objCell.UecReadOnly = mobjTabella.DataBase.ArcReadOnly Or Not checkBool(mobjDatiValori(5))
                                    ' Pannelli fields 6 and 7 are editable only when field 5 is
                                    ' true and the archive is writable. The stored value is an
                                    ' integer.
                                    objCell.Value = checkInt(mobjDatiValori(lngKeyID))
                                ElseIf meArchivio = eArcDB.Valvole AndAlso lngKeyID = 13 Then
                                    ' Gestione specifica per Circuito speciale (bitone * N righe)
                                    If checkInt(mobjDatiValori(lngKeyID)) > 0 Then
                                        ' Valvole field 13 displays Yes for any value above zero
                                        ' and No otherwise, while the cell keeps the integer.
                                        objCell.DisplayValue = My.Resources.strSi
                                    Else
                                        objCell.DisplayValue = My.Resources.strNo

                                    End If
                                    objCell.Value = checkInt(mobjDatiValori(lngKeyID))
                                ElseIf meArchivio = eArcDB.Isolanti AndAlso lngKeyID = 3 Then
                                    ' For Isolanti field 3, an empty value displays the
                                    ' free-thickness text while the stored value stays an empty
                                    ' string.
                                    If checkString(mobjDatiValori(lngKeyID)).Length > 0 Then
                                        objCell.DisplayValue = checkString(mobjDatiValori(lngKeyID))
                                    Else
                                        objCell.DisplayValue = My.Resources.strSpessLibero
                                    End If
                                    objCell.Value = checkString(mobjDatiValori(lngKeyID))
                                ElseIf meArchivio = eArcDB.Strutture AndAlso (lngKeyID = 22 OrElse lngKeyID = 23) Then
                                    ' Gestione specifica per Tipo Impianto Acustico
                                    Dim shtTypeImp As Integer = 0
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then _
                                        shtTypeImp = checkInt(mobjDatiValori(lngKeyID))

                                    ' Value 1 displays the single-index text, and any other value,
                                    ' including a missing field read as 0, displays the
                                    ' in-frequency text.
                                    If shtTypeImp = 1 Then
                                        objCell.DisplayValue = My.Resources.strAcusticaIndiceUnico
                                    Else
                                        objCell.DisplayValue = My.Resources.strAcusticaInFrequenza
                                    End If
                                    objCell.Value = shtTypeImp
                                ElseIf meArchivio = eArcDB.PompeCalore AndAlso (lngKeyID = 16 OrElse lngKeyID = 15) Then
                                    ' Gestione specifica per Tipo conforme
                                    If checkInt(mobjDatiValori(94)) = 0 Then

                                        ' The label for PompeCalore fields 15 and 16 depends on
                                        ' field 94: 0 selects the first standard string, any other
                                        ' value the second.
                                        objCell.DisplayValue = "UNI/TS 11300-4"
                                    Else
                                        objCell.DisplayValue = "UNI EN 14825"
                                    End If
                                    objCell.Value = CVarType(mobjDatiValori(lngKeyID), DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo)
                                ElseIf meArchivio = eArcDB.PompeCalore AndAlso lngKeyID = 17 Then
                                    ' Gestione specifica per campo "Chiller"
                                    Dim dblValueChiller As Double = checkDouble(mobjDatiValori(lngKeyID))
                                    ' Only the value -1 displays Yes; anything else leaves the
                                    ' display blank. The cell value is still converted to the
                                    ' field type.
                                    If dblValueChiller = -1 Then
                                        objCell.DisplayValue = My.Resources.strSi
                                    Else
                                        objCell.DisplayValue = Nothing
                                    End If
                                    objCell.Value = CVarType(mobjDatiValori(lngKeyID), DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo)

                                ElseIf meArchivio = eArcDB.PompeCalore AndAlso (lngKeyID = 7 OrElse lngKeyID = 8) Then
                                    ' Gestione specifica per COP / GUE valido ESCLUSIVAMENTE per il range imposto dalla norma
                                    Dim strValueCOP As String
                                    ' Verifico che sia una pompa di calore
                                    If checkInt(mobjDatiValori(58)) = 1 Then
                                        ' The range text is built only when field 58 is 1;
                                        ' otherwise the display value is cleared. The archive type
                                        ' here follows DataBase.Valvano, not meArcType.
                                        strValueCOP = modUtility.GetPompaCaloreCOP_GUERange(checkInt(mobjDatiValori(maeCampiFissi(0))), _
                                                  IIf(mobjTabella.DataBase.Valvano, eArcType.EC, eArcType.US))
                                    Else
                                        ' With no range text the display value is cleared, so the
                                        ' cell falls back to its value.
                                        strValueCOP = Nothing
                                    End If
                                    objCell.DisplayValue = strValueCOP
                                    objCell.Value = CVarType(mobjDatiValori(lngKeyID), DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo)
                                ElseIf meArchivio = eArcDB.PompeCalore AndAlso lngKeyID = 9 Then
                                    ' Gestione specifica per EER e PU valido ESCLUSIVAMENTE per il range imposto dalla norma
                                    Dim strValuePU As String
                                    ' Verifico che sia una pompa di calore
                                    If checkInt(mobjDatiValori(58)) = 1 Then
                                        ' Field 9 follows the same rule as fields 7 and 8, with
                                        ' the range text built by GetPompaCalorePuRange instead.
                                        strValuePU = GetPompaCalorePuRange(checkInt(mobjDatiValori(maeCampiFissi(0))), _
                                                  IIf(mobjTabella.DataBase.Valvano, eArcType.EC, eArcType.US))
                                    Else
                                        strValuePU = Nothing
                                    End If
                                    objCell.DisplayValue = strValuePU
                                    objCell.Value = CVarType(mobjDatiValori(lngKeyID), DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo)

                                    ' Gestione del bitone per switch immediato e circuito speciale
                                ElseIf (meArchivio = eArcDB.Generatori AndAlso lngKeyID = 32) OrElse _
                                        (meArchivio = eArcDB.Pannelli AndAlso lngKeyID = 5) OrElse _
                                        (meArchivio = eArcDB.Vasi AndAlso lngKeyID = 7) Then
                                    ' These three archive and field pairs are boolean flags, shown
                                    ' as Yes or No and stored as Boolean.
                                    Dim blnBitone As Boolean = False
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then blnBitone = checkBool(mobjDatiValori(lngKeyID))
                                    If blnBitone Then
                                        objCell.DisplayValue = My.Resources.strSi
                                    Else
                                        objCell.DisplayValue = My.Resources.strNo
                                    End If
                                    objCell.Value = blnBitone

                                ElseIf lngKeyID = maeCampiFissi(9) OrElse _
                                    (meArchivio = eArcDB.Anagrafiche AndAlso lngKeyID = 18) Then
                                    ' Gestione specifica per Impieghi in DBConfig
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then
                                        ' For the impieghi field (slot 9, or field 18 in
                                        ' Anagrafiche) the display text comes from creaStrImpieghi
                                        ' for this archive, table and field, while the cell stores
                                        ' the integer.
                                        objCell.DisplayValue = creaStrImpieghi(meArchivio, GetCodiceTabella(), lngKeyID, _
                                                                                       checkInt(mobjDatiValori(lngKeyID)))
                                        objCell.Value = checkInt(mobjDatiValori(lngKeyID))
                                    End If
                                ElseIf meArchivio = eArcDB.Finestre AndAlso lngKeyID = 12 Then
                                    ' Gestione specifica per Tipo Impianto Acustico
                                    Dim typeImpAcust As Integer = 0
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then _
                                        typeImpAcust = checkInt(mobjDatiValori(lngKeyID))

                                    ' Finestre field 12 uses the same 1-versus-other rule as the
                                    ' Strutture acoustic fields.
                                    If typeImpAcust = 1 Then
                                        objCell.DisplayValue = My.Resources.strAcusticaIndiceUnico
                                    Else
                                        objCell.DisplayValue = My.Resources.strAcusticaInFrequenza
                                    End If
                                    objCell.Value = typeImpAcust

                                ElseIf meArchivio = eArcDB.Piccoli_Elementi AndAlso lngKeyID = 8 Then
                                    ' Gestione specifica per Tipo Impianto Acustico
                                    Dim typeImpAcust As Integer = 0
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then _
                                        typeImpAcust = checkInt(mobjDatiValori(lngKeyID))

                                    ' Piccoli_Elementi field 8 follows the same rule.
                                    If typeImpAcust = 1 Then
                                        objCell.DisplayValue = My.Resources.strAcusticaIndiceUnico
                                    Else
                                        objCell.DisplayValue = My.Resources.strAcusticaInFrequenza
                                    End If
                                    objCell.Value = typeImpAcust

                                ElseIf meArchivio = eArcDB.Anagrafiche AndAlso lngKeyID = 25 Then
                                    ' Gestione specifica per Scadenza 
                                    If mobjDatiValori.ContainsKey(lngKeyID) Then
                                        ' The expiry date is displayed in short date format and
                                        ' stored as a Date.
                                        objCell.DisplayValue = checkDate(mobjDatiValori(lngKeyID)).ToShortDateString
                                        objCell.Value = checkDate(mobjDatiValori(lngKeyID))
                                    End If
                                Else
                                    ' Every other field's value is converted to the field's
                                    ' TipoCampo by CVarType.
                                    objCell.Value = CVarType(mobjDatiValori(lngKeyID), DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo)
                                End If
                            End If

                            ' The field number and type are recorded even when the item has no
                            ' value for the field, since the row already exists.
                            grdDati.Rows(lRow).Cells("colCodice").Value = lngKeyID
                            grdDati.Rows(lRow).Cells("colTipo").Value = DirectCast(mobjDatiDesc(lngKeyID), TabHelper).TipoCampo
                        End If
                    End If

                    ' The reader is closed for every field that passed the filter, whether or not
                    ' a row was added.
                    chiudiDataReader(rsControl, CFGConnection, blnTabInAnagr)
                End If

            End If

        Next

        ' Abilitazione Celle Dettaglio
        If meArchivio = eArcDB.Anagrafiche Then
            ' These enabling routines run only after every row exists, because they work on the
            ' finished grdDati.
            AbilitaCelleElementoAnagrafiche(DirectCast(mobjTabella, clsTabElementiAnagraf), grdDati)
        ElseIf meArchivio = eArcDB.PannSoffitto Then
            AbilitaCelleElementoPannSoffitto(DirectCast(mobjTabella, clsTabElementiPannSoffitto), grdDati)
        ElseIf meArchivio = eArcDB.Valvole Then
            AbilitaCelleElementoValvGen(DirectCast(mobjTabella, clsTabElementiValvole), grdDati)
        End If

        ' Layout resumes only after the cell enabling above is done.
        grdDati.ResumeLayout()

        'Visualizzo eventuali prodotti fuori produzione
        If Not maeCampiFissi(12) = -10 AndAlso CheckFuoriProduzione(checkInt(mobjDatiValori(maeCampiFissi(12)))) Then
            lblFuoriProd.Visible = True
            ' The label text was reset from the resource at the top, so the appended value does
            ' not build up across calls. It is shown only when slot 12 is defined and
            ' CheckFuoriProduzione accepts its value.
            lblFuoriProd.Text &= " " & checkInt(mobjDatiValori(maeCampiFissi(12)))
        Else
            lblFuoriProd.Visible = False
        End If

        If meArchivio = eArcDB.Strutture Then
            ' The group type is read from the group table row whose Pagina equals the slot-1
            ' value, formatted as an integer.
            Dim strSql As String = "SELECT Tipo FROM " & mobjTabella.DataBase.TabGruppi.Name & " WHERE Pagina = " & EcDataObj.SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer)
            mintFamiglia = checkInt(SqlFieldEx(mobjTabella.DataBase.DBConnection, strSql))
            ' Layers are filled only when field 21 is above zero, otherwise uecLayers stays
            ' cleared. The archive type passed in follows meTipoDettaglio.
            If checkInt(mobjDatiValori(21)) > 0 Then
                patternSetUp(uecLayers, checkInt(mobjDatiValori(0)), mintFamiglia, _
                             IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, eArcType.EC, eArcType.US))
            End If
        End If

        If meArchivio = eArcDB.PompeCalore Then
            'Recupero Servizio dal database
            Dim _blnSetException As Boolean = False
            ' For PompeCalore, one group-table row selected by the slot-1 value supplies five
            ' settings.
            Dim _rsFolder As DbDataReader = eseguiQuery("SELECT Servizio, TipoPompa, TipoSorgenteFredda, TipoSorgenteCalda, ModoFunz FROM " & mobjTabella.DataBase.TabGruppi.Name & " WHERE Pagina = " & EcDataObj.SqlFormatField(mobjDatiValori(maeCampiFissi(1)), VariantType.Integer), mobjTabella.DataBase.DBConnection, _blnSetException)
            If Not _rsFolder Is Nothing Then
                ' When no row is found, mintServizio and the pump-type fields keep whatever values
                ' they already held.
                If _rsFolder.Read Then
                    mintServizio = checkInt(_rsFolder("Servizio"))
                    meTipoPompa = checkInt(_rsFolder("TipoPompa"))
                    meTipoSorgFredda = checkInt(_rsFolder("TipoSorgenteFredda"))
                    meTipoSorgCalda = checkInt(_rsFolder("TipoSorgenteCalda"))
                    meModoFunz = checkInt(_rsFolder("ModoFunz"))
                End If
            End If
            ' The group reader is closed on the main database connection, even when the query
            ' returned nothing.
            chiudiDataReader(_rsFolder, mobjTabella.DataBase.DBConnection, _blnSetException)
        End If
        ' Tracking receives the slot-1 group value and the slot-0 code as integers.
        If meArcType = eArcType.EC Then
            ' Tracking runs only for the Valvano archive, after the form has been filled.
            TrackAsync(eTrackActions.det, meArchivio, mintCodiceDitta, checkInt(mobjDatiValori(maeCampiFissi(1))),
                   checkInt(mobjDatiValori(maeCampiFissi(0))))
        End If
    End Sub
End Class
End Namespace

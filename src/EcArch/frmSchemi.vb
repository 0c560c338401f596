' Edits the list of up to three schema files attached to one archive record. It also copies the
' chosen files into a folder for the record's company. The constructor loads the record's three
' schema-name fields into the grid and works out the company ID: for a group it is taken directly,
' and for an element it comes from the element's parent group. The add and remove buttons change
' only the grid. Each new file's source path is kept in colPath, and removed names are collected.
' Only OK touches the disk and database: it copies new files, writes the three fields, then
' deletes the removed files.
Imports ECApp.modArchivi
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports System.IO
Imports Valvano.EcSystem

Namespace EcArch
Public Class frmSchemi

#Region " Variables "

    Private mobjOpenFileDialog As OpenFileDialog

    Private meArchivio As eArcDB
    Private aintCodiciTabelle() As Integer
    ''' <summary>
    ''' Field keys for this table. Index 0 is the key used in the update filter, 1 is the parent ID,
    ''' and 16 to 18 are the three schema-name fields.
    ''' </summary>
    Private maeCampiFissi() As Integer

    Private meArcType As eArcType
    ''' <summary>
    ''' Index into TabArchivi. It is the archive value for EC, or the archive value plus 100
    ''' otherwise.
    ''' </summary>
    Private mintTabArchIndex As Integer
    Private mobjTabella As IGenericTable

    ''' <summary>
    ''' Stays -1 when the company cannot be resolved. The files then go to a subfolder named "-1".
    ''' </summary>
    Private mintIDDitta As Integer = -1
    Private mintCodice As Integer
    ''' <summary>
    ''' Names of removed rows, held until OK so that Cancel discards them.
    ''' </summary>
    Private lstRemoved As New List(Of String)

    'Filtro estensione file
    Const EXTENSIONS_FILTER As String = "*.dwg;*.dxf;*.ifc;*.rfa;*.rvt;*.sab;*.sat;*.step;*.stp"

#End Region


#Region " Property "

    ''' <summary>
    ''' At most 3, because the constructor loads at most three rows and cmdAdd is disabled at three.
    ''' </summary>
    Public ReadOnly Property NumSchemi As Integer
        Get
            Return grdSchemi.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Schema01 to Schema03 return "" when the grid has fewer rows than the position asked for.
    ''' </summary>
    Public ReadOnly Property Schema01 As String
        Get
            Dim strReturn As String = ""
            If grdSchemi.Rows.Count > 0 Then
                strReturn = checkString(grdSchemi.Rows(0).Cells("colNome").Value)
            End If
            Return strReturn
        End Get
    End Property

    Public ReadOnly Property Schema02 As String
        Get
            Dim strReturn As String = ""
            If grdSchemi.Rows.Count > 1 Then
                strReturn = checkString(grdSchemi.Rows(1).Cells("colNome").Value)
            End If
            Return strReturn
        End Get
    End Property

    Public ReadOnly Property Schema03 As String
        Get
            Dim strReturn As String = ""
            If grdSchemi.Rows.Count > 2 Then
                strReturn = checkString(grdSchemi.Rows(2).Cells("colNome").Value)
            End If
            Return strReturn
        End Get
    End Property

#End Region


#Region " Init "

    Public Sub New(ByVal veArchivio As eArcDB,
                   ByVal veTabella As eArcTable,
                   ByVal veArcType As eArcType,
                   ByVal vintCodice As Integer)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Gestione proprietà grid
        CType(colNome.CellTemplate, UecTextDataGridViewCell).CommandType = Valvano.uecText.eCmdType.None
        CType(colNome.CellTemplate, UecTextDataGridViewCell).TextType = Valvano.uecText.eTxtType.Text
        CType(colNome.CellTemplate, UecTextDataGridViewCell).UecReadOnly = True

        Me.meArchivio = veArchivio
        Me.aintCodiciTabelle = creaCodTabella(veArchivio)
        Me.maeCampiFissi = creaArrayCampi(veArchivio, veTabella)

        Me.meArcType = veArcType
        ' For example, archive value 3 with a non-EC type gives index 103.
        mintTabArchIndex = IIf(Me.meArcType = eArcType.EC, Me.meArchivio, Me.meArchivio + 100)

        Me.mobjTabella = CType(TabArchivi(mintTabArchIndex), clsGenericArchive).TrovaTabella(veTabella)

        mintCodice = vintCodice

        Dim intIDPadre As Integer
        Dim lista As List(Of Hashtable) = Me.mobjTabella.SelectDato(vintCodice)

        If lista IsNot Nothing AndAlso lista.Count > 0 Then
            ' Each slot is read only if the previous one is non-empty, so a blank first field
            ' hides the second and third. Loaded rows get an empty colPath, so OK never copies
            ' them again.
            If checkString(lista(0)(Me.maeCampiFissi(16))).Length > 0 Then
                grdSchemi.Rows.Add(New Object() {checkString(lista(0)(Me.maeCampiFissi(16))), ""})

                If checkString(lista(0)(Me.maeCampiFissi(17))).Length > 0 Then
                    grdSchemi.Rows.Add(New Object() {checkString(lista(0)(Me.maeCampiFissi(17))), ""})

                    If checkString(lista(0)(Me.maeCampiFissi(18))).Length > 0 Then
                        grdSchemi.Rows.Add(New Object() {checkString(lista(0)(Me.maeCampiFissi(18))), ""})
                    End If
                End If
            End If

            ' If no record is found, intIDPadre stays 0.
            intIDPadre = checkInt(lista(0)(Me.maeCampiFissi(1)))
        End If

        ' A group's parent field is the company itself. An element's parent is a group, whose own
        ' parent field (index 1 of the group field array) gives the company.
        If veTabella = eArcTable.Gruppi Then
            mintIDDitta = intIDPadre
        ElseIf veTabella = eArcTable.Elementi Then
            Dim objTabGruppi As IGenericTable = CType(TabArchivi(mintTabArchIndex), clsGenericArchive).TabGruppi
            If objTabGruppi IsNot Nothing Then
                lista = objTabGruppi.SelectDato(intIDPadre)
                If lista IsNot Nothing AndAlso lista.Count > 0 Then
                    Dim aeCampiEsterna() As Integer = creaArrayCampi(veArchivio, eArcTable.Gruppi)
                    mintIDDitta = checkInt(lista(0)(aeCampiEsterna(1)))
                End If
            End If
        End If

        ' Limits the grid to three schemas, matching the three fields.
        cmdAdd.Enabled = grdSchemi.Rows.Count < 3

    End Sub

#End Region


#Region " Buttons "

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Apri Dialog
        Dim dialog As New OpenFileDialog()
        ' Produces "Schemi|*.dwg;*.dxf;...", one filter entry covering every allowed extension.
        dialog.Filter = String.Format("Schemi|{0}", EXTENSIONS_FILTER)
        dialog.Multiselect = False
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Estensioni
            If CheckExtension(dialog.FileName) Then
                'No duplicati
                If CheckDuplicates(Path.GetFileName(dialog.FileName)) Then
                    'Add
                    Dim nRiga As Integer = grdSchemi.Rows.Add()
                    ' colNome holds the bare file name that gets stored in the record. colPath
                    ' holds the full source path that OK copies from.
                    grdSchemi.Rows(nRiga).Cells("colNome").Value = Path.GetFileName(dialog.FileName)
                    grdSchemi.Rows(nRiga).Cells("colPath").Value = dialog.FileName
                Else
                    MsgBox("Attenzione: il file selezionato è già stato inserito.", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Attenzione: il file selezionato è in un formato non supportato.", MsgBoxStyle.Exclamation)
            End If
        End If

        cmdAdd.Enabled = grdSchemi.Rows.Count < 3
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If grdSchemi.SelectedRows.Count > 0 Then
            If MsgBox("Sei sicuro di voler rimuovere lo schema selezionato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Only non-empty names are remembered for deletion.
                If checkString(grdSchemi.SelectedRows(0).Cells("colNome").Value).Length > 0 Then
                    lstRemoved.Add(checkString(grdSchemi.SelectedRows(0).Cells("colNome").Value))
                End If

                ' Only the first selected row is removed, even if several are selected.
                grdSchemi.Rows.Remove(grdSchemi.SelectedRows(0))
            End If
        End If

        cmdAdd.Enabled = grdSchemi.Rows.Count < 3
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Base image folder (EC or US, chosen by the archive type) followed by the company ID, for
        ' example base folder plus "12".
        Dim strPath As String = AddSlash(checkString(IIf(meArcType = eArcType.EC, PathECImages, PathUSImages))) & mintIDDitta.ToString

        'Aggiunta nuovi schemi (soprascrivo eventuali già esistenti)
        For Each oRow As DataGridViewRow In grdSchemi.Rows
            ' Only rows added in this session have a source path. Loaded rows are skipped, and
            ' existing files with the same name are overwritten.
            If checkString(oRow.Cells("colPath").Value).Length > 0 Then
                ' The folder is created only when there is something to copy.
                If Not Directory.Exists(strPath) Then Directory.CreateDirectory(strPath)
                CopiaFileSovrascrivendo(checkString(oRow.Cells("colPath").Value), AddSlash(strPath) & checkString(oRow.Cells("colNome").Value))
            End If
        Next

        'Aggiorno Campi
        Dim hstDati As New Hashtable

        ' Fields are written in grid order and missing slots become "". After a removal the
        ' remaining names shift up and the emptied fields are cleared.
        If grdSchemi.Rows.Count > 0 Then
            hstDati.Add(maeCampiFissi(16), grdSchemi.Rows(0).Cells("colNome").Value)
        Else
            hstDati.Add(maeCampiFissi(16), "")
        End If
        If grdSchemi.Rows.Count > 1 Then
            hstDati.Add(maeCampiFissi(17), grdSchemi.Rows(1).Cells("colNome").Value)
        Else
            hstDati.Add(maeCampiFissi(17), "")
        End If
        If grdSchemi.Rows.Count > 2 Then
            hstDati.Add(maeCampiFissi(18), grdSchemi.Rows(2).Cells("colNome").Value)
        Else
            hstDati.Add(maeCampiFissi(18), "")
        End If

        ' The filter has the form "@key@=code", with the key from field index 0 and the record
        ' code passed to the constructor.
        mobjTabella.UpdateDato(hstDati, String.Format("@{0}@={1}", maeCampiFissi(0), mintCodice))

        'Rimozione schemi rimossi
        For Each strDelete As String In lstRemoved
            ' Deletion runs last, after copying and the record update. A file is deleted only if
            ' it exists in the company folder and CanDeleteSchema returns True for that company,
            ' name and connection.
            If File.Exists(AddSlash(strPath) & strDelete) Then
                If CanDeleteSchema(mintIDDitta, strDelete, mobjTabella.DataBase.DBConnection) Then
                    File.Delete(AddSlash(strPath) & strDelete)
                End If
            End If
        Next

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        ' Setting DialogResult on a modal form closes it. Nothing is copied, saved or deleted.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region


#Region " Check File Extensions "

    ''' <summary>
    ''' The file's extension is compared, ignoring case, against the end of each filter entry. For
    ''' example, "b.DWG" gives ".dwg", which "*.dwg" ends with, so the result is True. A file with
    ''' no extension always returns False.
    ''' </summary>
    Private Function CheckExtension(ByVal vstrPath As String) As Boolean
        Dim lstExt As String() = EXTENSIONS_FILTER.Split(";"c)

        For i As Integer = 0 To lstExt.Length - 1
            If Path.GetExtension(vstrPath).Length > 0 AndAlso lstExt(i).ToLower.EndsWith(Path.GetExtension(vstrPath).ToLower) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns True when the name is not yet in the grid. The comparison ignores case, so "A.dwg"
    ''' and "a.DWG" count as duplicates.
    ''' </summary>
    Private Function CheckDuplicates(ByVal vstrPath As String) As Boolean

        For Each oRow As DataGridViewRow In grdSchemi.Rows
            If checkString(oRow.Cells("colNome").Value).ToLower = vstrPath.ToLower Then
                Return False
            End If
        Next

        Return True
    End Function

#End Region

End Class
End Namespace

' Drives a dialog that shows and edits one element of an archive. The constructor stores the
' archive, the description and value tables, the mode and the company code, then picks the
' official (EC) or user (US) archive table and keeps the calling grid. On load the controls are
' initialised. OK validates, then hands SalvaDati either -1 for a new element or the selected grid
' row index. The arrow buttons move through the grid with SelRow, and the image picker records a
' newly chosen file.
Imports Valvano
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports Valvano.Stratigrafia

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form

    'Variabili locali ------------------------------------------------------------------
    Private meTipoDettaglio As eTipoDettaglio = eTipoDettaglio.Inserimento
    ''' <summary>
    ''' -1 means no company, so PathImmagine adds no company folder.
    ''' </summary>
    Private mintCodiceDitta As Integer = -1
    ''' <summary>
    ''' Set together with mstrNewImagePath only when a file is picked in txtImage_CommandClick.
    ''' </summary>
    Private mblnNewImage As Boolean = False
    Private mstrNewImagePath As String = String.Empty
    Private mblnNewScheda As Boolean = False
    Private mstrNewSchedaPath As String = String.Empty
    Private mshtAmbienti As Short = 0
    Private mstrAltroAmbiente As String = String.Empty
    Private mstrNote As String = String.Empty '20557

    Public Sub New(ByVal veArchivio As eArcDB, ByVal vobjDatiDesc As Hashtable, ByVal vobjDatiValori As Hashtable, _
                   ByVal veTipoDettaglio As eTipoDettaglio, ByVal vintCodiceDitta As Integer, ByVal vobjGridElemento As DataGridView)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Insertion has no grid row to step through, so the navigation arrows are hidden.
        pnlArrows.Visible = veTipoDettaglio <> eTipoDettaglio.Inserimento

        meArchivio = veArchivio
        mobjDatiValori = vobjDatiValori
        mobjDatiDesc = vobjDatiDesc
        meTipoDettaglio = veTipoDettaglio
        mintCodiceDitta = vintCodiceDitta

        maintCodiciTabelle = modUtility.creaCodTabella(veArchivio)
        maeCampiFissi = modUtility.creaArrayCampi(veArchivio, GetCodiceTabella())
        ' Only DettagliValvano selects the official archives; insertion and every other mode work
        ' on the user archives.
        meArcType = IIf(meTipoDettaglio = eTipoDettaglio.DettagliValvano, eArcType.EC, eArcType.US)
        ' User archives sit 100 positions after the official ones in TabArchivi: an archive value
        ' of 3 reads entry 3 for EC and entry 103 for US.
        mintTabArchIndex = IIf(meArcType = eArcType.EC, meArchivio, meArchivio + 100)
        mobjTabella = CType(TabArchivi(mintTabArchIndex), clsGenericArchive).TabElementi
        mobjGridElemento = vobjGridElemento

        'Rinomino la voce del menu contestuale "Si"
        SìToolStripMenuItem.Text = My.Resources.strSi
        NoToolStripMenuItem.Text = My.Resources.strNo

        ' The stratigraphy tab is kept only for the Strutture archive.
        If meArchivio <> eArcDB.Strutture Then
            'tolgo la scheda Stratigrafia dal tabControl
            tabImmagini.TabPages.Remove(tpStrati)
        End If
    End Sub


    Public ReadOnly Property Valori() As Hashtable '20557
        Get
            Return mobjDatiValori
        End Get
    End Property

#Region "Private methods"


#End Region


#Region "Properties"

    Public ReadOnly Property PathImmagine() As String
        Get
            Dim lstrPath As String = String.Empty

            ' The base folder follows the archive type chosen in the constructor: official images
            ' only in DettagliValvano mode.
            If meTipoDettaglio = eTipoDettaglio.DettagliValvano Then
                lstrPath = PathECImages
            Else
                lstrPath = PathUSImages
            End If

            ' Anagrafiche always uses the "Others" subfolder, whatever the company. Example: in
            ' user mode with company 12 and file "a.jpg", the result is PathUSImages & "12\" &
            ' "a.jpg". With no company and another archive, only the base folder is returned,
            ' without the file name.
            If meArchivio = eArcDB.Anagrafiche Then
                lstrPath = lstrPath & "Others\" & txtImage.TextS
            ElseIf mintCodiceDitta <> -1 Then
                lstrPath = lstrPath & EcSystem.AddSlash(checkString(mintCodiceDitta)) & txtImage.TextS
            End If
            Return lstrPath
        End Get
    End Property

#End Region

#Region "Events"
    Private Sub frmDettagliElemento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InizializzaControlli()
    End Sub


#End Region


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A read-only archive closes with OK without validating or saving.
        If mobjTabella.DataBase.ArcReadOnly Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' When CheckDati fails the dialog stays open so the user can correct the data.
            If CheckDati() Then
                If meTipoDettaglio = eTipoDettaglio.Inserimento Then
                    SalvaDati(-1)
                Else
                    ' In edit mode with no grid or no selected row, nothing is passed to
                    ' SalvaDati, but the dialog still closes with OK.
                    If mobjGridElemento IsNot Nothing Then
                        If mobjGridElemento.SelectedRows.Count > 0 Then
                            SalvaDati(mobjGridElemento.SelectedRows(0).Index)
                        End If
                    End If
                End If

                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' False makes SelRow step relative to the current row; True (as in First and Last) gives
        ' an absolute index.
        SelRow(1, False)
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        SelRow(-1, False)
    End Sub

    Private Sub cmdFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirst.Click
        SelRow(0, True)
    End Sub

    Private Sub cmdLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLast.Click
        If mobjGridElemento IsNot Nothing Then
            ' The last row is RowCount - 1; an empty grid gives -1.
            SelRow(mobjGridElemento.RowCount - 1, True)
        End If
    End Sub

    Private Sub txtImage_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtImage.CommandClick
        Dim strBarcode As String = String.Empty
        Dim objDia As New OpenFileDialog

        objDia.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG"
        objDia.Multiselect = False

        If objDia.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only the file name is shown in the box; the full path is kept in mstrNewImagePath.
            txtImage.TextS = IO.Path.GetFileName(objDia.FileName)
            picImage.Image = CreaBitmapDaFile(objDia.FileName)
            mblnNewImage = True
            mstrNewImagePath = objDia.FileName
        End If
        ' The dialog is disposed whether or not a file was chosen.
        objDia.Dispose()
    End Sub


End Class
End Namespace

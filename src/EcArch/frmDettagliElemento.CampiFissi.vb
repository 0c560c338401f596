' Handles the fixed fields of the element-details form: an image, a PDF technical sheet, linked
' environments and notes. Choosing or clearing the image or sheet only changes its text box and
' the pending flags and paths (mblnNewImage/mstrNewImagePath, mblnNewScheda/mstrNewSchedaPath); no
' file is copied or deleted here. The show handler reads the same flags to choose between the
' newly picked file and the one stored beside the image path. Environments and notes are edited in
' modal dialogs, and their results are copied into form fields and summary text boxes.
Imports System
Imports Valvano.EcBase
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports Valvano.EcSystem
Imports System.xml

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form

    Private Sub cmdDeleteImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteImage.Click
        'eliminazione di un'immagine
        Dim bOK As Boolean = True
        ' Confirmation is asked only when an image is set, so an empty box is cleared without a
        ' prompt; any answer other than Yes cancels.
        If txtImage.TextS.Length > 0 AndAlso MessageBox.Show(My.Resources.strGenericWarning04, My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
            bOK = False
        End If
        If bOK Then
            txtImage.TextS = String.Empty
            picImage.Image = Nothing
            ' The flag set with an empty path marks the image as removed rather than replaced.
            mblnNewImage = True
            mstrNewImagePath = String.Empty
        End If
    End Sub
    Private Sub txtScheda_CommandClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtScheda.CommandClick
        Dim oDlg As OpenFileDialog
        oDlg = New OpenFileDialog
        oDlg.Filter = "PDF Files (*.PDF)|*.PDF"
        oDlg.Multiselect = False
        If oDlg.ShowDialog = DialogResult.OK Then
            ' Size in KB, rounded by CInt: 1,536,000 bytes gives 1500, and 2,560 bytes (2.5) gives
            ' 2, since CInt rounds halves to even.
            Dim lngFileSize As Integer = CInt(New FileInfo(oDlg.FileName).Length / 1024)
            ' A limit of zero or less turns the check off; an oversized file is rejected and the
            ' current sheet and flags stay as they were.
            If MaxSizeSchedaTecnica > 0 AndAlso lngFileSize > MaxSizeSchedaTecnica Then
                MessageBox.Show(ECStringFormat(My.Resources.strGenericWarning05, MaxSizeSchedaTecnica.ToString("0,000")), My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                oDlg.Dispose()
                Exit Sub
            End If
            ' Only the file name is shown; the full path is kept for opening the sheet before it
            ' is saved.
            txtScheda.TextS = Path.GetFileName(oDlg.FileName)
            mblnNewScheda = True
            mstrNewSchedaPath = oDlg.FileName
        End If
        oDlg.Dispose()
    End Sub
    Private Sub cmdDeleteScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteScheda.Click
        Dim bOK As Boolean = True
        If txtScheda.TextS.Length > 0 AndAlso MessageBox.Show(My.Resources.strGenericWarning03, My.Resources.strWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
            bOK = False
        End If
        If bOK Then
            txtScheda.TextS = String.Empty
            ' As with the image, the flag with an empty path means the sheet was removed.
            mblnNewScheda = True
            mstrNewSchedaPath = String.Empty
        End If
    End Sub
    Private Sub cmdShowScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowScheda.Click
        If txtScheda.TextS.Length > 0 Then
            ' For EC archives with web access, the sheet is downloaded by name and the view is
            ' tracked with the values of fixed fields 1 and 0, in that order.
            If CanAccessTheWeb AndAlso meArcType = eArcType.EC Then
                Dim oDown As New frmDownloadData(meArchivio, mintCodiceDitta, txtScheda.TextS)
                oDown.ShowDialog()
                oDown.Dispose()
                TrackAsync(eTrackActions.sch, meArchivio, mintCodiceDitta, _
                    checkInt(mobjDatiValori.Item(maeCampiFissi(1))), _
                    checkInt(mobjDatiValori.Item(maeCampiFissi(0))))
            Else
                ' Absolute URLs are handed to the shell, which opens them with the default
                ' handler.
                If Uri.IsWellFormedUriString(txtScheda.TextS, UriKind.Absolute) Then
                    Process.Start(txtScheda.TextS)
                Else
                    If txtScheda.TextS.Length > 0 Then
                        Dim sPath As String
                        ' A sheet picked but not yet saved is opened from where it was chosen;
                        ' otherwise it is looked for in the folder of PathImmagine.
                        If mblnNewScheda Then
                            sPath = mstrNewSchedaPath
                        Else
                            sPath = AddSlash(Path.GetDirectoryName(PathImmagine)) & txtScheda.TextS
                        End If
                        If File.Exists(sPath) Then
                            StartExternalProcess(sPath)
                        Else
                            MessageBox.Show(My.Resources.strGenericWarning01, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Else
                        MessageBox.Show(My.Resources.strGroupWarning01, My.Resources.strInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Else
            MessageBox.Show(My.Resources.strGenericWarning01, My.Resources.strInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub txtAmbienti_CommandClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtAmbienti.CommandClick
        'mostra la maschera per selezionare gli ambienti associati
        Dim oAmb As New frmAmbienti(mshtAmbienti, Not mobjTabella.DataBase.ArcReadOnly, mstrAltroAmbiente)
        ' Changes are kept only on OK; the summary text is rebuilt from the environment table plus
        ' the free "other" text.
        If oAmb.ShowDialog = Windows.Forms.DialogResult.OK Then
            mshtAmbienti = oAmb.Ambienti
            mstrAltroAmbiente = oAmb.uecAltro.Text
            txtAmbienti.Text = creaStrAmbienti(mshtAmbienti, mstrAltroAmbiente)
        End If
        oAmb.Dispose()
    End Sub
    Private Sub txtNote_CommandClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.CommandClick
        'mostra la maschera per le note
        Dim oNote As New frmNote(mstrNote, mobjTabella.DataBase.ArcReadOnly)
        ' On a read-only archive, edits are discarded even when the dialog returns OK.
        If oNote.ShowDialog = Windows.Forms.DialogResult.OK And Not mobjTabella.DataBase.ArcReadOnly Then
            mstrNote = oNote.rtbNote.Text
            txtNote.Text = mstrNote
        End If
        oNote.Dispose()
    End Sub
    Private Sub grdDati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDati.SelectionChanged
        Try
            'se la cella corrente e' amministrate
            With grdDati
                If .SelectedCells.Count > 0 Then
                    ' When the selection lands on colDesc, a Tab keystroke moves it on, so that
                    ' column is skipped; any error here is ignored.
                    If .SelectedCells(0).ColumnIndex = .Columns("colDesc").Index Then
                        SendKeys.Send(vbTab)
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace

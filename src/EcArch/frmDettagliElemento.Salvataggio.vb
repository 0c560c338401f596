' Collects the detail form's edited values into mobjDatiValori, keyed by field code, and writes
' them back to the table and the list grid. It also checks grid values before saving. SalvaDati
' first handles the fixed fields whose codes are held in maeCampiFissi: the image, certificate,
' rules, environments, notes and data sheet. It saves the resized image file and copies the sheet
' beside it. Then it copies every grid row's value into the dictionary. Outside insert mode, it
' updates the stored record and the selected list row. CheckDati stops at the first grid row that
' mobjTabella rejects.
Imports System.IO
Imports Valvano
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Class frmDettagliElemento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vintSelRow is used only outside insert mode, as the row index into mobjGridElemento, so
    ''' callers must then pass a real row rather than the default -1.
    ''' </summary>
    Private Sub SalvaDati(Optional ByVal vintSelRow As Integer = -1)

        ' The Anagrafiche archive skips the picture, the data sheet and the fixed fields, so only
        ' grid values are gathered.
        If meArchivio <> eArcDB.Anagrafiche Then
            ' The image is written only when a new picture was chosen, has a name and is loaded;
            ' otherwise just its name is stored below.
            If (mblnNewImage AndAlso txtImage.TextS.Length > 0) AndAlso picImage.Image IsNot Nothing Then
                ' The two steps fit the picture inside 800x600 while keeping its ratio. For
                ' example, 1000x1200 first becomes 800x960, then 600/960*800 gives 500x600.
                If picImage.Image.Width > 800 Then
                    picImage.Image = EcSystem.ScaleImage(picImage.Image, New System.Drawing.Rectangle(0, 0, 800, CInt(Math.Round(800 / picImage.Image.Width * picImage.Image.Height, 0))), True, True)
                End If
                If picImage.Image.Height > 600 Then
                    picImage.Image = EcSystem.ScaleImage(picImage.Image, New System.Drawing.Rectangle(0, 0, CInt(Math.Round(600 / picImage.Image.Height * picImage.Image.Width, 0)), 600), True, True)
                End If
                ' The picture is copied into a fresh Bitmap and saved as JPEG, then disposed once
                ' saved.
                Dim bmp As New Bitmap(picImage.Image)
                ' The stored name is given a .jpg extension so it matches the JPEG format written,
                ' e.g. "foto.png" becomes "foto.jpg".
                If (Path.GetExtension(txtImage.TextS).ToLower() <> ".jpg") Then
                    txtImage.TextS = txtImage.TextS.Replace(Path.GetExtension(txtImage.TextS), ".jpg")
                End If
                ' The image folder is created on demand; the data sheet is copied into this same
                ' folder.
                If Not Directory.Exists(Path.GetDirectoryName(Me.PathImmagine)) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(Me.PathImmagine))
                End If
                bmp.Save(Me.PathImmagine, System.Drawing.Imaging.ImageFormat.Jpeg)
                bmp.Dispose()
            End If
            ' Slot 3, the image name, is always stored, even when empty or unchanged.
            If mobjDatiValori.ContainsKey(maeCampiFissi(3)) Then
                mobjDatiValori(maeCampiFissi(3)) = txtImage.TextS
            Else
                mobjDatiValori.Add(maeCampiFissi(3), txtImage.TextS)
            End If
            ' A slot value of -10 means the fixed field is not used for this archive, so no entry
            ' is written for it.
            If maeCampiFissi(14) <> -10 Then
                If mobjDatiValori.ContainsKey(maeCampiFissi(14)) Then
                    mobjDatiValori(maeCampiFissi(14)) = txtCertif.TextS
                Else
                    mobjDatiValori.Add(maeCampiFissi(14), txtCertif.TextS)
                End If
            End If
            If maeCampiFissi(15) <> -10 Then
                If mobjDatiValori.ContainsKey(maeCampiFissi(15)) Then
                    mobjDatiValori(maeCampiFissi(15)) = txtNorme.TextS
                Else
                    mobjDatiValori.Add(maeCampiFissi(15), txtNorme.TextS)
                End If
            End If
            If maeCampiFissi(6) <> -10 Then
                If mobjDatiValori.ContainsKey(maeCampiFissi(6)) Then
                    mobjDatiValori(maeCampiFissi(6)) = mshtAmbienti
                Else
                    mobjDatiValori.Add(maeCampiFissi(6), mshtAmbienti)
                End If
            End If
            If maeCampiFissi(7) <> -10 Then
                If mobjDatiValori.ContainsKey(maeCampiFissi(7)) Then
                    mobjDatiValori(maeCampiFissi(7)) = mstrAltroAmbiente
                Else
                    mobjDatiValori.Add(maeCampiFissi(7), mstrAltroAmbiente)
                End If
            End If
            If maeCampiFissi(8) <> -10 Then
                If mobjDatiValori.ContainsKey(maeCampiFissi(8)) Then
                    mobjDatiValori(maeCampiFissi(8)) = mstrNote
                Else
                    mobjDatiValori.Add(maeCampiFissi(8), mstrNote)
                End If
            End If
            ' Slot 5, the sheet file name, is stored whether or not a new sheet was picked.
            If mobjDatiValori.ContainsKey(maeCampiFissi(5)) Then
                mobjDatiValori(maeCampiFissi(5)) = txtScheda.TextS
            Else
                mobjDatiValori.Add(maeCampiFissi(5), txtScheda.TextS)
            End If
            ' The file is copied only when a new sheet was selected, from mstrNewSchedaPath into
            ' the image folder under the shown name.
            If (mblnNewScheda AndAlso txtScheda.TextS.Length > 0) Then
                If Not Directory.Exists(Path.GetDirectoryName(Me.PathImmagine)) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(Me.PathImmagine))
                End If
                ' An existing sheet with the same name is overwritten; a sheet already in that
                ' folder is not copied onto itself.
                CopiaFileSovrascrivendo(mstrNewSchedaPath, EcSystem.AddSlash(Path.GetDirectoryName(Me.PathImmagine)) & txtScheda.TextS)
            End If
        End If
        ' Grid values are applied after the fixed fields, so a grid row with the same code
        ' replaces the fixed value.
        For Each dgrRow As DataGridViewRow In grdDati.Rows
            ' The cell text is converted to the VariantType held in the row's colTipo cell before
            ' storing.
            Dim valore As Object = CVarType(dgrRow.Cells("colVal").Value, CType(dgrRow.Cells("colTipo").Value, VariantType))
            ' For Generatori, an empty value in field 25 is stored as the "No" text.
            If meArchivio = eArcDB.Generatori AndAlso checkInt(dgrRow.Cells("colCodice").Value) = 25 AndAlso checkString(valore).Length = 0 Then
                valore = My.Resources.strNo
            End If
            ' Each value is inserted or overwritten by code, so repeated saves never raise a
            ' duplicate-key error.
            If mobjDatiValori.ContainsKey(checkInt(dgrRow.Cells("colCodice").Value)) Then
                mobjDatiValori(checkInt(dgrRow.Cells("colCodice").Value)) = valore
            Else
                mobjDatiValori.Add(checkInt(dgrRow.Cells("colCodice").Value), valore)
            End If
        Next
        ' In insert mode, the values are left only in mobjDatiValori and no record or list row is
        ' updated here.
        If meTipoDettaglio <> modConstants.eTipoDettaglio.Inserimento Then
            ' The record is matched on the key field in slot 0. For example, with code 1 and value
            ' 42, the filter is "@1@=42".
            mobjTabella.UpdateDato(mobjDatiValori, String.Format("@{0}@={1}", maeCampiFissi(0), mobjDatiValori(maeCampiFissi(0))))
            mobjTabella.UpdateView(mobjGridElemento.Rows(vintSelRow), mobjDatiValori)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when every row passes, including when the grid is empty. On the first failure,
    ''' it warns with that row's description and returns False.
    ''' </summary>
    Private Function CheckDati() As Boolean
        For Each dgrRow As DataGridViewRow In grdDati.Rows
            If Not mobjTabella.CheckDato(dgrRow.Cells("colVal").Value, checkInt(dgrRow.Cells("colCodice").Value)) Then
                MessageBox.Show(String.Format(My.Resources.strGenericWarning02, checkString(dgrRow.Cells("colDesc").Value)), My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' The ControlAdded event is handled with no action.
    ''' </summary>
    Private Sub frmDettagliElemento_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded

    End Sub

End Class
End Namespace

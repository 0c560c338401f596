' Shows the groups table of the current archive in a grid and sends each handled grid event either
' to the shared view model or to the archive that TabArchivi holds at the view model's
' TabArchIndex. Edited values are converted to their field type and written back through the
' archive's table. Double-clicks open a detail form, and row deletion is handled by the view model
' instead of the grid.
Imports Valvano
Imports Valvano.EcDitte
Imports ECControlsLib
Imports ECCoreLib


Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
Friend Class frmDitte
    Inherits ECTemplate.ECMDIChild

#Region " Proprietà private"
    Private mclsViewModel As clsViewModel
#End Region

#Region "Costruttore"

    Public Sub New(ByRef rclsViewModel As clsViewModel)

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        Me.dgvGruppi.IniName = "EcArch.ini"
        Me.dgvGruppi.SaveColumnsWidth = True

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.mclsViewModel = rclsViewModel
    End Sub

#End Region

    Private Sub dgvGruppi_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.CellDoubleClick
        Dim bRes As Boolean
        If (e.RowIndex >= 0) Then
            With CType(TabArchivi.Item(mclsViewModel.TabArchIndex), clsGenericArchive)

                bRes = .TabGruppi.ShowDetailsForm(dgvGruppi.Rows(e.RowIndex))
                ' The company image is refreshed only when ShowDetailsForm returns True.
                If bRes = True Then
                    mclsViewModel.AggiornaImmagineDitta()

                End If
            End With
        End If

    End Sub
    Private Sub dgvGruppi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.CellValueChanged
        Dim myTable(1) As Integer
        Dim arrCampi(18) As Integer
        Dim iRow As Integer

        If e.ColumnIndex >= 0 AndAlso
        e.RowIndex >= 0 Then
            ' The cell's Tag carries a clsIdentifier whose Campo selects the field's metadata, and
            ' its TipoCampo entry gives the VariantType that the raw grid value is converted to
            ' before being stored back.
            Dim tipoCampo As VariantType = CType(CType(TabArchivi.Item(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(CType(dgvGruppi.Item(e.ColumnIndex, e.RowIndex).Tag, clsIdentifier).Campo, eDatoTabella.TipoCampo), VariantType)
            dgvGruppi.Item(e.ColumnIndex, e.RowIndex).Value = CVarType(dgvGruppi.Item(e.ColumnIndex, e.RowIndex).Value, tipoCampo)
        End If

        ' Element 0 of creaCodTabella is the table code, and the first field of that table is used
        ' only to look up the row position that ViewUpdate needs.
        myTable = creaCodTabella(mclsViewModel.CurrentArchive)
        arrCampi = creaArrayCampi(mclsViewModel.CurrentArchive, myTable(0))
        'aggiornamento
        iRow = CInt(CType(modArchivi.TabArchivi.Item(mclsViewModel.TabArchIndex), clsGenericArchive).TabGruppi.infoTabella(arrCampi(0), eDatoTabella.PosizioneRiga))
        ' Because this uses And, not AndAlso, ViewUpdate always runs for a data row. The archive tree is
        ' refreshed only when ViewUpdate returns True and column 1 was edited.
        If e.RowIndex >= 0 AndAlso (CType(modArchivi.TabArchivi.Item(mclsViewModel.TabArchIndex), IGenericArchive).TrovaTabella(creaCodTabella(mclsViewModel.CurrentArchive)(0)).ViewUpdate(dgvGruppi.Rows(e.RowIndex), iRow) And e.ColumnIndex = 1) Then
            mclsViewModel.UpdateUSArchivesTree()
        End If


    End Sub
    Private Sub dgvGruppi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvGruppi.SelectionChanged
        mclsViewModel.cambiaDitta()
    End Sub
    Private Sub dgvGruppi_UecCellCommandClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.UecCellCommandClick
        ' The clicked cell's Tag names the field whose command runs on table 0 of the current
        ' archive, with the same row passed as both row arguments and the grid itself passed last.
        CType(TabArchivi.Item(mclsViewModel.TabArchIndex), clsGenericArchive).TrovaTabella(0).ViewExecuteCommand(CType(dgvGruppi.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag, clsIdentifier).Campo, dgvGruppi.Rows(e.RowIndex), dgvGruppi.Rows(e.RowIndex), Nothing, dgvGruppi)

    End Sub
    Private Sub dgvGruppi_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvGruppi.UserDeletingRow
        ' The grid is always told to cancel its own removal, and only for US archives is the
        ' company deleted, through the view model.
        If mclsViewModel.CurrentArchiveType = eArcType.US Then
            mclsViewModel.eliminaDitta()
        End If
        e.Cancel = True
    End Sub

End Class
End Namespace

' Selection control behind an ICustomComboCtrl. Clicking a row in dgvGruppi stores the value of
' that row's first cell, then raises Close(True) to tell the host a choice was made. Moving the
' pointer moves the grid selection to the row underneath, so it highlights before the click. The
' host reads the result through SelectedText, while SelectedValue and SelectionList carry no data.
Imports EcHelper

Namespace EcArch
Public Class uecGruppi
    Implements Valvano.ICustomComboCtrl

    ''' <summary>
    ''' Stays -1 until a data row is clicked, so a host reading SelectedText before any click gets
    ''' "-1".
    ''' </summary>
    Private mintSelectedID As Integer = -1
    Private mintArchivio As Integer = -1

    Public Sub New(ByVal vintArchivio As Integer)
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        mintArchivio = vintArchivio
    End Sub

    Private Sub dgvGruppi_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGruppi.CellClick
        ' RowIndex is -1 for the column header, which has no row to read.
        If e.RowIndex < 0 Then Exit Sub
        mintSelectedID = checkInt(dgvGruppi.Rows(e.RowIndex).Cells(0).Value)
        RaiseEvent Close(True)
    End Sub

    Private Sub dgvGruppi_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvGruppi.MouseMove
        Dim hitTestInformation As DataGridView.HitTestInfo

        hitTestInformation = dgvGruppi.HitTest(e.X, e.Y)

        ' Negative indexes mean the pointer is over a header or empty grid space, where no row can
        ' be selected.
        If (hitTestInformation.ColumnIndex >= 0) AndAlso (hitTestInformation.RowIndex >= 0) Then
            If dgvGruppi.Rows(hitTestInformation.RowIndex).Selected = False Then
                dgvGruppi.Rows(hitTestInformation.RowIndex).Selected = True
            End If
        End If
    End Sub

#Region "ICustomComboCtrl"
    Public Event Close(ByVal blnIsSelectionChanged As Boolean) Implements Valvano.ICustomComboCtrl.Close

    Public Property SelectedText() As String Implements Valvano.ICustomComboCtrl.SelectedText
        Get
            ' The Integer is converted implicitly to String, so ID 12 comes back as "12"; the
            ' setter discards any value assigned.
            Return mintSelectedID
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property SelectedValue() As Object Implements Valvano.ICustomComboCtrl.SelectedValue
        Get
            ' Always Nothing, and the setter ignores assignments, so hosts must rely on
            ' SelectedText.
            Return Nothing
        End Get
        Set(ByVal Value As Object)

        End Set
    End Property

    Public WriteOnly Property SelectionList() As Object Implements Valvano.ICustomComboCtrl.SelectionList
        Set(ByVal Value As Object)

        End Set
    End Property
#End Region

End Class
End Namespace

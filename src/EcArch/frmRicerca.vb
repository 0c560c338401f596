Namespace EcArch
''' <summary>
''' Ricerca avanzata nella finestra degli archivi: cerca un testo nelle celle visibili della griglia
''' dei gruppi (o delle ditte) dell'archivio corrente; la riga scelta viene selezionata nella griglia.
''' </summary>
Friend Class frmRicerca

#Region "Variabili"
    Private mobjViewModel As clsViewModel
    ''' <summary>
    ''' Kept parallel to lstRisultati.Items: entry i is the grid row shown as item i, which
    ''' cmdOK_Click relies on.
    ''' </summary>
    Private mlstRighe As New List(Of DataGridViewRow)
#End Region

    Public Sub New(ByVal vobjViewModel As clsViewModel)
        InitializeComponent()
        mobjViewModel = vobjViewModel
    End Sub

    Private ReadOnly Property Griglia() As DataGridView
        Get
            ' Archive 0 searches the company window's grid; any other archive searches the main
            ' window's grid.
            If mobjViewModel.CurrentArchive = 0 Then Return mobjViewModel.FormDitte.dgvGruppi
            Return mobjViewModel.FormPrincipale.dgvGruppi
        End Get
    End Property

    Private Sub cmdCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerca.Click
        lstRisultati.Items.Clear()
        mlstRighe.Clear()
        ' A blank search clears the previous results and stops.
        If txtTesto.Text.Trim.Length = 0 Then Exit Sub
        For Each objRiga As DataGridViewRow In Griglia.Rows
            Dim lstCelle As New List(Of String)
            For Each objCella As DataGridViewCell In objRiga.Cells
                ' Only visible cells count, using their displayed text, so the match follows what
                ' the user sees.
                If objCella.Visible Then lstCelle.Add(checkString(objCella.FormattedValue))
            Next
            Dim strRiga As String = String.Join(" | ", lstCelle.ToArray)
            ' Case-insensitive containment under the current culture.
            If strRiga.IndexOf(txtTesto.Text.Trim, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                mlstRighe.Add(objRiga)
                lstRisultati.Items.Add(strRiga)
            End If
        Next
        If lstRisultati.Items.Count > 0 Then lstRisultati.SelectedIndex = 0
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lstRisultati.DoubleClick
        If lstRisultati.SelectedIndex < 0 Then Exit Sub
        ' SelectedIndex is also the index into mlstRighe.
        Dim objRiga As DataGridViewRow = mlstRighe(lstRisultati.SelectedIndex)
        For Each objCella As DataGridViewCell In objRiga.Cells
            If objCella.Visible Then
                ' The first visible cell becomes current, because WinForms refuses an invisible
                ' cell as CurrentCell.
                Griglia.CurrentCell = objCella
                Exit For
            End If
        Next
        ' Scrolls the grid so the chosen row is at the top.
        Griglia.FirstDisplayedScrollingRowIndex = objRiga.Index
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace

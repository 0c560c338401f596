' Shows a tree whose selection switches the archive shown by the shared clsViewModel and renames
' the first data tab to match. Expanding a root node collapses the other roots and raises
' NodeExpanded.
Imports Valvano.EcDitte

Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)>
Friend Class frmTree
    Inherits ECTemplate.ECMDIChild
    Private mclsViewModel As clsViewModel

    Public Sub New(ByRef rclsViewModel As clsViewModel)
        ' Chiamata richiesta da Progettazione
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione
        ' successive alla chiamata a InitializeComponent().
        mclsViewModel = rclsViewModel

        ' Leaves only tab 0, whose caption AfterSelect updates; this needs at least two pages at
        ' construction.
        tctPagDati.TabPages.RemoveAt(1)
    End Sub

    Private Sub tvwAlbero_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwAlbero.AfterExpand
        Dim objCurNode As TreeNode

        For Each objCurNode In tvwAlbero.Nodes
            ' Only expanding a root collapses the other top-level nodes; deeper expansions leave
            ' the tree unchanged.
            If e.Node.Level = 0 AndAlso Not objCurNode Is e.Node Then objCurNode.Collapse()
        Next objCurNode

        RaiseEvent NodeExpanded(Me, e)
    End Sub

    Public Event NodeExpanded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    Private Sub tvwAlbero_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwAlbero.AfterSelect
        Dim objCurNode As TreeNode
        Dim intIDDitta As Integer

        objCurNode = e.Node

        ' Root names encode two numbers: a root named "1207" gives 1207 Mod 100 = 7 and 1207 \ 100
        ' = 12. For other levels, CambiaArchivio is not called and intIDDitta stays 0.
        Select Case objCurNode.Level
            Case 0
                mclsViewModel.CambiaArchivio(CInt(objCurNode.Name) Mod 100, -1, -1)
                intIDDitta = CInt(objCurNode.Name) Mod 100

            Case 1, 2
                ' A level-2 node's root is its grandparent, so both levels decode the same root
                ' name, while the third argument is the selected node's own name.
                Dim objRadice As TreeNode = If(objCurNode.Level = 2, objCurNode.Parent.Parent, objCurNode.Parent)
                mclsViewModel.CambiaArchivio(CInt(objRadice.Name) Mod 100, CInt(objRadice.Name) \ 100, CInt(objCurNode.Name))
                intIDDitta = CInt(objRadice.Name) Mod 100
        End Select

        ' The value 23 chooses the strStratigrafia caption; all other values, including 0, get
        ' strImmagine.
        If intIDDitta = 23 Then
            tctPagDati.TabPages(0).Text = My.Resources.strStratigrafia
        Else
            tctPagDati.TabPages(0).Text = My.Resources.strImmagine
        End If

        ' Gives focus back to the tree after the tab caption changes.
        tvwAlbero.Select()
    End Sub

End Class
End Namespace

Namespace EcArch
''' <summary>
''' Testo delle note di un gruppo o di un elemento, modificabile se l'archivio non è in sola lettura.
''' </summary>
Public Class frmNote

    Public Sub New(ByVal vstrNote As String, ByVal vblnReadOnly As Boolean)
        InitializeComponent()
        rtbNote.Text = vstrNote
        rtbNote.ReadOnly = vblnReadOnly
        cmdAnnulla.Visible = Not vblnReadOnly
    End Sub

End Class
End Namespace

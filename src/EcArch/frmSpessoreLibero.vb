Namespace EcArch
''' <summary>
''' Spessore libero di un isolante (serie senza elenco di spessori), in mm.
''' </summary>
Public Class frmSpessoreLibero

    Public Sub New(ByVal vintSpessore As Integer)
        InitializeComponent()
        nudSpessore.Value = Math.Min(Math.Max(vintSpessore, 0), CInt(nudSpessore.Maximum))
    End Sub

    Public ReadOnly Property Spessore() As Integer
        Get
            Return CInt(nudSpessore.Value)
        End Get
    End Property

End Class
End Namespace

' Hosts the archive documents in a dock panel and keeps the shared view model in step with
' whichever document the user brings to the front. Each document's Tag holds an archive type as a
' number, which is converted and handed to the view model.
Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
Friend Class frmContainer
    Inherits ECTemplate.ECMDIChild


#Region " Proprietà private"
    Private mclsViewModel As clsViewModel
#End Region

#Region "Costruttore"

    Public Sub New(ByRef rclsViewModel As clsViewModel)
        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.mclsViewModel = rclsViewModel
    End Sub

#End Region

    Private Sub EcDockPanel1_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EcDockPanel1.ActiveDocumentChanged
        ' Skips the update whenever the panel or its active document is Nothing, so the view model
        ' is only switched for a real document.
        If (Not (EcDockPanel1) Is Nothing) Then
            If (Not (EcDockPanel1.ActiveDocument) Is Nothing) Then
                mclsViewModel.CambiaTipoVisualizzato(CType(CInt(CType(EcDockPanel1.ActiveDocument, ECTemplate.ECMDIChild).Tag), Valvano.EcDitte.eArcType), False)
            End If
        End If
    End Sub
End Class
End Namespace

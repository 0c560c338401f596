Namespace EcArch

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ctlLayersCOM
        Inherits System.Windows.Forms.UserControl

        'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Richiesto da Progettazione Windows Form
        Private components As System.ComponentModel.IContainer

        'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
        'Può essere modificata in Progettazione Windows Form.  
        'Non modificarla mediante l'editor del codice.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlLayersCOM))
            Me.uecLayers = New Valvano.ctlEcLayers
            Me.SuspendLayout()
            '
            'uecLayers
            '
            resources.ApplyResources(Me.uecLayers, "uecLayers")
            Me.uecLayers.ImageMargin = 25.0!
            Me.uecLayers.MaxSpessoreTotale = 500.0!
            Me.uecLayers.Name = "uecLayers"
            '
            'ctlLayersCOM
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.uecLayers)
            Me.Name = "ctlLayersCOM"
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents uecLayers As Valvano.ctlEcLayers

    End Class

End Namespace

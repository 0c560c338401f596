Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTree
    Inherits ECTemplate.ECMDIChild

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante Progettazione codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTree))
        Me.tvwAlbero = New System.Windows.Forms.TreeView
        Me.tctPagDati = New System.Windows.Forms.TabControl
        Me.objPageImmagine = New System.Windows.Forms.TabPage
        Me.uecLayers = New Valvano.ctlEcLayers
        Me.objDatiTecnici = New System.Windows.Forms.TabPage
        Me.tctPagDati.SuspendLayout()
        Me.objPageImmagine.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvwAlbero
        '
        resources.ApplyResources(Me.tvwAlbero, "tvwAlbero")
        Me.tvwAlbero.HideSelection = False
        Me.tvwAlbero.Name = "tvwAlbero"
        '
        'tctPagDati
        '
        resources.ApplyResources(Me.tctPagDati, "tctPagDati")
        Me.tctPagDati.Controls.Add(Me.objPageImmagine)
        Me.tctPagDati.Controls.Add(Me.objDatiTecnici)
        Me.tctPagDati.Name = "tctPagDati"
        Me.tctPagDati.SelectedIndex = 0
        '
        'objPageImmagine
        '
        resources.ApplyResources(Me.objPageImmagine, "objPageImmagine")
        Me.objPageImmagine.Controls.Add(Me.uecLayers)
        Me.objPageImmagine.Name = "objPageImmagine"
        Me.objPageImmagine.UseVisualStyleBackColor = True
        '
        'uecLayers
        '
        resources.ApplyResources(Me.uecLayers, "uecLayers")
        Me.uecLayers.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.eLayersDrawFill
        Me.uecLayers.ImageMargin = 25.0!
        Me.uecLayers.MaxSpessoreTotale = 500.0!
        Me.uecLayers.Name = "uecLayers"
        '
        'objDatiTecnici
        '
        resources.ApplyResources(Me.objDatiTecnici, "objDatiTecnici")
        Me.objDatiTecnici.Name = "objDatiTecnici"
        Me.objDatiTecnici.UseVisualStyleBackColor = True
        '
        'frmTree
        '
        resources.ApplyResources(Me, "$this")
        Me.AllowEndUserDocking = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CloseButton = False
        Me.Controls.Add(Me.tctPagDati)
        Me.Controls.Add(Me.tvwAlbero)
        Me.DockAreas = CType(((((ECDocking.DockAreas.DockLeft Or ECDocking.DockAreas.DockRight) _
                    Or ECDocking.DockAreas.DockTop) _
                    Or ECDocking.DockAreas.DockBottom) _
                    Or ECDocking.DockAreas.Document), ECDocking.DockAreas)
        Me.Name = "frmTree"
        Me.ShowButtons = False
        Me.tctPagDati.ResumeLayout(False)
        Me.objPageImmagine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvwAlbero As System.Windows.Forms.TreeView
    Friend WithEvents tctPagDati As System.Windows.Forms.TabControl
    Friend WithEvents objPageImmagine As System.Windows.Forms.TabPage
    Friend WithEvents objDatiTecnici As System.Windows.Forms.TabPage
    Friend WithEvents uecLayers As Valvano.ctlEcLayers

End Class
End Namespace

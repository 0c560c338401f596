Namespace EcArch
<System.Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
Partial Friend Class frmContainer
#Region "Metodi generati da Progettazione Windows Form"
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContainer))
        Me.EcDockPanel1 = New ECTemplate.ECDockPanel()
        Me.SuspendLayout()
        '
        'EcDockPanel1
        '
        resources.ApplyResources(Me.EcDockPanel1, "EcDockPanel1")
        Me.EcDockPanel1.ActiveAutoHideContent = Nothing
        Me.EcDockPanel1.AllowEndUserDocking = False
        Me.EcDockPanel1.AllowEndUserNestedDocking = False
        Me.EcDockPanel1.DocumentLogo = Nothing
        Me.EcDockPanel1.DocumentStyle = ECDocking.DocumentStyle.DockingWindow
        Me.EcDockPanel1.Name = "EcDockPanel1"
        Me.EcDockPanel1.TabBackgroundColor = System.Drawing.SystemColors.Control
        Me.EcDockPanel1.TabBackgroundOpacity = CType(255, Byte)
        Me.EcDockPanel1.TabStripBackColor = System.Drawing.SystemColors.ControlLight
        Me.EcDockPanel1.TabStripTextColor = System.Drawing.SystemColors.ControlDarkDark
        '
        'frmContainer
        '
        resources.ApplyResources(Me, "$this")
        Me.AllowEndUserDocking = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CloseButton = False
        Me.Controls.Add(Me.EcDockPanel1)
        Me.DockAreas = CType(((((ECDocking.DockAreas.DockLeft Or ECDocking.DockAreas.DockRight) _
            Or ECDocking.DockAreas.DockTop) _
            Or ECDocking.DockAreas.DockBottom) _
            Or ECDocking.DockAreas.Document), ECDocking.DockAreas)
        Me.Name = "frmContainer"
        Me.ShowButtons = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EcDockPanel1 As ECTemplate.ECDockPanel

#End Region
End Class
End Namespace

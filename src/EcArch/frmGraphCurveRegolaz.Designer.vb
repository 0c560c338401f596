Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraphCurveRegolaz
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.zgcCurve = New ZedGraph.ZedGraphControl()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.zgcCurve.Bounds = New Rectangle(0, 0, 560, 380)
        Me.zgcCurve.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.zgcCurve.Name = "zgcCurve"
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Bounds = New Rectangle(470, 388, 80, 26)
        Me.cmdOK.Anchor = CType(10, System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New Size(560, 422)
        Me.Controls.Add(Me.zgcCurve)
        Me.Controls.Add(Me.cmdOK)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmGraphCurveRegolaz"
        Me.Text = "Curve di regolazione"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents zgcCurve As ZedGraph.ZedGraphControl
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace

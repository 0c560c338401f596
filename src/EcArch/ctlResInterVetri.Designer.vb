Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlResInterVetri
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlResInterVetri))
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.label = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb00 = New System.Windows.Forms.Label
        Me.lb01 = New System.Windows.Forms.Label
        Me.lb02 = New System.Windows.Forms.Label
        Me.lb03 = New System.Windows.Forms.Label
        Me.lb10 = New System.Windows.Forms.Label
        Me.lb20 = New System.Windows.Forms.Label
        Me.lb21 = New System.Windows.Forms.Label
        Me.lb30 = New System.Windows.Forms.Label
        Me.lb31 = New System.Windows.Forms.Label
        Me.lb40 = New System.Windows.Forms.Label
        Me.lb41 = New System.Windows.Forms.Label
        Me.lb11 = New System.Windows.Forms.Label
        Me.lb12 = New System.Windows.Forms.Label
        Me.lb13 = New System.Windows.Forms.Label
        Me.lb22 = New System.Windows.Forms.Label
        Me.lb23 = New System.Windows.Forms.Label
        Me.lb32 = New System.Windows.Forms.Label
        Me.lb33 = New System.Windows.Forms.Label
        Me.lb42 = New System.Windows.Forms.Label
        Me.lb43 = New System.Windows.Forms.Label
        Me.lb04 = New System.Windows.Forms.Label
        Me.lb14 = New System.Windows.Forms.Label
        Me.lb24 = New System.Windows.Forms.Label
        Me.lb44 = New System.Windows.Forms.Label
        Me.lb34 = New System.Windows.Forms.Label
        Me.tableMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tableMain
        '
        resources.ApplyResources(Me.tableMain, "tableMain")
        Me.tableMain.Controls.Add(Me.Label1, 0, 0)
        Me.tableMain.Controls.Add(Me.Label9, 1, 2)
        Me.tableMain.Controls.Add(Me.Label2, 0, 1)
        Me.tableMain.Controls.Add(Me.Label3, 1, 1)
        Me.tableMain.Controls.Add(Me.Label12, 5, 2)
        Me.tableMain.Controls.Add(Me.Label4, 2, 3)
        Me.tableMain.Controls.Add(Me.Label10, 3, 3)
        Me.tableMain.Controls.Add(Me.label, 4, 3)
        Me.tableMain.Controls.Add(Me.Label23, 0, 4)
        Me.tableMain.Controls.Add(Me.Label5, 0, 5)
        Me.tableMain.Controls.Add(Me.Label6, 0, 6)
        Me.tableMain.Controls.Add(Me.Label13, 0, 7)
        Me.tableMain.Controls.Add(Me.Label14, 0, 8)
        Me.tableMain.Controls.Add(Me.Label7, 1, 3)
        Me.tableMain.Controls.Add(Me.lb00, 1, 4)
        Me.tableMain.Controls.Add(Me.lb01, 2, 4)
        Me.tableMain.Controls.Add(Me.lb02, 3, 4)
        Me.tableMain.Controls.Add(Me.lb03, 4, 4)
        Me.tableMain.Controls.Add(Me.lb10, 1, 5)
        Me.tableMain.Controls.Add(Me.lb20, 1, 6)
        Me.tableMain.Controls.Add(Me.lb21, 2, 6)
        Me.tableMain.Controls.Add(Me.lb30, 1, 7)
        Me.tableMain.Controls.Add(Me.lb31, 2, 7)
        Me.tableMain.Controls.Add(Me.lb40, 1, 8)
        Me.tableMain.Controls.Add(Me.lb41, 2, 8)
        Me.tableMain.Controls.Add(Me.lb11, 2, 5)
        Me.tableMain.Controls.Add(Me.lb12, 3, 5)
        Me.tableMain.Controls.Add(Me.lb13, 4, 5)
        Me.tableMain.Controls.Add(Me.lb22, 3, 6)
        Me.tableMain.Controls.Add(Me.lb23, 4, 6)
        Me.tableMain.Controls.Add(Me.lb32, 3, 7)
        Me.tableMain.Controls.Add(Me.lb33, 4, 7)
        Me.tableMain.Controls.Add(Me.lb42, 3, 8)
        Me.tableMain.Controls.Add(Me.lb43, 4, 8)
        Me.tableMain.Controls.Add(Me.lb04, 5, 4)
        Me.tableMain.Controls.Add(Me.lb14, 5, 5)
        Me.tableMain.Controls.Add(Me.lb24, 5, 6)
        Me.tableMain.Controls.Add(Me.lb44, 5, 8)
        Me.tableMain.Controls.Add(Me.lb34, 5, 7)
        Me.tableMain.Name = "tableMain"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.tableMain.SetColumnSpan(Me.Label1, 6)
        Me.Label1.Name = "Label1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.tableMain.SetColumnSpan(Me.Label9, 4)
        Me.Label9.Name = "Label9"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.tableMain.SetRowSpan(Me.Label2, 3)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.tableMain.SetColumnSpan(Me.Label3, 5)
        Me.Label3.Name = "Label3"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.tableMain.SetRowSpan(Me.Label12, 2)
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'label
        '
        resources.ApplyResources(Me.label, "label")
        Me.label.Name = "label"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lb00
        '
        resources.ApplyResources(Me.lb00, "lb00")
        Me.lb00.BackColor = System.Drawing.SystemColors.Window
        Me.lb00.Name = "lb00"
        '
        'lb01
        '
        resources.ApplyResources(Me.lb01, "lb01")
        Me.lb01.BackColor = System.Drawing.SystemColors.Window
        Me.lb01.Name = "lb01"
        '
        'lb02
        '
        resources.ApplyResources(Me.lb02, "lb02")
        Me.lb02.BackColor = System.Drawing.SystemColors.Window
        Me.lb02.Name = "lb02"
        '
        'lb03
        '
        resources.ApplyResources(Me.lb03, "lb03")
        Me.lb03.BackColor = System.Drawing.SystemColors.Window
        Me.lb03.Name = "lb03"
        '
        'lb10
        '
        resources.ApplyResources(Me.lb10, "lb10")
        Me.lb10.BackColor = System.Drawing.SystemColors.Window
        Me.lb10.Name = "lb10"
        '
        'lb20
        '
        resources.ApplyResources(Me.lb20, "lb20")
        Me.lb20.BackColor = System.Drawing.SystemColors.Window
        Me.lb20.Name = "lb20"
        '
        'lb21
        '
        resources.ApplyResources(Me.lb21, "lb21")
        Me.lb21.BackColor = System.Drawing.SystemColors.Window
        Me.lb21.Name = "lb21"
        '
        'lb30
        '
        resources.ApplyResources(Me.lb30, "lb30")
        Me.lb30.BackColor = System.Drawing.SystemColors.Window
        Me.lb30.Name = "lb30"
        '
        'lb31
        '
        resources.ApplyResources(Me.lb31, "lb31")
        Me.lb31.BackColor = System.Drawing.SystemColors.Window
        Me.lb31.Name = "lb31"
        '
        'lb40
        '
        resources.ApplyResources(Me.lb40, "lb40")
        Me.lb40.BackColor = System.Drawing.SystemColors.Window
        Me.lb40.Name = "lb40"
        '
        'lb41
        '
        resources.ApplyResources(Me.lb41, "lb41")
        Me.lb41.BackColor = System.Drawing.SystemColors.Window
        Me.lb41.Name = "lb41"
        '
        'lb11
        '
        resources.ApplyResources(Me.lb11, "lb11")
        Me.lb11.BackColor = System.Drawing.SystemColors.Window
        Me.lb11.Name = "lb11"
        '
        'lb12
        '
        resources.ApplyResources(Me.lb12, "lb12")
        Me.lb12.BackColor = System.Drawing.SystemColors.Window
        Me.lb12.Name = "lb12"
        '
        'lb13
        '
        resources.ApplyResources(Me.lb13, "lb13")
        Me.lb13.BackColor = System.Drawing.SystemColors.Window
        Me.lb13.Name = "lb13"
        '
        'lb22
        '
        resources.ApplyResources(Me.lb22, "lb22")
        Me.lb22.BackColor = System.Drawing.SystemColors.Window
        Me.lb22.Name = "lb22"
        '
        'lb23
        '
        resources.ApplyResources(Me.lb23, "lb23")
        Me.lb23.BackColor = System.Drawing.SystemColors.Window
        Me.lb23.Name = "lb23"
        '
        'lb32
        '
        resources.ApplyResources(Me.lb32, "lb32")
        Me.lb32.BackColor = System.Drawing.SystemColors.Window
        Me.lb32.Name = "lb32"
        '
        'lb33
        '
        resources.ApplyResources(Me.lb33, "lb33")
        Me.lb33.BackColor = System.Drawing.SystemColors.Window
        Me.lb33.Name = "lb33"
        '
        'lb42
        '
        resources.ApplyResources(Me.lb42, "lb42")
        Me.lb42.BackColor = System.Drawing.SystemColors.Window
        Me.lb42.Name = "lb42"
        '
        'lb43
        '
        resources.ApplyResources(Me.lb43, "lb43")
        Me.lb43.BackColor = System.Drawing.SystemColors.Window
        Me.lb43.Name = "lb43"
        '
        'lb04
        '
        resources.ApplyResources(Me.lb04, "lb04")
        Me.lb04.BackColor = System.Drawing.SystemColors.Window
        Me.lb04.Name = "lb04"
        '
        'lb14
        '
        resources.ApplyResources(Me.lb14, "lb14")
        Me.lb14.BackColor = System.Drawing.SystemColors.Window
        Me.lb14.Name = "lb14"
        '
        'lb24
        '
        resources.ApplyResources(Me.lb24, "lb24")
        Me.lb24.BackColor = System.Drawing.SystemColors.Window
        Me.lb24.Name = "lb24"
        '
        'lb44
        '
        resources.ApplyResources(Me.lb44, "lb44")
        Me.lb44.BackColor = System.Drawing.SystemColors.Window
        Me.lb44.Name = "lb44"
        '
        'lb34
        '
        resources.ApplyResources(Me.lb34, "lb34")
        Me.lb34.BackColor = System.Drawing.SystemColors.Window
        Me.lb34.Name = "lb34"
        '
        'ctlResInterVetri
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tableMain)
        Me.Name = "ctlResInterVetri"
        Me.tableMain.ResumeLayout(False)
        Me.tableMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lb14 As System.Windows.Forms.Label
    Friend WithEvents lb24 As System.Windows.Forms.Label
    Friend WithEvents lb00 As System.Windows.Forms.Label
    Friend WithEvents lb10 As System.Windows.Forms.Label
    Friend WithEvents lb20 As System.Windows.Forms.Label
    Friend WithEvents lb30 As System.Windows.Forms.Label
    Friend WithEvents lb40 As System.Windows.Forms.Label
    Friend WithEvents lb11 As System.Windows.Forms.Label
    Friend WithEvents lb23 As System.Windows.Forms.Label
    Friend WithEvents lb22 As System.Windows.Forms.Label
    Friend WithEvents lb42 As System.Windows.Forms.Label
    Friend WithEvents lb43 As System.Windows.Forms.Label
    Friend WithEvents lb01 As System.Windows.Forms.Label
    Friend WithEvents lb02 As System.Windows.Forms.Label
    Friend WithEvents lb21 As System.Windows.Forms.Label
    Friend WithEvents lb31 As System.Windows.Forms.Label
    Friend WithEvents lb41 As System.Windows.Forms.Label
    Friend WithEvents lb12 As System.Windows.Forms.Label
    Friend WithEvents lb13 As System.Windows.Forms.Label
    Friend WithEvents lb32 As System.Windows.Forms.Label
    Friend WithEvents lb33 As System.Windows.Forms.Label
    Friend WithEvents lb04 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents label As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb03 As System.Windows.Forms.Label
    Friend WithEvents lb44 As System.Windows.Forms.Label
    Friend WithEvents lb34 As System.Windows.Forms.Label

End Class
End Namespace

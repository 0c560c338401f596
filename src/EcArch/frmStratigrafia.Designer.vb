Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStratigrafia
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStratigrafia))
        Me.tableMain = New System.Windows.Forms.TableLayoutPanel
        Me.grbStratigrafia = New System.Windows.Forms.GroupBox
        Me.ctlStratigrafia = New EcArch.clsCtlStratigrafia
        Me.rdbStratigrafia = New System.Windows.Forms.RadioButton
        Me.grbDati = New System.Windows.Forms.GroupBox
        Me.tableDati = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.uecDatiSpessore = New Valvano.uecText
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.uecTrasmittanza = New Valvano.uecText
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.uecPermeanza = New Valvano.uecText
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.uecMassaSup = New Valvano.uecText
        Me.Label8 = New System.Windows.Forms.Label
        Me.rdbDati = New System.Windows.Forms.RadioButton
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tableMain.SuspendLayout()
        Me.grbStratigrafia.SuspendLayout()
        Me.grbDati.SuspendLayout()
        Me.tableDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'tableMain
        '
        resources.ApplyResources(Me.tableMain, "tableMain")
        Me.tableMain.Controls.Add(Me.grbStratigrafia, 0, 0)
        Me.tableMain.Controls.Add(Me.grbDati, 0, 1)
        Me.tableMain.Controls.Add(Me.OK_Button, 1, 2)
        Me.tableMain.Controls.Add(Me.Cancel_Button, 2, 2)
        Me.tableMain.Name = "tableMain"
        '
        'grbStratigrafia
        '
        resources.ApplyResources(Me.grbStratigrafia, "grbStratigrafia")
        Me.tableMain.SetColumnSpan(Me.grbStratigrafia, 3)
        Me.grbStratigrafia.Controls.Add(Me.ctlStratigrafia)
        Me.grbStratigrafia.Controls.Add(Me.rdbStratigrafia)
        Me.grbStratigrafia.Name = "grbStratigrafia"
        Me.grbStratigrafia.TabStop = False
        '
        'ctlStratigrafia
        '
        resources.ApplyResources(Me.ctlStratigrafia, "ctlStratigrafia")
        Me.ctlStratigrafia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlStratigrafia.DrawMode = Valvano.ctlEcLayers.eLayersDrawMode.LmBeam
        Me.ctlStratigrafia.HeatFlow = Valvano.Stratigrafia.CalcoliStratigrafia.eHeatFlow.NonSpecificato
        Me.ctlStratigrafia.Name = "ctlStratigrafia"
        Me.ctlStratigrafia.TipoStruttura = Valvano.Stratigrafia.CalcoliStratigrafia.eTipoElem.NessunoSpecificato
        '
        'rdbStratigrafia
        '
        resources.ApplyResources(Me.rdbStratigrafia, "rdbStratigrafia")
        Me.rdbStratigrafia.Checked = True
        Me.rdbStratigrafia.Name = "rdbStratigrafia"
        Me.rdbStratigrafia.TabStop = True
        Me.rdbStratigrafia.UseVisualStyleBackColor = True
        '
        'grbDati
        '
        resources.ApplyResources(Me.grbDati, "grbDati")
        Me.tableMain.SetColumnSpan(Me.grbDati, 3)
        Me.grbDati.Controls.Add(Me.tableDati)
        Me.grbDati.Controls.Add(Me.rdbDati)
        Me.grbDati.Name = "grbDati"
        Me.grbDati.TabStop = False
        '
        'tableDati
        '
        resources.ApplyResources(Me.tableDati, "tableDati")
        Me.tableDati.Controls.Add(Me.Label1, 0, 0)
        Me.tableDati.Controls.Add(Me.uecDatiSpessore, 1, 0)
        Me.tableDati.Controls.Add(Me.Label5, 2, 0)
        Me.tableDati.Controls.Add(Me.Label2, 4, 0)
        Me.tableDati.Controls.Add(Me.uecTrasmittanza, 5, 0)
        Me.tableDati.Controls.Add(Me.Label7, 6, 0)
        Me.tableDati.Controls.Add(Me.Label4, 4, 1)
        Me.tableDati.Controls.Add(Me.uecPermeanza, 5, 1)
        Me.tableDati.Controls.Add(Me.Label6, 6, 1)
        Me.tableDati.Controls.Add(Me.Label3, 0, 1)
        Me.tableDati.Controls.Add(Me.uecMassaSup, 1, 1)
        Me.tableDati.Controls.Add(Me.Label8, 2, 1)
        Me.tableDati.Name = "tableDati"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uecDatiSpessore
        '
        resources.ApplyResources(Me.uecDatiSpessore, "uecDatiSpessore")
        Me.uecDatiSpessore.Alarm = False
        Me.uecDatiSpessore.AutoSizeMode = False
        Me.uecDatiSpessore.BackColor = System.Drawing.SystemColors.Window
        Me.uecDatiSpessore.BorderColor = System.Drawing.Color.Black
        Me.uecDatiSpessore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uecDatiSpessore.ComboSql = Nothing
        Me.uecDatiSpessore.CommandType = Valvano.uecText.eCmdType.NoSql
        Me.uecDatiSpessore.ControlType = Valvano.uecText.eTxtType.Str
        Me.uecDatiSpessore.CustomComboCtrl = Nothing
        Me.uecDatiSpessore.DisplayValue = Nothing
        Me.uecDatiSpessore.DroppedDown = False
        Me.uecDatiSpessore.HighLightedBorderColor = System.Drawing.Color.Black
        Me.uecDatiSpessore.Image = Nothing
        Me.uecDatiSpessore.MaxDropDownItems = 1
        Me.uecDatiSpessore.MaxLength = 32767
        Me.uecDatiSpessore.MaxValue = 0!
        Me.uecDatiSpessore.MinValue = 0!
        Me.uecDatiSpessore.Name = "uecDatiSpessore"
        Me.uecDatiSpessore.ReadOnly = False
        Me.uecDatiSpessore.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.uecDatiSpessore.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.uecDatiSpessore.ReadWrite = True
        Me.uecDatiSpessore.SelectedIndex = -1
        Me.uecDatiSpessore.SelectedValue = Nothing
        Me.uecDatiSpessore.SelectionStart = 0
        Me.uecDatiSpessore.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.uecDatiSpessore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uecDatiSpessore.TextD = 0
        Me.uecDatiSpessore.TextFormat = "0.00"
        Me.uecDatiSpessore.TextL = 0
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'uecTrasmittanza
        '
        resources.ApplyResources(Me.uecTrasmittanza, "uecTrasmittanza")
        Me.uecTrasmittanza.Alarm = False
        Me.uecTrasmittanza.AutoSizeMode = False
        Me.uecTrasmittanza.BackColor = System.Drawing.SystemColors.Window
        Me.uecTrasmittanza.BorderColor = System.Drawing.Color.Black
        Me.uecTrasmittanza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uecTrasmittanza.ComboSql = Nothing
        Me.uecTrasmittanza.CommandType = Valvano.uecText.eCmdType.NoSql
        Me.uecTrasmittanza.ControlType = Valvano.uecText.eTxtType.Str
        Me.uecTrasmittanza.CustomComboCtrl = Nothing
        Me.uecTrasmittanza.DisplayValue = Nothing
        Me.uecTrasmittanza.DroppedDown = False
        Me.uecTrasmittanza.HighLightedBorderColor = System.Drawing.Color.Black
        Me.uecTrasmittanza.Image = Nothing
        Me.uecTrasmittanza.MaxDropDownItems = 1
        Me.uecTrasmittanza.MaxLength = 32767
        Me.uecTrasmittanza.MaxValue = 0!
        Me.uecTrasmittanza.MinValue = 0!
        Me.uecTrasmittanza.Name = "uecTrasmittanza"
        Me.uecTrasmittanza.ReadOnly = False
        Me.uecTrasmittanza.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.uecTrasmittanza.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.uecTrasmittanza.ReadWrite = True
        Me.uecTrasmittanza.SelectedIndex = -1
        Me.uecTrasmittanza.SelectedValue = Nothing
        Me.uecTrasmittanza.SelectionStart = 0
        Me.uecTrasmittanza.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.uecTrasmittanza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uecTrasmittanza.TextD = 0
        Me.uecTrasmittanza.TextFormat = "0.000"
        Me.uecTrasmittanza.TextL = 0
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'uecPermeanza
        '
        resources.ApplyResources(Me.uecPermeanza, "uecPermeanza")
        Me.uecPermeanza.Alarm = False
        Me.uecPermeanza.AutoSizeMode = False
        Me.uecPermeanza.BackColor = System.Drawing.SystemColors.Window
        Me.uecPermeanza.BorderColor = System.Drawing.Color.Black
        Me.uecPermeanza.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uecPermeanza.ComboSql = Nothing
        Me.uecPermeanza.CommandType = Valvano.uecText.eCmdType.NoSql
        Me.uecPermeanza.ControlType = Valvano.uecText.eTxtType.Str
        Me.uecPermeanza.CustomComboCtrl = Nothing
        Me.uecPermeanza.DisplayValue = Nothing
        Me.uecPermeanza.DroppedDown = False
        Me.uecPermeanza.HighLightedBorderColor = System.Drawing.Color.Black
        Me.uecPermeanza.Image = Nothing
        Me.uecPermeanza.MaxDropDownItems = 1
        Me.uecPermeanza.MaxLength = 32767
        Me.uecPermeanza.MaxValue = 0!
        Me.uecPermeanza.MinValue = 0!
        Me.uecPermeanza.Name = "uecPermeanza"
        Me.uecPermeanza.ReadOnly = False
        Me.uecPermeanza.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.uecPermeanza.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.uecPermeanza.ReadWrite = True
        Me.uecPermeanza.SelectedIndex = -1
        Me.uecPermeanza.SelectedValue = Nothing
        Me.uecPermeanza.SelectionStart = 0
        Me.uecPermeanza.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.uecPermeanza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uecPermeanza.TextD = 0
        Me.uecPermeanza.TextFormat = "0.000"
        Me.uecPermeanza.TextL = 0
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'uecMassaSup
        '
        resources.ApplyResources(Me.uecMassaSup, "uecMassaSup")
        Me.uecMassaSup.Alarm = False
        Me.uecMassaSup.AutoSizeMode = False
        Me.uecMassaSup.BackColor = System.Drawing.SystemColors.Window
        Me.uecMassaSup.BorderColor = System.Drawing.Color.Black
        Me.uecMassaSup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uecMassaSup.ComboSql = Nothing
        Me.uecMassaSup.CommandType = Valvano.uecText.eCmdType.NoSql
        Me.uecMassaSup.ControlType = Valvano.uecText.eTxtType.Str
        Me.uecMassaSup.CustomComboCtrl = Nothing
        Me.uecMassaSup.DisplayValue = Nothing
        Me.uecMassaSup.DroppedDown = False
        Me.uecMassaSup.HighLightedBorderColor = System.Drawing.Color.Black
        Me.uecMassaSup.Image = Nothing
        Me.uecMassaSup.MaxDropDownItems = 1
        Me.uecMassaSup.MaxLength = 32767
        Me.uecMassaSup.MaxValue = 0!
        Me.uecMassaSup.MinValue = 0!
        Me.uecMassaSup.Name = "uecMassaSup"
        Me.uecMassaSup.ReadOnly = False
        Me.uecMassaSup.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.uecMassaSup.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.uecMassaSup.ReadWrite = True
        Me.uecMassaSup.SelectedIndex = -1
        Me.uecMassaSup.SelectedValue = Nothing
        Me.uecMassaSup.SelectionStart = 0
        Me.uecMassaSup.SubstCR = Valvano.uecText.eSubstCR.Spaces
        Me.uecMassaSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.uecMassaSup.TextD = 0
        Me.uecMassaSup.TextFormat = "0.00"
        Me.uecMassaSup.TextL = 0
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'rdbDati
        '
        resources.ApplyResources(Me.rdbDati, "rdbDati")
        Me.rdbDati.Name = "rdbDati"
        Me.rdbDati.TabStop = True
        Me.rdbDati.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'frmStratigrafia
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tableMain)
        Me.Name = "frmStratigrafia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tableMain.ResumeLayout(False)
        Me.grbStratigrafia.ResumeLayout(False)
        Me.grbStratigrafia.PerformLayout()
        Me.grbDati.ResumeLayout(False)
        Me.grbDati.PerformLayout()
        Me.tableDati.ResumeLayout(False)
        Me.tableDati.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tableMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grbStratigrafia As System.Windows.Forms.GroupBox
    Friend WithEvents rdbStratigrafia As System.Windows.Forms.RadioButton
    Friend WithEvents grbDati As System.Windows.Forms.GroupBox
    Friend WithEvents rdbDati As System.Windows.Forms.RadioButton
    Friend WithEvents tableDati As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents uecDatiSpessore As Valvano.uecText
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents uecMassaSup As Valvano.uecText
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents uecTrasmittanza As Valvano.uecText
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents uecPermeanza As Valvano.uecText
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ctlStratigrafia As EcArch.clsCtlStratigrafia
End Class
End Namespace

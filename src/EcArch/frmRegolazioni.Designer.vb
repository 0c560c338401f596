Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegolazioni
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegolazioni))
        Me.RibbonPanel1 = New EcRibbonStyle.RibbonPanel()
        Me.cmdChiudi = New System.Windows.Forms.Button()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescrizione = New Valvano.uecText()
        Me.grdRegolazione = New Valvano.ECGrid.UecDataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdElimina = New System.Windows.Forms.Button()
        Me.cmdAggiungi = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtKvValvAperta = New Valvano.uecText()
        Me.cmdMostraCurve = New System.Windows.Forms.Button()
        Me.RibbonPanel1.SuspendLayout()
        Me.tblMain.SuspendLayout()
        CType(Me.grdRegolazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.BaseColorOn = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.RibbonPanel1.Caption = ""
        Me.RibbonPanel1.Controls.Add(Me.cmdChiudi)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.ExternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.RibbonPanel1.InternalEllipsedColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.RibbonPanel1.LowerBottomColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.LowerTopColor = System.Drawing.Color.Empty
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Opacity = 255
        Me.RibbonPanel1.ShowEllipsed = True
        Me.RibbonPanel1.Speed = 8
        '
        'cmdChiudi
        '
        resources.ApplyResources(Me.cmdChiudi, "cmdChiudi")
        Me.cmdChiudi.CausesValidation = False
        Me.cmdChiudi.Name = "cmdChiudi"
        '
        'tblMain
        '
        resources.ApplyResources(Me.tblMain, "tblMain")
        Me.tblMain.Controls.Add(Me.txtDescrizione, 0, 0)
        Me.tblMain.Controls.Add(Me.grdRegolazione, 0, 1)
        Me.tblMain.Controls.Add(Me.TableLayoutPanel1, 0, 2)
        Me.tblMain.Controls.Add(Me.Panel1, 0, 3)
        Me.tblMain.Name = "tblMain"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Alarm = False
        Me.txtDescrizione.AutoSizeMode = False
        Me.txtDescrizione.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescrizione.BorderColor = System.Drawing.Color.Black
        Me.txtDescrizione.ComboSql = Nothing
        Me.txtDescrizione.CommandType = Valvano.uecText.eCmdType.NormalText
        Me.txtDescrizione.ControlType = Valvano.uecText.eTxtType.Text
        Me.txtDescrizione.CustomComboCtrl = Nothing
        Me.txtDescrizione.DisplayValue = Nothing
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.DroppedDown = False
        Me.txtDescrizione.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtDescrizione.Image = Nothing
        Me.txtDescrizione.MaxDropDownItems = 1
        Me.txtDescrizione.MaxLength = 32767
        Me.txtDescrizione.MaxValue = 0!
        Me.txtDescrizione.MinValue = 0!
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.ReadOnly = True
        Me.txtDescrizione.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtDescrizione.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrizione.ReadWrite = False
        Me.txtDescrizione.SelectedIndex = -1
        Me.txtDescrizione.SelectedValue = Nothing
        Me.txtDescrizione.SelectionStart = 0
        Me.txtDescrizione.SubstCR = Valvano.uecText.eSubstCR.CRLF
        Me.txtDescrizione.TabStop = False
        Me.txtDescrizione.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDescrizione.TextD = 0.0R
        Me.txtDescrizione.TextFormat = ""
        Me.txtDescrizione.TextL = 0
        '
        'grdRegolazione
        '
        Me.grdRegolazione.AllowDrag = False
        Me.grdRegolazione.AllowReorder = False
        Me.grdRegolazione.AllowUserToAddRows = False
        Me.grdRegolazione.AllowUserToDeleteRows = False
        Me.grdRegolazione.AllowUserToResizeColumns = False
        Me.grdRegolazione.AllowUserToResizeRows = False
        Me.grdRegolazione.AutoEdit = True
        Me.grdRegolazione.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.grdRegolazione, "grdRegolazione")
        Me.grdRegolazione.GrayOnDisable = True
        Me.grdRegolazione.IniName = ""
        Me.grdRegolazione.IniSection = ""
        Me.grdRegolazione.MultiSelect = False
        Me.grdRegolazione.Name = "grdRegolazione"
        Me.grdRegolazione.PaintOnlySelected = True
        Me.grdRegolazione.RowHeadersVisible = False
        Me.grdRegolazione.RowsHeaderColumn = CType(resources.GetObject("grdRegolazione.RowsHeaderColumn"), System.Collections.Generic.List(Of String))
        Me.grdRegolazione.RowsHeaderColumnImage = CType(resources.GetObject("grdRegolazione.RowsHeaderColumnImage"), System.Collections.Generic.List(Of System.Drawing.Image))
        Me.grdRegolazione.RowsHeaderColumnTip = CType(resources.GetObject("grdRegolazione.RowsHeaderColumnTip"), System.Collections.Generic.List(Of String))
        Me.grdRegolazione.RowsHeaderImageAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdRegolazione.RowsHeaderTextAlign = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.grdRegolazione.SaveColumnsWidth = False
        Me.grdRegolazione.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.cmdElimina, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAggiungi, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'cmdElimina
        '
        resources.ApplyResources(Me.cmdElimina, "cmdElimina")
        Me.cmdElimina.Image = My.Resources.Resources.EliminaDato
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.UseVisualStyleBackColor = True
        '
        'cmdAggiungi
        '
        resources.ApplyResources(Me.cmdAggiungi, "cmdAggiungi")
        Me.cmdAggiungi.Image = My.Resources.Resources.NuovoDato
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtKvValvAperta)
        Me.Panel1.Controls.Add(Me.cmdMostraCurve)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtKvValvAperta
        '
        Me.txtKvValvAperta.Alarm = False
        Me.txtKvValvAperta.AutoSizeMode = False
        Me.txtKvValvAperta.BackColor = System.Drawing.SystemColors.Window
        Me.txtKvValvAperta.BorderColor = System.Drawing.Color.Black
        Me.txtKvValvAperta.ComboSql = Nothing
        Me.txtKvValvAperta.CommandType = Valvano.uecText.eCmdType.NormalText
        Me.txtKvValvAperta.ControlType = Valvano.uecText.eTxtType.real
        Me.txtKvValvAperta.CustomComboCtrl = Nothing
        Me.txtKvValvAperta.DisplayValue = Nothing
        Me.txtKvValvAperta.DroppedDown = False
        Me.txtKvValvAperta.HighLightedBorderColor = System.Drawing.Color.Black
        Me.txtKvValvAperta.Image = Nothing
        resources.ApplyResources(Me.txtKvValvAperta, "txtKvValvAperta")
        Me.txtKvValvAperta.MaxDropDownItems = 1
        Me.txtKvValvAperta.MaxLength = 32767
        Me.txtKvValvAperta.MaxValue = 0!
        Me.txtKvValvAperta.MinValue = 0!
        Me.txtKvValvAperta.Name = "txtKvValvAperta"
        Me.txtKvValvAperta.ReadOnly = True
        Me.txtKvValvAperta.ReadOnlyBackColor = System.Drawing.Color.LemonChiffon
        Me.txtKvValvAperta.ReadOnlyForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKvValvAperta.ReadWrite = False
        Me.txtKvValvAperta.SelectedIndex = -1
        Me.txtKvValvAperta.SelectedValue = Nothing
        Me.txtKvValvAperta.SelectionStart = 0
        Me.txtKvValvAperta.SubstCR = Valvano.uecText.eSubstCR.CRLF
        Me.txtKvValvAperta.TabStop = False
        Me.txtKvValvAperta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKvValvAperta.TextD = 0.0R
        Me.txtKvValvAperta.TextFormat = "0.0000"
        Me.txtKvValvAperta.TextL = 0
        '
        'cmdMostraCurve
        '
        resources.ApplyResources(Me.cmdMostraCurve, "cmdMostraCurve")
        Me.cmdMostraCurve.Image = My.Resources.Resources.RegolazCurve
        Me.cmdMostraCurve.Name = "cmdMostraCurve"
        Me.cmdMostraCurve.UseVisualStyleBackColor = True
        '
        'frmRegolazioni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.RibbonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegolazioni"
        Me.ShowInTaskbar = False
        Me.RibbonPanel1.ResumeLayout(False)
        Me.tblMain.ResumeLayout(False)
        CType(Me.grdRegolazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdChiudi As System.Windows.Forms.Button
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDescrizione As Valvano.uecText
    Friend WithEvents grdRegolazione As Valvano.ECGrid.UecDataGridView
    Friend WithEvents cmdAggiungi As System.Windows.Forms.Button
    Friend WithEvents cmdElimina As System.Windows.Forms.Button
    Friend WithEvents cmdMostraCurve As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKvValvAperta As Valvano.uecText
End Class
End Namespace

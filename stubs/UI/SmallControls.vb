' Stand-in for the small controls of the outside control library: Valvano.ctlEcCheckBox,
' Valvano.ctlEcStandardTooltip, Valvano.ctlKTelaio and Valvano.ECBalloon. Written from the callers.
Imports System.ComponentModel

Namespace Valvano

    ''' <summary>
    ''' A check box that asks before its state changes: ValidateCheckChanging is raised before every
    ''' change (a click or Checked set from code); setting e.Cancel keeps the state.
    ''' </summary>
    Public Class ctlEcCheckBox
        Inherits CheckBox

        Public Event ValidateCheckChanging(ByVal sender As Object, ByVal e As CancelEventArgs)

        Public Sub New()
            MyBase.AutoCheck = False
        End Sub

        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(ByVal value As Boolean)
                If value = MyBase.Checked Then Return
                Dim e As New CancelEventArgs()
                RaiseEvent ValidateCheckChanging(Me, e)
                If Not e.Cancel Then MyBase.Checked = value
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            Me.Checked = Not MyBase.Checked
            MyBase.OnClick(e)
        End Sub

    End Class

    ''' <summary>The standard tool tip of the library: a plain ToolTip.</summary>
    Public Class ctlEcStandardTooltip
        Inherits ToolTip

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal vobjContainer As IContainer)
            MyBase.New(vobjContainer)
        End Sub

    End Class

    ''' <summary>
    ''' The drop-down of the frame transmittance box (uecText.CustomComboCtrl): the user types a
    ''' value and confirms it with OK.
    ''' </summary>
    Public Class ctlKTelaio
        Inherits UserControl
        Implements ICustomComboCtrl

        Private ReadOnly mnud As New NumericUpDown()
        Private ReadOnly mbtnOK As New Button()

        Public Event Close(ByVal e As Boolean) Implements ICustomComboCtrl.Close

        Public Sub New()
            mnud.DecimalPlaces = 2
            mnud.Increment = 0.1D
            mnud.Maximum = 10
            mnud.Location = New Point(4, 6)
            mnud.Width = 80
            mbtnOK.Text = "OK"
            mbtnOK.Location = New Point(90, 4)
            mbtnOK.Width = 50
            AddHandler mbtnOK.Click, Sub(s As Object, e As EventArgs) RaiseEvent Close(True)
            Me.Controls.Add(mnud)
            Me.Controls.Add(mbtnOK)
            Me.Size = New Size(146, 34)
        End Sub

        Public Property SelectedText As String Implements ICustomComboCtrl.SelectedText
            Get
                Return mnud.Value.ToString()
            End Get
            Set(ByVal value As String)
                Dim dec As Decimal
                If Decimal.TryParse(value, dec) Then SelectedValue = dec
            End Set
        End Property

        Public Property SelectedValue As Object Implements ICustomComboCtrl.SelectedValue
            Get
                Return CDbl(mnud.Value)
            End Get
            Set(ByVal value As Object)
                If value IsNot Nothing AndAlso IsNumeric(value) Then mnud.Value = Math.Min(mnud.Maximum, Math.Max(mnud.Minimum, Convert.ToDecimal(value)))
            End Set
        End Property

        Public WriteOnly Property SelectionList As Object Implements ICustomComboCtrl.SelectionList
            Set(ByVal value As Object)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A balloon that shows a picture while the mouse is over a picture box (SetBalloon).
    ''' </summary>
    Public Class ECBalloon
        Inherits Form

        Private ReadOnly mpic As New PictureBox()
        Private ReadOnly mdicImages As New Dictionary(Of Control, Bitmap)

        ''' <summary>True: square corners (the stand-in always draws a plain rectangle).</summary>
        Public Property SquareBallon As Boolean

        Public Sub New()
            Me.FormBorderStyle = FormBorderStyle.None
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.Manual
            Me.TopMost = True
            Me.BackColor = SystemColors.Info
            Me.Padding = New Padding(4)
            mpic.Dock = DockStyle.Fill
            mpic.SizeMode = PictureBoxSizeMode.Zoom
            Me.Controls.Add(mpic)
        End Sub

        ''' <summary>Shows vbmp in the balloon while the mouse is over vpic.</summary>
        Public Sub SetBalloon(ByVal vpic As PictureBox, ByVal vbmp As Bitmap)
            If vpic Is Nothing Then Return
            If Not mdicImages.ContainsKey(vpic) Then
                AddHandler vpic.MouseEnter, AddressOf Target_MouseEnter
                AddHandler vpic.MouseLeave, AddressOf Target_MouseLeave
            End If
            mdicImages(vpic) = vbmp
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Private Sub Target_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctl As Control = DirectCast(sender, Control)
            Dim bmp As Bitmap = mdicImages(ctl)
            If bmp Is Nothing Then Return
            mpic.Image = bmp
            Me.ClientSize = New Size(Math.Min(bmp.Width, 600) + 8, Math.Min(bmp.Height, 450) + 8)
            Me.Location = ctl.PointToScreen(New Point(ctl.Width, ctl.Height))
            Me.Show()
        End Sub

        Private Sub Target_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            Me.Hide()
        End Sub

    End Class

End Namespace

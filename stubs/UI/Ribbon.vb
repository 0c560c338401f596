' Stand-in for the outside "Office ribbon" control library (declared in System.Windows.Forms, as the
' designer code names it): Ribbon, RibbonTab, RibbonPanel, RibbonButton, RibbonCheckBox, the
' quick access bar and the orb drop-down, shown as a row of tab headers over the panels of the
' active tab, each panel a captioned group of real buttons. Also EcRibbonStyle.RibbonPanel, the
' captioned panel of the dialogs. Written from the callers in src/.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms

    ''' <summary>
    ''' Models tabs of captioned panels of items, plus a quick access bar, and shows them as
    ''' WinForms buttons and check boxes built from that model. Changing an element's text,
    ''' visibility, enabled state, image or a RibbonCollection calls Changed, which follows Parent
    ''' links to RibbonRoot and asks the Ribbon to Rebuild; that queues one RebuildNow through
    ''' BeginInvoke once the handle exists, and OnHandleCreated does the first build. Each rebuild
    ''' disposes all shown controls and makes new ones, so ItemControl and Bounds hold only until
    ''' the next. EcRibbonStyle.RibbonPanel paints a caption and border on a panel.
    ''' </summary>
    Public Enum RibbonButtonStyle
        Normal = 0
        DropDown = 1
        SplitDropDown = 2
    End Enum

    Public Enum RibbonElementSizeMode
        None = 0
        Large = 1
        CompactText = 2
    End Enum

    Public Enum RibbonOrbStyle
        Office_2007 = 0
        Xp = 1
    End Enum

    Public Enum RibbonTheme
        Normal = 0
    End Enum

    ''' <summary>A collection that tells its ribbon to redraw when it changes.</summary>
    Public Class RibbonCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly mobjOwner As RibbonElement

        Friend Sub New(ByVal vobjOwner As RibbonElement)
            mobjOwner = vobjOwner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            Dim el As RibbonElement = TryCast(item, RibbonElement)
            If el IsNot Nothing Then el.Parent = mobjOwner
            mobjOwner.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            mobjOwner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mobjOwner.Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item)
            Dim el As RibbonElement = TryCast(item, RibbonElement)
            If el IsNot Nothing Then el.Parent = mobjOwner
            mobjOwner.Changed()
        End Sub
    End Class

    ''' <summary>Common part of tabs, panels and items: text, visibility, enabled state and the ribbon they are in.</summary>
    Public MustInherit Class RibbonElement
        Inherits Component

        Private mstrText As String = String.Empty
        Private mblnVisible As Boolean = True
        Private mblnEnabled As Boolean = True
        Friend Parent As RibbonElement

        Public Property Text As String
            Get
                Return mstrText
            End Get
            Set(ByVal value As String)
                mstrText = If(value, String.Empty)
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(ByVal value As Boolean)
                mblnVisible = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mblnEnabled
            End Get
            Set(ByVal value As Boolean)
                mblnEnabled = value
                Changed()
            End Set
        End Property

        Public Property Tag As Object
        Public Property ToolTip As String = String.Empty
        Public Property ToolTipImage As Image

        Friend Overridable ReadOnly Property OwnerRibbon As Ribbon
            Get
                If Parent Is Nothing Then Return Nothing
                Return Parent.OwnerRibbon
            End Get
        End Property

        Friend Overridable Sub Changed()
            Dim rb As Ribbon = OwnerRibbon
            If rb IsNot Nothing Then rb.Rebuild()
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonElement

        Private ReadOnly mcolPanels As RibbonCollection(Of RibbonPanel)

        Public Sub New()
            mcolPanels = New RibbonCollection(Of RibbonPanel)(Me)
        End Sub

        Public ReadOnly Property Panels As RibbonCollection(Of RibbonPanel)
            Get
                Return mcolPanels
            End Get
        End Property
    End Class

    ''' <summary>A captioned group of items (Text is the caption).</summary>
    Public Class RibbonPanel
        Inherits RibbonElement

        Private ReadOnly mcolItems As RibbonCollection(Of RibbonItem)

        Public Sub New()
            mcolItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub

        Public Property ButtonMoreVisible As Boolean = True

        Public ReadOnly Property Items As RibbonCollection(Of RibbonItem)
            Get
                Return mcolItems
            End Get
        End Property
    End Class

    ''' <summary>An item of a panel or of the quick access bar, shown as a button.</summary>
    Public MustInherit Class RibbonItem
        Inherits RibbonElement

        Private mimgLarge As Image
        Private mimgSmall As Image
        Friend ItemControl As Control

        Public Property MaxSizeMode As RibbonElementSizeMode = RibbonElementSizeMode.None
        Public Property MinimumSize As Size

        Public Property Image As Image
            Get
                Return mimgLarge
            End Get
            Set(ByVal value As Image)
                mimgLarge = value
                Changed()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return mimgSmall
            End Get
            Set(ByVal value As Image)
                mimgSmall = value
                Changed()
            End Set
        End Property

        ''' <summary>Where the item is, in the ribbon's client coordinates (empty while not shown).</summary>
        Public ReadOnly Property Bounds As Rectangle
            Get
                Dim rb As Ribbon = OwnerRibbon
                If ItemControl Is Nothing OrElse rb Is Nothing OrElse Not ItemControl.IsHandleCreated OrElse Not ItemControl.Visible Then Return Rectangle.Empty
                Return New Rectangle(rb.PointToClient(ItemControl.Parent.PointToScreen(ItemControl.Location)), ItemControl.Size)
            End Get
        End Property

        Friend MustOverride Function BuildControl(ByVal vblnSmall As Boolean) As Control
    End Class

    ''' <summary>
    ''' A button: a click raises Click; DropDown style raises DropDownShowing instead;
    ''' SplitDropDown has a small arrow part beside it that raises DropDownShowing.
    ''' </summary>
    Public Class RibbonButton
        Inherits RibbonItem

        Public Event Click(ByVal sender As Object, ByVal e As EventArgs)
        Public Event DropDownShowing(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Style As RibbonButtonStyle = RibbonButtonStyle.Normal

        Friend Sub PerformClick()
            If Enabled AndAlso Visible Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Sub PerformDropDown()
            If Enabled AndAlso Visible Then RaiseEvent DropDownShowing(Me, EventArgs.Empty)
        End Sub

        Friend Overrides Function BuildControl(ByVal vblnSmall As Boolean) As Control
            Dim btn As New Button()
            btn.FlatStyle = FlatStyle.Flat
            btn.FlatAppearance.BorderColor = SystemColors.ControlDark
            btn.Enabled = Enabled
            btn.Margin = New Padding(2)
            btn.Text = Text
            Dim img As Image = If(vblnSmall, If(SmallImage, Image), If(Image, SmallImage))
            Dim intSide As Integer = If(vblnSmall, 16, 32)
            If img IsNot Nothing Then btn.Image = New Bitmap(img, intSide, intSide)
            If vblnSmall Then
                btn.TextImageRelation = TextImageRelation.ImageBeforeText
                btn.AutoSize = True
                btn.MinimumSize = New Size(24, 24)
            Else
                btn.TextImageRelation = TextImageRelation.ImageAboveText
                btn.Size = New Size(Math.Max(64, Math.Max(MinimumSize.Width, TextRenderer.MeasureText(Text, btn.Font).Width + 12)), 70)
            End If
            If Style = RibbonButtonStyle.DropDown Then
                btn.Text &= " " & ChrW(&H25BE)
                AddHandler btn.Click, Sub(s As Object, e As EventArgs) PerformDropDown()
                Return btn
            End If
            AddHandler btn.Click, Sub(s As Object, e As EventArgs) PerformClick()
            If Style <> RibbonButtonStyle.SplitDropDown Then Return btn
            Dim pnl As New FlowLayoutPanel()
            pnl.FlowDirection = FlowDirection.LeftToRight
            pnl.WrapContents = False
            pnl.AutoSize = True
            pnl.Margin = Padding.Empty
            pnl.Padding = Padding.Empty
            Dim arrow As New Button()
            arrow.FlatStyle = FlatStyle.Flat
            arrow.FlatAppearance.BorderColor = SystemColors.ControlDark
            arrow.Text = ChrW(&H25BE)
            arrow.Enabled = Enabled
            arrow.Margin = New Padding(0, 2, 2, 2)
            arrow.Size = New Size(16, btn.Height)
            AddHandler arrow.Click, Sub(s As Object, e As EventArgs) PerformDropDown()
            btn.Margin = New Padding(2, 2, 0, 2)
            pnl.Controls.Add(btn)
            pnl.Controls.Add(arrow)
            Return pnl
        End Function
    End Class

    ''' <summary>A check box; a change of Checked raises CheckBoxCheckChanged.</summary>
    Public Class RibbonCheckBox
        Inherits RibbonItem

        Private mblnChecked As Boolean

        Public Event CheckBoxCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Checked As Boolean
            Get
                Return mblnChecked
            End Get
            Set(ByVal value As Boolean)
                If value = mblnChecked Then Return
                mblnChecked = value
                Dim chk As CheckBox = TryCast(ItemControl, CheckBox)
                If chk IsNot Nothing AndAlso chk.Checked <> value Then chk.Checked = value
                RaiseEvent CheckBoxCheckChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Overrides Function BuildControl(ByVal vblnSmall As Boolean) As Control
            Dim chk As New CheckBox()
            chk.Text = Text
            chk.AutoSize = True
            chk.Checked = mblnChecked
            chk.Enabled = Enabled
            chk.Margin = New Padding(4, 8, 4, 2)
            AddHandler chk.CheckedChanged, Sub(s As Object, e As EventArgs) Me.Checked = DirectCast(s, CheckBox).Checked
            Return chk
        End Function
    End Class

    ''' <summary>The quick access bar: small buttons at the right of the tab headers.</summary>
    Public Class RibbonQuickAccessToolbar
        Inherits RibbonElement

        Private ReadOnly mcolItems As RibbonCollection(Of RibbonItem)

        Friend Sub New(ByVal vobjOwner As Ribbon)
            Parent = vobjOwner.Root
            mcolItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub

        Public Property DropDownButtonVisible As Boolean = True

        Public ReadOnly Property Items As RibbonCollection(Of RibbonItem)
            Get
                Return mcolItems
            End Get
        End Property
    End Class

    ''' <summary>The menu of the orb (not shown while OrbVisible is False).</summary>
    Public Class RibbonOrbDropDown
        Inherits Control

        Public Property BorderRoundness As Integer
    End Class

    ''' <summary>The root element that links tabs and the quick access bar to the ribbon control.</summary>
    Friend Class RibbonRoot
        Inherits RibbonElement

        Private ReadOnly mobjRibbon As Ribbon

        Friend Sub New(ByVal vobjRibbon As Ribbon)
            mobjRibbon = vobjRibbon
        End Sub

        Friend Overrides ReadOnly Property OwnerRibbon As Ribbon
            Get
                Return mobjRibbon
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The ribbon: a row of tab headers (visible tabs) with the quick access buttons at its right,
    ''' and under it the panels of ActiveTab; a click on a header makes its tab active.
    ''' </summary>
    Public Class Ribbon
        Inherits Control

        Friend ReadOnly Root As RibbonRoot
        Private ReadOnly mcolTabs As RibbonCollection(Of RibbonTab)
        Private ReadOnly mobjQuick As RibbonQuickAccessToolbar
        Private ReadOnly mobjOrb As New RibbonOrbDropDown()
        Private ReadOnly mpnlHeader As New FlowLayoutPanel()
        Private ReadOnly mpnlQuick As New FlowLayoutPanel()
        Private ReadOnly mpnlBody As New FlowLayoutPanel()
        Private mobjActive As RibbonTab
        Private mblnMinimized As Boolean
        Private mintSuspend As Integer
        Private mblnPending As Boolean

        Public Sub New()
            Root = New RibbonRoot(Me)
            mcolTabs = New RibbonCollection(Of RibbonTab)(Root)
            mobjQuick = New RibbonQuickAccessToolbar(Me)
            mpnlQuick.Dock = DockStyle.Right
            mpnlQuick.AutoSize = True
            mpnlQuick.WrapContents = False
            mpnlHeader.Dock = DockStyle.Top
            mpnlHeader.Height = 28
            mpnlHeader.WrapContents = False
            mpnlHeader.BackColor = SystemColors.ControlLight
            mpnlBody.Dock = DockStyle.Fill
            mpnlBody.WrapContents = False
            mpnlBody.Padding = New Padding(2)
            Me.Controls.Add(mpnlBody)
            Me.Controls.Add(mpnlQuick)
            Me.Controls.Add(mpnlHeader)
            Me.Dock = DockStyle.Top
            Me.Height = 128
            Me.BackColor = SystemColors.Control
        End Sub

#Region "Designer properties"
        Public Property OrbImage As Image
        Public Property OrbStyle As RibbonOrbStyle
        Public Property OrbVisible As Boolean = True
        Public Property RibbonTabFont As Font
        Public Property TabsMargin As Padding
        Public Property ThemeColor As RibbonTheme

        Public ReadOnly Property OrbDropDown As RibbonOrbDropDown
            Get
                Return mobjOrb
            End Get
        End Property

        Public ReadOnly Property QuickAcessToolbar As RibbonQuickAccessToolbar
            Get
                Return mobjQuick
            End Get
        End Property
#End Region

        Public ReadOnly Property Tabs As RibbonCollection(Of RibbonTab)
            Get
                Return mcolTabs
            End Get
        End Property

        ''' <summary>When True only the tab headers are shown.</summary>
        Public Property Minimized As Boolean
            Get
                Return mblnMinimized
            End Get
            Set(ByVal value As Boolean)
                mblnMinimized = value
                Rebuild()
            End Set
        End Property

        ''' <summary>The tab whose panels are shown (the first visible tab when none was chosen).</summary>
        Public Property ActiveTab As RibbonTab
            Get
                Return mobjActive
            End Get
            Set(ByVal value As RibbonTab)
                mobjActive = value
                Rebuild()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            RebuildNow()
        End Sub

        ''' <summary>Asks for the headers and panels to be built again (once, when the window is idle).</summary>
        Friend Sub Rebuild()
            If mblnPending OrElse Not Me.IsHandleCreated OrElse Me.IsDisposed Then Return
            mblnPending = True
            Me.BeginInvoke(New MethodInvoker(AddressOf RebuildNow))
        End Sub

        ''' <summary>Builds the headers and the active tab's panels again from the model.</summary>
        Private Sub RebuildNow()
            mblnPending = False
            If mintSuspend > 0 OrElse Not Me.IsHandleCreated OrElse Me.IsDisposed Then Return
            mintSuspend += 1
            Try
                If mobjActive Is Nothing OrElse Not mobjActive.Visible OrElse Not mcolTabs.Contains(mobjActive) Then
                    mobjActive = Nothing
                    For Each tb As RibbonTab In mcolTabs
                        If tb.Visible Then
                            mobjActive = tb
                            Exit For
                        End If
                    Next
                End If
                Me.SuspendLayout()
                ClearControls(mpnlHeader)
                ClearControls(mpnlQuick)
                ClearControls(mpnlBody)
                Dim fntTab As Font = If(RibbonTabFont, Me.Font)
                For Each tb As RibbonTab In mcolTabs
                    If Not tb.Visible Then Continue For
                    Dim btn As New Button()
                    btn.FlatStyle = FlatStyle.Flat
                    btn.FlatAppearance.BorderSize = If(tb Is mobjActive, 1, 0)
                    btn.AutoSize = True
                    btn.Margin = New Padding(2, 2, 0, 0)
                    btn.Text = tb.Text
                    btn.Font = New Font(fntTab, If(tb Is mobjActive, FontStyle.Bold, FontStyle.Regular))
                    btn.BackColor = If(tb Is mobjActive, SystemColors.Control, mpnlHeader.BackColor)
                    btn.Tag = tb
                    AddHandler btn.Click, Sub(s As Object, ev As EventArgs) Me.ActiveTab = DirectCast(DirectCast(s, Control).Tag, RibbonTab)
                    mpnlHeader.Controls.Add(btn)
                Next
                For Each it As RibbonItem In mobjQuick.Items
                    If Not it.Visible Then Continue For
                    it.ItemControl = it.BuildControl(True)
                    mpnlQuick.Controls.Add(it.ItemControl)
                Next
                mpnlBody.Visible = Not mblnMinimized
                If mobjActive IsNot Nothing AndAlso Not mblnMinimized Then
                    For Each pn As RibbonPanel In mobjActive.Panels
                        If pn.Visible Then mpnlBody.Controls.Add(CreatePanel(pn))
                    Next
                End If
                Me.ResumeLayout(True)
            Finally
                mintSuspend -= 1
            End Try
        End Sub

        Private Shared Sub ClearControls(ByVal vctl As Control)
            For Each ctl As Control In New List(Of Control)(vctl.Controls.Cast(Of Control)())
                vctl.Controls.Remove(ctl)
                ctl.Dispose()
            Next
        End Sub

        Private Function CreatePanel(ByVal vpn As RibbonPanel) As Control
            Dim grp As New Panel()
            grp.BorderStyle = BorderStyle.FixedSingle
            grp.Margin = New Padding(2)
            grp.Enabled = vpn.Enabled
            Dim lbl As New Label()
            lbl.Text = vpn.Text
            lbl.Dock = DockStyle.Bottom
            lbl.Height = 16
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.BackColor = SystemColors.ControlLight
            Dim flow As New FlowLayoutPanel()
            flow.Dock = DockStyle.Fill
            flow.WrapContents = False
            flow.Padding = New Padding(1)
            Dim intWidth As Integer = 4
            For Each it As RibbonItem In vpn.Items
                it.ItemControl = Nothing
                If Not it.Visible Then Continue For
                it.ItemControl = it.BuildControl(False)
                flow.Controls.Add(it.ItemControl)
                intWidth += it.ItemControl.PreferredSize.Width + it.ItemControl.Margin.Horizontal
            Next
            grp.Controls.Add(flow)
            grp.Controls.Add(lbl)
            grp.Size = New Size(Math.Max(intWidth, TextRenderer.MeasureText(vpn.Text, lbl.Font).Width + 12), Math.Max(60, mpnlBody.ClientSize.Height - 6))
            Return grp
        End Function

    End Class

End Namespace

Namespace EcRibbonStyle

    ''' <summary>A panel with a caption at its top and a flat background of BaseColor.</summary>
    Public Class RibbonPanel
        Inherits Panel

        Private mstrCaption As String = String.Empty
        Private mcolBase As Color = SystemColors.Control

        Public Sub New()
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
        End Sub

        Public Property BaseColorOn As Color
        Public Property ExternalEllipsedColor As Color
        Public Property InternalEllipsedColor As Color
        Public Property LowerBottomColor As Color
        Public Property LowerTopColor As Color
        Public Property Opacity As Integer = 255
        Public Property ShowEllipsed As Boolean
        Public Property Speed As Integer

        Public Property BaseColor As Color
            Get
                Return mcolBase
            End Get
            Set(ByVal value As Color)
                mcolBase = value
                Me.BackColor = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return mstrCaption
            End Get
            Set(ByVal value As String)
                mstrCaption = If(value, String.Empty)
                Me.Padding = New Padding(0, If(mstrCaption.Length > 0, Me.Font.Height + 4, 0), 0, 0)
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mstrCaption.Length > 0 Then
                TextRenderer.DrawText(e.Graphics, mstrCaption, Me.Font, New Rectangle(0, 0, Me.Width, Me.Font.Height + 4), Me.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

    End Class

End Namespace

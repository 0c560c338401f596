' Stand-in for the outside application template library ECTemplate (main window ECMDIParent2014,
' docked windows ECMDIChild in an ECDockPanel, splash windows, application layouts) and for the
' enums of its docking library ECDocking. Written from the callers in src/.
Imports System.ComponentModel

Namespace ECDocking

    <Flags()>
    Public Enum DockAreas
        Float = 1
        DockLeft = 2
        Left = 2
        DockRight = 4
        Right = 4
        DockTop = 8
        Top = 8
        DockBottom = 16
        Bottom = 16
        Document = 32
    End Enum

    Public Enum DockState
        Unknown = 0
        Document = 1
        DockLeft = 2
    End Enum

    Public Enum DocumentStyle
        DockingMdi = 0
        DockingWindow = 1
    End Enum

End Namespace

Namespace ECTemplate

    ''' <summary>The layout (brand) the application runs under.</summary>
    Public Enum eAppLayout
        eAppLayoutDefault = 0
        STR = 1
        ElsSTR = 2
        Striscia = 3
    End Enum

    Public Class ECAppManager
        ''' <summary>The product line a window belongs to.</summary>
        Public Enum eAppLine
            Archivi = 0
        End Enum
    End Class

    ''' <summary>Base of the main windows.</summary>
    Public Class ECMDIParent
        Inherits Form

        Public Enum eFormLayout
            Standard = 0
            Sgd = 1
        End Enum
    End Class

    ''' <summary>
    ''' The main window: a status bar (StatusBarText and a link StatusBarLinkText that opens
    ''' StatusBarLinkURL), default size and help (Help opens a PDF file).
    ''' </summary>
    Public Class ECMDIParent2014
        Inherits ECMDIParent

        Private ReadOnly mstsStatus As New StatusStrip()
        Private ReadOnly mlblStatus As New ToolStripStatusLabel()
        Private ReadOnly mlblLink As New ToolStripStatusLabel()
        Private mstrLinkURL As String = String.Empty

        Public Sub New()
            mlblStatus.Spring = True
            mlblStatus.TextAlign = ContentAlignment.MiddleLeft
            mlblLink.IsLink = True
            AddHandler mlblLink.Click, AddressOf Link_Click
            mstsStatus.Items.Add(mlblStatus)
            mstsStatus.Items.Add(mlblLink)
            Me.Controls.Add(mstsStatus)
        End Sub

        Public Property DefaultWidth As Integer
        Public Property DefaultHeight As Integer
        ''' <summary>When True the window position and size are kept between runs (read by the window itself).</summary>
        Public Property SavePosition As Boolean = True
        Public Property HelpFileName As String = String.Empty
        Public Property MasterFileName As String = String.Empty
        Public Property UserManualFileName As String = String.Empty
        Public Property ShowHomeWindow As Boolean

        Public Property StatusBarText As String
            Get
                Return mlblStatus.Text
            End Get
            Set(ByVal value As String)
                mlblStatus.Text = value
                mstsStatus.Refresh()
            End Set
        End Property

        Public Property StatusBarLinkText As String
            Get
                Return mlblLink.Text
            End Get
            Set(ByVal value As String)
                mlblLink.Text = value
            End Set
        End Property

        Public Property StatusBarLinkURL As String
            Get
                Return mstrLinkURL
            End Get
            Set(ByVal value As String)
                mstrLinkURL = If(value, String.Empty)
            End Set
        End Property

        Private Sub Link_Click(ByVal sender As Object, ByVal e As EventArgs)
            If mstrLinkURL.Length = 0 Then Return
            Try
                Process.Start(mstrLinkURL)
            Catch ex As Exception
                MessageBox.Show(Me, mstrLinkURL, Me.Text)
            End Try
        End Sub

        ''' <summary>Opens the help (HelpFileName) at its start.</summary>
        Public Overridable Sub Help()
            Help(String.Empty)
        End Sub

        ''' <summary>Opens the help (HelpFileName) at a topic.</summary>
        Public Overridable Sub Help(ByVal vstrTopic As String)
            Help(vstrTopic, HelpFileName)
        End Sub

        ''' <summary>Opens the PDF file vobjPdf (the topic is shown in the status bar).</summary>
        Public Sub Help(ByVal vstrTopic As String, ByVal vobjPdf As Object)
            Dim strFile As String = If(vobjPdf Is Nothing, String.Empty, vobjPdf.ToString())
            StatusBarText = vstrTopic
            Try
                If strFile.Length = 0 OrElse Not IO.File.Exists(strFile) Then Throw New IO.FileNotFoundException(strFile)
                Process.Start(strFile)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' A window shown inside an ECDockPanel (Show(panel, state)): as a document (one shown at a
    ''' time, chosen by its tab) or docked on the left. Hide and Show keep it in its panel.
    ''' </summary>
    Public Class ECMDIChild
        Inherits Form

        Private mstrTabText As String = String.Empty
        Private mobjPanel As ECDockPanel
        Private meState As ECDocking.DockState = ECDocking.DockState.Unknown
        Private mblnHidden As Boolean

        Public Property DockAreas As ECDocking.DockAreas = ECDocking.DockAreas.DockLeft Or ECDocking.DockAreas.DockRight Or ECDocking.DockAreas.DockTop Or ECDocking.DockAreas.DockBottom Or ECDocking.DockAreas.Document
        Public Property CloseButton As Boolean = True
        Public Property ShowButtons As Boolean = True
        Public Property AllowEndUserDocking As Boolean = True

        ''' <summary>The caption of the window's tab.</summary>
        Public Property TabText As String
            Get
                Return mstrTabText
            End Get
            Set(ByVal value As String)
                mstrTabText = If(value, String.Empty)
                If mobjPanel IsNot Nothing Then mobjPanel.RefreshTabs()
            End Set
        End Property

        Friend ReadOnly Property DockState As ECDocking.DockState
            Get
                Return meState
            End Get
        End Property

        ''' <summary>True after Hide, until the next Show.</summary>
        Friend ReadOnly Property IsHidden As Boolean
            Get
                Return mblnHidden
            End Get
        End Property

        ''' <summary>Places the window in the panel (as a document or on the left) and brings it forward.</summary>
        Public Overloads Sub Show(ByVal vobjPanel As ECDockPanel, ByVal veState As ECDocking.DockState)
            If vobjPanel Is Nothing Then Return
            If mobjPanel IsNot Nothing AndAlso mobjPanel IsNot vobjPanel Then mobjPanel.RemoveContent(Me)
            mobjPanel = vobjPanel
            meState = If(veState = ECDocking.DockState.Unknown, ECDocking.DockState.Document, veState)
            mblnHidden = False
            vobjPanel.AddContent(Me)
        End Sub

        ''' <summary>Shows the window in the panel where it was (as a document the first time).</summary>
        Public Overloads Sub Show(ByVal vobjPanel As ECDockPanel)
            Show(vobjPanel, If(vobjPanel Is mobjPanel, meState, ECDocking.DockState.Document))
        End Sub

        ''' <summary>In a panel: shows the window again and brings it forward; else a plain Form.Show.</summary>
        Public Overloads Sub Show()
            If mobjPanel IsNot Nothing Then
                mblnHidden = False
                mobjPanel.AddContent(Me)
            Else
                MyBase.Show()
            End If
        End Sub

        ''' <summary>
        ''' A window docked in a panel stays enabled while a modal dialog is up (as on Windows, where
        ''' only top-level windows are disabled; Mono's ShowDialog disables every open Form).
        ''' </summary>
        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            If Not Me.Enabled AndAlso Not Me.TopLevel AndAlso (Me.Parent Is Nothing OrElse Me.Parent.Enabled) Then
                Me.Enabled = True
                Return
            End If
            MyBase.OnEnabledChanged(e)
        End Sub

        ''' <summary>In a panel: hides the window and its tab (another document becomes active).</summary>
        Public Overloads Sub Hide()
            mblnHidden = True
            MyBase.Hide()
            If mobjPanel IsNot Nothing Then mobjPanel.ContentHidden(Me)
        End Sub

    End Class

    ''' <summary>
    ''' A panel holding ECMDIChild windows: documents fill it (tabs at the top choose the one shown,
    ''' ActiveDocument/ActiveDocumentChanged follow the choice) and left windows share a column on
    ''' the left with a splitter.
    ''' </summary>
    Public Class ECDockPanel
        Inherits Panel

        Public Event ActiveDocumentChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private ReadOnly mpnlLeft As New Panel()
        Private ReadOnly mstripLeft As New FlowLayoutPanel()
        Private ReadOnly mpnlLeftBody As New Panel()
        Private ReadOnly msplLeft As New Splitter()
        Private ReadOnly mpnlDoc As New Panel()
        Private ReadOnly mstripDoc As New FlowLayoutPanel()
        Private ReadOnly mpnlDocBody As New Panel()
        Private ReadOnly mlstContents As New List(Of ECMDIChild)
        Private ReadOnly mdicTabs As New Dictionary(Of ECMDIChild, Button)
        Private mobjActive As ECMDIChild
        Private mobjActiveLeft As ECMDIChild
        Private mdblLeft As Double = 0.25
        Private mblnShowTabs As Boolean = True
        Private mblnTabStrip As Boolean = True

        Public Sub New()
            mpnlDocBody.Dock = DockStyle.Fill
            mstripDoc.Dock = DockStyle.Top
            mstripDoc.AutoSize = True
            mstripDoc.WrapContents = False
            mstripDoc.BackColor = SystemColors.ControlLight
            mpnlDoc.Dock = DockStyle.Fill
            mpnlDoc.Controls.Add(mpnlDocBody)
            mpnlDoc.Controls.Add(mstripDoc)
            mpnlLeftBody.Dock = DockStyle.Fill
            mstripLeft.Dock = DockStyle.Top
            mstripLeft.AutoSize = True
            mstripLeft.WrapContents = False
            mstripLeft.BackColor = SystemColors.ControlLight
            mpnlLeft.Dock = DockStyle.Left
            mpnlLeft.Controls.Add(mpnlLeftBody)
            mpnlLeft.Controls.Add(mstripLeft)
            mpnlLeft.Visible = False
            msplLeft.Dock = DockStyle.Left
            msplLeft.Visible = False
            Me.Controls.Add(mpnlDoc)
            Me.Controls.Add(msplLeft)
            Me.Controls.Add(mpnlLeft)
            Me.Dock = DockStyle.Fill
        End Sub

#Region "Designer properties"
        Public Property ActiveAutoHideContent As Object
        Public Property AllowEndUserDocking As Boolean
        Public Property AllowEndUserNestedDocking As Boolean
        Public Property DockBottomPortion As Double = 0.25
        Public Property DockRightPortion As Double = 0.25
        Public Property DockTopPortion As Double = 0.25
        Public Property DocumentLogo As Image
        Public Property DocumentStyle As ECDocking.DocumentStyle = ECDocking.DocumentStyle.DockingWindow
        Public Property FormLayout As ECMDIParent.eFormLayout
        Public Property SplitterFixed As Boolean
        Public Property TabBackgroundColor As Color = SystemColors.Control
        Public Property TabBackgroundOpacity As Integer = 255
        Public Property TabStripTextColor As Color = SystemColors.ControlText

        ''' <summary>Width of the left column: a fraction of the panel when at most 1, else pixels.</summary>
        Public Property DockLeftPortion As Double
            Get
                Return mdblLeft
            End Get
            Set(ByVal value As Double)
                mdblLeft = value
                ApplyLeftWidth()
            End Set
        End Property

        ''' <summary>False hides the document tabs.</summary>
        Public Property ShowDocumentTabs As Boolean
            Get
                Return mblnShowTabs
            End Get
            Set(ByVal value As Boolean)
                mblnShowTabs = value
                RefreshTabs()
            End Set
        End Property

        ''' <summary>False hides the document tabs.</summary>
        Public Property TabStripVisible As Boolean
            Get
                Return mblnTabStrip
            End Get
            Set(ByVal value As Boolean)
                mblnTabStrip = value
                RefreshTabs()
            End Set
        End Property

        Public Property SplitterBackColor As Color
            Get
                Return msplLeft.BackColor
            End Get
            Set(ByVal value As Color)
                msplLeft.BackColor = value
            End Set
        End Property

        Public Property TabStripBackColor As Color
            Get
                Return mstripDoc.BackColor
            End Get
            Set(ByVal value As Color)
                mstripDoc.BackColor = value
                mstripLeft.BackColor = value
            End Set
        End Property
#End Region

        ''' <summary>The document shown (Nothing when every document is hidden).</summary>
        Public ReadOnly Property ActiveDocument As ECMDIChild
            Get
                Return mobjActive
            End Get
        End Property

        Private Sub ApplyLeftWidth()
            Dim intWidth As Integer = If(mdblLeft <= 1, CInt(Me.Width * mdblLeft), CInt(mdblLeft))
            If intWidth > 0 Then mpnlLeft.Width = intWidth
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If mdblLeft <= 1 Then ApplyLeftWidth()
        End Sub

        Friend Sub AddContent(ByVal vobjChild As ECMDIChild)
            If Not mlstContents.Contains(vobjChild) Then
                mlstContents.Add(vobjChild)
                vobjChild.TopLevel = False
                vobjChild.FormBorderStyle = FormBorderStyle.None
                vobjChild.Dock = DockStyle.Fill
                Dim btn As New Button()
                btn.FlatStyle = FlatStyle.Flat
                btn.AutoSize = True
                btn.Margin = New Padding(1, 1, 1, 0)
                btn.Tag = vobjChild
                AddHandler btn.Click, AddressOf Tab_Click
                mdicTabs(vobjChild) = btn
            End If
            Dim body As Panel = If(vobjChild.DockState = ECDocking.DockState.DockLeft, mpnlLeftBody, mpnlDocBody)
            Dim strip As FlowLayoutPanel = If(vobjChild.DockState = ECDocking.DockState.DockLeft, mstripLeft, mstripDoc)
            If vobjChild.Parent IsNot body Then
                If vobjChild.Parent IsNot Nothing Then vobjChild.Parent.Controls.Remove(vobjChild)
                body.Controls.Add(vobjChild)
            End If
            If mdicTabs(vobjChild).Parent IsNot strip Then
                If mdicTabs(vobjChild).Parent IsNot Nothing Then mdicTabs(vobjChild).Parent.Controls.Remove(mdicTabs(vobjChild))
                strip.Controls.Add(mdicTabs(vobjChild))
            End If
            vobjChild.Visible = True
            Activate(vobjChild)
        End Sub

        Friend Sub RemoveContent(ByVal vobjChild As ECMDIChild)
            mlstContents.Remove(vobjChild)
            If vobjChild.Parent IsNot Nothing Then vobjChild.Parent.Controls.Remove(vobjChild)
            If mdicTabs.ContainsKey(vobjChild) Then
                Dim btn As Button = mdicTabs(vobjChild)
                mdicTabs.Remove(vobjChild)
                If btn.Parent IsNot Nothing Then btn.Parent.Controls.Remove(btn)
                btn.Dispose()
            End If
            ContentHidden(vobjChild)
        End Sub

        Private Sub Tab_Click(ByVal sender As Object, ByVal e As EventArgs)
            Activate(DirectCast(DirectCast(sender, Control).Tag, ECMDIChild))
        End Sub

        ''' <summary>Brings a window forward; a document becomes the ActiveDocument.</summary>
        Private Sub Activate(ByVal vobjChild As ECMDIChild)
            vobjChild.BringToFront()
            If vobjChild.DockState = ECDocking.DockState.DockLeft Then
                mobjActiveLeft = vobjChild
                RefreshTabs()
            Else
                SetActive(vobjChild)
            End If
        End Sub

        Private Sub SetActive(ByVal vobjChild As ECMDIChild)
            Dim blnChanged As Boolean = vobjChild IsNot mobjActive
            mobjActive = vobjChild
            RefreshTabs()
            If blnChanged Then RaiseEvent ActiveDocumentChanged(Me, EventArgs.Empty)
        End Sub

        Private Function IsShown(ByVal vobjChild As ECMDIChild) As Boolean
            Return mlstContents.Contains(vobjChild) AndAlso Not vobjChild.IsHidden
        End Function

        ''' <summary>A hidden window hands its place to the last shown one of its area.</summary>
        Friend Sub ContentHidden(ByVal vobjChild As ECMDIChild)
            If vobjChild Is mobjActive Then
                Dim objNext As ECMDIChild = Nothing
                For Each c As ECMDIChild In mlstContents
                    If IsShown(c) AndAlso c.DockState = ECDocking.DockState.Document Then objNext = c
                Next
                If objNext IsNot Nothing Then objNext.BringToFront()
                SetActive(objNext)
            ElseIf vobjChild Is mobjActiveLeft Then
                mobjActiveLeft = Nothing
                For Each c As ECMDIChild In mlstContents
                    If IsShown(c) AndAlso c.DockState = ECDocking.DockState.DockLeft Then mobjActiveLeft = c
                Next
                If mobjActiveLeft IsNot Nothing Then mobjActiveLeft.BringToFront()
                RefreshTabs()
            Else
                RefreshTabs()
            End If
        End Sub

        ''' <summary>Updates the tab buttons of both areas (text, shown, active).</summary>
        Friend Sub RefreshTabs()
            Dim intDocs As Integer = 0
            Dim intLeft As Integer = 0
            For Each c As ECMDIChild In mlstContents
                Dim btn As Button = mdicTabs(c)
                Dim blnActive As Boolean = c Is mobjActive OrElse c Is mobjActiveLeft
                btn.Visible = IsShown(c)
                btn.Text = If(c.TabText.Length > 0, c.TabText, c.Text)
                btn.FlatAppearance.BorderSize = If(blnActive, 1, 0)
                btn.ForeColor = TabStripTextColor
                btn.BackColor = If(blnActive, TabBackgroundColor, Color.Transparent)
                If btn.Font.Bold <> blnActive Then btn.Font = New Font(Me.Font, If(blnActive, FontStyle.Bold, FontStyle.Regular))
                If IsShown(c) Then
                    If c.DockState = ECDocking.DockState.DockLeft Then intLeft += 1 Else intDocs += 1
                End If
            Next
            mstripDoc.Visible = mblnShowTabs AndAlso mblnTabStrip AndAlso intDocs > 0
            If intLeft > 0 AndAlso Not mpnlLeft.Visible Then ApplyLeftWidth()
            mpnlLeft.Visible = intLeft > 0
            msplLeft.Visible = intLeft > 0
            msplLeft.Enabled = Not SplitterFixed
        End Sub

    End Class

    ''' <summary>The splash/about window: the texts written over BGImage; a click closes it.</summary>
    Public Class ECSplash
        Inherits Form

        Public Property AppName As String = String.Empty
        Public Property AppDesc As String = String.Empty
        Public Property AppMajor As Integer
        Public Property AppMinor As Integer
        Public Property AppRevision As Integer
        Public Property CaptLic As String = String.Empty
        Public Property CodiceCliente As String = String.Empty
        Public Property IndirizzoStudio As String = String.Empty
        Public Property NomeStudio As String = String.Empty

        Public Property BGImage As Image
            Get
                Return Me.BackgroundImage
            End Get
            Set(ByVal value As Image)
                Me.BackgroundImage = value
            End Set
        End Property

        Public Sub New()
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.BackColor = Color.White
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.ClientSize = New Size(520, 300)
            Me.DoubleBuffered = True
        End Sub

        ''' <summary>The lines written on the window.</summary>
        Protected Overridable Function Lines() As List(Of String)
            Return New List(Of String) From {
                AppName,
                String.Format("{0}.{1}.{2}", AppMajor, AppMinor, AppRevision),
                AppDesc, CaptLic, NomeStudio, IndirizzoStudio, CodiceCliente}
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim y As Integer = 20
            Using fntTitle As New Font(Me.Font.FontFamily, 16, FontStyle.Bold)
                For Each str As String In Lines()
                    If String.IsNullOrEmpty(str) Then Continue For
                    Dim fnt As Font = If(y = 20, fntTitle, Me.Font)
                    TextRenderer.DrawText(e.Graphics, str, fnt, New Point(20, y), Color.Black)
                    y += fnt.Height + 8
                Next
            End Using
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Me.Close()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Me.Close()
        End Sub

    End Class

    ''' <summary>The splash window of a product line (LinkUrl is written under the texts).</summary>
    Public Class ECSplash2014
        Inherits ECSplash

        Private ReadOnly meLine As ECAppManager.eAppLine

        Public Sub New(ByVal veLine As ECAppManager.eAppLine)
            MyBase.New()
            meLine = veLine
        End Sub

        Public Property LinkUrl As String = String.Empty
        Public Property ShowUserPrefix As Boolean = True

        Protected Overrides Function Lines() As List(Of String)
            Dim lst As List(Of String) = MyBase.Lines()
            lst.Add(LinkUrl)
            Return lst
        End Function

    End Class

    ''' <summary>The splash window of the strip layout.</summary>
    Public Class ECSplashSTR
        Inherits ECSplash
    End Class

End Namespace

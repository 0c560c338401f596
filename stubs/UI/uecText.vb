' Stand-in for the outside input control library: Valvano.uecText (a text box with typed values,
' a command button and drop-down lists), Valvano.ICustomComboCtrl and Valvano.EcCtl (combo column
' descriptors). Written from the callers in src/.
Imports System.ComponentModel
Imports System.Globalization

Namespace Valvano

    ''' <summary>A control shown as the drop-down of a uecText (CustomComboCtrl).</summary>
    Public Interface ICustomComboCtrl
        Property SelectedText() As String
        Property SelectedValue() As Object
        WriteOnly Property SelectionList() As Object
        ''' <summary>Raised by the control when it is done; True when a value was chosen.</summary>
        Event Close(ByVal e As Boolean)
    End Interface

    ''' <summary>Column descriptors of the combo lists.</summary>
    Public Class EcCtl

        Public Enum eColVisible
            Hidden = 0
            Visible = 1
        End Enum

        ''' <summary>One column of a combo list: Field names the item property shown.</summary>
        Public Structure tCols
            Public Field As String
            Public Width As Integer
            Public Visible As eColVisible
            Public Caption As String
            ''' <summary>"T" text, "N" number.</summary>
            Public ColType As String
            Public ColFormat As String
        End Structure

    End Class

    ''' <summary>
    ''' Text box with typed values (TextS, TextD, TextL), an optional command button (CommandClick)
    ''' and an optional drop-down list (ComboInit) or drop-down control (CustomComboCtrl).
    ''' </summary>
    Public Class uecText
        Inherits UserControl

        ''' <summary>
        ''' What the button of the box does. The code names each kind under several spellings:
        ''' 0 none, 1 button only (the text is not typed), 2 text and button, 3 list to pick from,
        ''' 4 list with typed text, 5 up/down. DBConfig.ColType holds these numbers.
        ''' </summary>
        Public Enum eCmdType
            cmdNone = 0
            None = 0
            NoCmd = 0
            Normal = 0
            NormalText = 0
            Text = 0
            TextBox = 0
            TextCommand = 0
            Display = 0
            Non_Editing = 0
            NoSql = 0
            Inline = 0
            eCmdOptional = 0
            Edit = 0
            cmdButton = 1
            OpenDlg = 1
            eButtonImage = 1
            NoEditCommand = 1
            Programmed = 1
            itemSelect = 1
            Data = 1
            VisualizzaImpiego = 1
            cmdTextButton = 2
            Button = 2
            eButtonText = 2
            EditCommand = 2
            cmdCombo = 3
            ComboLIST = 3
            List = 3
            eOpenComboList = 3
            cmdComboText = 4
            ComboBox = 4
            eOpenCombo = 4
            Combo = 4
            Selection = 4
            ComboSql = 4
            SQL = 4
            cmdUpDown = 5
        End Enum

        ''' <summary>Kind of value typed: 0 text, 1 integer, 2 decimal number, 3 combo text. DBConfig.TxtType holds these numbers.</summary>
        Public Enum eTxtType
            Text = 0
            eText = 0
            Str = 0
            Stringa = 0
            [integer] = 1
            [Double] = 2
            NUMBER = 2
            Numeric = 2
            Numerici = 2
            real = 2
            T_Real = 2
            tDouble = 2
            UText = 2
            Combo = 3
        End Enum

        ''' <summary>What TextS does with line breaks: keep them, make them spaces or points.</summary>
        Public Enum eSubstCR
            None = 0
            Normal = 0
            NonAllowed = 0
            T0000 = 0
            CrLf = 1
            Yes = 1
            Space = 2
            Spaces = 2
            Spazio = 2
            ReplaceWithPoint = 3
        End Enum

        ''' <summary>Raised when the command button is clicked.</summary>
        Public Event CommandClick(ByVal Sender As Object, ByVal e As EventArgs)

        Private WithEvents mtxt As TextBox
        Private WithEvents mbtn As Button
        Private mblnReadOnly As Boolean
        Private meCmdType As eCmdType = eCmdType.cmdNone
        Private meTxtType As eTxtType = eTxtType.Text
        Private mstrFormat As String = String.Empty
        Private mdecMin As Decimal
        Private mdecMax As Decimal
        Private mimgButton As Image
        Private mcolReadOnlyBack As Color = Color.LemonChiffon
        Private mcolReadOnlyFore As Color = SystemColors.WindowText
        Private mcols As List(Of EcCtl.tCols)
        Private mlstItems As List(Of Object)
        Private mstrValueMember As String = String.Empty
        Private mobjSelectedValue As Object
        Private mintSelectedIndex As Integer = -1
        Private mintMaxDropDownItems As Integer = 8
        Private WithEvents mobjCustom As ICustomComboCtrl
        Private mobjPopup As ToolStripDropDown
        Private mobjCustomPopup As ToolStripDropDown

        Public Sub New()
            mtxt = New TextBox()
            mtxt.BorderStyle = BorderStyle.FixedSingle
            mtxt.Dock = DockStyle.Fill
            mbtn = New Button()
            mbtn.Dock = DockStyle.Right
            mbtn.Width = 22
            mbtn.Text = "..."
            mbtn.TabStop = False
            mbtn.Visible = False
            Me.Controls.Add(mtxt)
            Me.Controls.Add(mbtn)
            Me.BackColor = SystemColors.Window
            Me.Size = New Size(100, 20)
        End Sub

#Region "Designer properties"
        Public Property Alarm As Boolean
        Public Property BorderColor As Color = Color.Black
        Public Property HighLightedBorderColor As Color = Color.Black
        Public Property ComboSql As String
        Public Property DisplayValue As Object
        Public Property SubstCR As eSubstCR = eSubstCR.None

        Public Property ReadOnlyBackColor As Color
            Get
                Return mcolReadOnlyBack
            End Get
            Set(ByVal value As Color)
                mcolReadOnlyBack = value
                UpdateState()
            End Set
        End Property

        Public Property ReadOnlyForeColor As Color
            Get
                Return mcolReadOnlyFore
            End Get
            Set(ByVal value As Color)
                mcolReadOnlyFore = value
                UpdateState()
            End Set
        End Property

        Public Property ControlType As eTxtType
            Get
                Return meTxtType
            End Get
            Set(ByVal value As eTxtType)
                meTxtType = value
            End Set
        End Property

        Public Property CommandType As eCmdType
            Get
                Return meCmdType
            End Get
            Set(ByVal value As eCmdType)
                meCmdType = value
                UpdateState()
            End Set
        End Property

        ''' <summary>The picture on the command button (the button shows "..." without one).</summary>
        Public Property Image As Image
            Get
                Return mimgButton
            End Get
            Set(ByVal value As Image)
                mimgButton = value
                UpdateState()
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return mtxt.MaxLength
            End Get
            Set(ByVal value As Integer)
                mtxt.MaxLength = value
            End Set
        End Property

        Public Property MinValue As Decimal
            Get
                Return mdecMin
            End Get
            Set(ByVal value As Decimal)
                mdecMin = value
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return mdecMax
            End Get
            Set(ByVal value As Decimal)
                mdecMax = value
            End Set
        End Property

        Public Property MaxDropDownItems As Integer
            Get
                Return mintMaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                mintMaxDropDownItems = value
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return mtxt.SelectionStart
            End Get
            Set(ByVal value As Integer)
                mtxt.SelectionStart = value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment
            Get
                Return mtxt.TextAlign
            End Get
            Set(ByVal value As HorizontalAlignment)
                mtxt.TextAlign = value
            End Set
        End Property

        ''' <summary>Number format of TextD/TextL (e.g. "0.00").</summary>
        Public Property TextFormat As String
            Get
                Return mstrFormat
            End Get
            Set(ByVal value As String)
                mstrFormat = If(value, String.Empty)
                Dim dbl As Double
                If mstrFormat.Length > 0 AndAlso TryParseNumber(mtxt.Text, dbl) Then mtxt.Text = dbl.ToString(mstrFormat)
            End Set
        End Property
#End Region

#Region "Values"
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return mtxt.Text
            End Get
            Set(ByVal value As String)
                mtxt.Text = value
            End Set
        End Property

        ''' <summary>The text; line breaks are replaced as SubstCR says.</summary>
        Public Property TextS As String
            Get
                Return mtxt.Text
            End Get
            Set(ByVal value As String)
                Dim str As String = If(value, String.Empty)
                Select Case SubstCR
                    Case eSubstCR.Space
                        str = str.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    Case eSubstCR.ReplaceWithPoint
                        str = str.Replace(vbCrLf, ".").Replace(vbCr, ".").Replace(vbLf, ".")
                End Select
                mtxt.Text = str
            End Set
        End Property

        ''' <summary>
        ''' The text read as a number (0 when it is not one); set writes it with TextFormat. While the
        ''' control is still being built (no window yet, i.e. designer code), setting 0 leaves the text
        ''' as it is, so the designer's trailing TextD = 0 / TextL = 0 do not overwrite a value.
        ''' </summary>
        Public Property TextD As Double
            Get
                Dim dbl As Double
                If TryParseNumber(mtxt.Text, dbl) Then Return dbl
                Return 0
            End Get
            Set(ByVal value As Double)
                If value = 0 AndAlso Not Me.IsHandleCreated Then Return
                mtxt.Text = If(mstrFormat.Length > 0, value.ToString(mstrFormat), value.ToString())
            End Set
        End Property

        Public Property TextL As Long
            Get
                Return CLng(Math.Round(TextD))
            End Get
            Set(ByVal value As Long)
                If value = 0 AndAlso Not Me.IsHandleCreated Then Return
                mtxt.Text = If(mstrFormat.Length > 0, value.ToString(mstrFormat), value.ToString())
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return mblnReadOnly
            End Get
            Set(ByVal value As Boolean)
                mblnReadOnly = value
                UpdateState()
            End Set
        End Property

        ''' <summary>The opposite of ReadOnly.</summary>
        Public Property ReadWrite As Boolean
            Get
                Return Not mblnReadOnly
            End Get
            Set(ByVal value As Boolean)
                Me.ReadOnly = Not value
            End Set
        End Property
#End Region

#Region "Lists"
        ''' <summary>
        ''' Gives the drop-down list: the columns to show (Field = item property) and the items; the
        ''' value member names the property that SelectedValue returns (else the first shown column).
        ''' </summary>
        Public Sub ComboInit(ByVal vaCols() As EcCtl.tCols, ByVal vobjList As Object, Optional ByVal vstrValueMember As String = "")
            mcols = New List(Of EcCtl.tCols)(If(vaCols, New EcCtl.tCols() {}))
            mlstItems = UecCombo.ToItemList(vobjList)
            mstrValueMember = If(vstrValueMember, String.Empty)
            mintSelectedIndex = -1
            UpdateState()
        End Sub

        ''' <summary>The value of the chosen item; set picks the item with that value.</summary>
        Public Property SelectedValue As Object
            Get
                Return mobjSelectedValue
            End Get
            Set(ByVal value As Object)
                mobjSelectedValue = value
                If mlstItems Is Nothing OrElse value Is Nothing Then Return
                For i As Integer = 0 To mlstItems.Count - 1
                    If UecCombo.ValuesEqual(UecCombo.ItemValue(mlstItems(i), mcols, mstrValueMember), value) Then
                        mintSelectedIndex = i
                        mtxt.Text = UecCombo.ItemText(mlstItems(i), mcols)
                        Exit For
                    End If
                Next
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return mintSelectedIndex
            End Get
            Set(ByVal value As Integer)
                If mlstItems IsNot Nothing AndAlso value >= 0 AndAlso value < mlstItems.Count Then
                    PickItem(value)
                Else
                    mintSelectedIndex = -1
                End If
            End Set
        End Property

        ''' <summary>A control shown as the drop-down; its Close(True) gives the value.</summary>
        Public Property CustomComboCtrl As ICustomComboCtrl
            Get
                Return mobjCustom
            End Get
            Set(ByVal value As ICustomComboCtrl)
                If mobjCustomPopup IsNot Nothing AndAlso value IsNot mobjCustom Then
                    mobjCustomPopup.Dispose()
                    mobjCustomPopup = Nothing
                End If
                mobjCustom = value
                UpdateState()
            End Set
        End Property

        Public Property DroppedDown As Boolean
            Get
                Return mobjPopup IsNot Nothing AndAlso Not mobjPopup.IsDisposed AndAlso mobjPopup.Visible
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ShowDropDown()
                ElseIf DroppedDown Then
                    mobjPopup.Close()
                End If
            End Set
        End Property

        Private Sub PickItem(ByVal vintIndex As Integer)
            mintSelectedIndex = vintIndex
            mobjSelectedValue = UecCombo.ItemValue(mlstItems(vintIndex), mcols, mstrValueMember)
            mtxt.Text = UecCombo.ItemText(mlstItems(vintIndex), mcols)
        End Sub

        Private Sub ShowDropDown()
            If Not HasList() OrElse mblnReadOnly OrElse Not Me.Enabled Then Return
            If DroppedDown Then mobjPopup.Close()
            If mobjCustom IsNot Nothing Then
                If mobjCustomPopup Is Nothing Then
                    Dim ctl As Control = TryCast(mobjCustom, Control)
                    If ctl Is Nothing Then Return
                    mobjCustomPopup = New UecDropDown()
                    Dim host As New ToolStripControlHost(ctl)
                    host.Margin = Padding.Empty
                    host.Padding = Padding.Empty
                    host.AutoSize = False
                    host.Size = ctl.Size
                    host.ControlAlign = ContentAlignment.TopLeft
                    mobjCustomPopup.Padding = Padding.Empty
                    mobjCustomPopup.Items.Add(host)
                End If
                mobjPopup = mobjCustomPopup
            Else
                Dim popup As New UecComboPopup(mcols, mlstItems, Me.Width, mintMaxDropDownItems, mintSelectedIndex, Me.Font)
                AddHandler popup.ItemPicked, AddressOf Popup_ItemPicked
                mobjPopup = popup
            End If
            mobjPopup.Show(Me, New Point(0, Me.Height))
        End Sub

        Private Sub Popup_ItemPicked(ByVal vintIndex As Integer)
            PickItem(vintIndex)
            mtxt.Focus()
        End Sub

        Private Sub mobjCustom_Close(ByVal e As Boolean) Handles mobjCustom.Close
            If e Then
                Dim obj As Object = mobjCustom.SelectedValue
                mobjSelectedValue = obj
                If obj IsNot Nothing AndAlso IsNumeric(obj) Then
                    Dim dbl As Double = Convert.ToDouble(obj)
                    mtxt.Text = If(mstrFormat.Length > 0, dbl.ToString(mstrFormat), dbl.ToString())
                Else
                    mtxt.Text = mobjCustom.SelectedText
                End If
            End If
            If DroppedDown Then mobjPopup.Close()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mobjCustomPopup IsNot Nothing Then
                mobjCustomPopup.Dispose()
                mobjCustomPopup = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
#End Region

#Region "Behaviour"
        Private Function HasList() As Boolean
            Return mobjCustom IsNot Nothing OrElse (mlstItems IsNot Nothing AndAlso mlstItems.Count > 0)
        End Function

        Private Function IsListType() As Boolean
            Return meCmdType = eCmdType.cmdCombo OrElse meCmdType = eCmdType.cmdComboText
        End Function

        Private Function IsNumericType() As Boolean
            Return meTxtType = eTxtType.integer OrElse meTxtType = eTxtType.Double
        End Function

        Private Sub UpdateState()
            If mtxt Is Nothing Then Return
            Dim blnButton As Boolean = meCmdType = eCmdType.cmdButton OrElse meCmdType = eCmdType.cmdTextButton
            Dim blnList As Boolean = IsListType() AndAlso HasList()
            mbtn.Visible = blnButton OrElse blnList
            If blnList AndAlso mimgButton Is Nothing Then
                mbtn.Text = ChrW(&H25BC)
            Else
                mbtn.Text = If(mimgButton Is Nothing, "...", String.Empty)
            End If
            mbtn.Image = mimgButton
            mbtn.Enabled = blnButton OrElse Not mblnReadOnly
            mtxt.ReadOnly = mblnReadOnly OrElse meCmdType = eCmdType.cmdButton OrElse (meCmdType = eCmdType.cmdCombo AndAlso HasList())
            If mblnReadOnly Then
                mtxt.BackColor = mcolReadOnlyBack
                mtxt.ForeColor = mcolReadOnlyFore
            Else
                mtxt.BackColor = Me.BackColor
                mtxt.ForeColor = Me.ForeColor
            End If
        End Sub

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            UpdateState()
        End Sub

        Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
            MyBase.OnForeColorChanged(e)
            UpdateState()
        End Sub

        Private Sub mbtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtn.Click
            If IsListType() AndAlso HasList() Then
                ShowDropDown()
            Else
                RaiseEvent CommandClick(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub mtxt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mtxt.TextChanged
            Me.OnTextChanged(e)
        End Sub

        Private Sub mtxt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mtxt.KeyDown
            Me.OnKeyDown(e)
            If e.Handled Then Return
            If IsListType() AndAlso HasList() AndAlso (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) Then
                ShowDropDown()
                e.Handled = True
            End If
        End Sub

        Private Sub mtxt_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mtxt.KeyUp
            Me.OnKeyUp(e)
        End Sub

        Private Sub mtxt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles mtxt.KeyPress
            Me.OnKeyPress(e)
            If e.Handled OrElse Not IsNumericType() OrElse Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "-"c Then Return
            Dim strSep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If meTxtType = eTxtType.Double AndAlso (e.KeyChar = "."c OrElse e.KeyChar = ","c) Then
                If e.KeyChar.ToString() <> strSep Then
                    mtxt.SelectedText = strSep
                    e.Handled = True
                End If
                Return
            End If
            e.Handled = True
        End Sub

        ''' <summary>Numbers outside MinValue..MaxValue (when MaxValue is above MinValue) are brought back inside on leaving.</summary>
        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Dim dbl As Double
            If IsNumericType() AndAlso TryParseNumber(mtxt.Text, dbl) Then
                If mdecMax > mdecMin Then dbl = Math.Min(Math.Max(dbl, CDbl(mdecMin)), CDbl(mdecMax))
                If mstrFormat.Length > 0 Then mtxt.Text = dbl.ToString(mstrFormat) Else mtxt.Text = dbl.ToString()
            End If
            MyBase.OnValidating(e)
        End Sub

        Private Shared Function TryParseNumber(ByVal vstr As String, ByRef rdbl As Double) As Boolean
            If String.IsNullOrEmpty(vstr) Then Return False
            Return Double.TryParse(vstr.Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, rdbl)
        End Function
#End Region

    End Class

    ''' <summary>Helpers shared by the combo lists of uecText and of the grid cells.</summary>
    Friend Module UecCombo

        Friend Function ToItemList(ByVal vobjList As Object) As List(Of Object)
            Dim lst As New List(Of Object)
            Dim en As IEnumerable = TryCast(vobjList, IEnumerable)
            If en IsNot Nothing AndAlso Not TypeOf vobjList Is String Then
                For Each obj As Object In en
                    lst.Add(obj)
                Next
            End If
            Return lst
        End Function

        Friend Function ToColList(ByVal vobjCols As IEnumerable) As List(Of EcCtl.tCols)
            Dim lst As New List(Of EcCtl.tCols)
            If vobjCols IsNot Nothing Then
                For Each obj As Object In vobjCols
                    If TypeOf obj Is EcCtl.tCols Then lst.Add(DirectCast(obj, EcCtl.tCols))
                Next
            End If
            Return lst
        End Function

        ''' <summary>The value of the item's property (or column, or key) named vstrField.</summary>
        Friend Function FieldValue(ByVal vobjItem As Object, ByVal vstrField As String) As Object
            If vobjItem Is Nothing OrElse String.IsNullOrEmpty(vstrField) Then Return vobjItem
            If TypeOf vobjItem Is DataRowView Then Return DirectCast(vobjItem, DataRowView)(vstrField)
            If TypeOf vobjItem Is DataRow Then Return DirectCast(vobjItem, DataRow)(vstrField)
            If TypeOf vobjItem Is IDictionary Then Return DirectCast(vobjItem, IDictionary)(vstrField)
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(vobjItem).Find(vstrField, True)
            If prop Is Nothing Then Return Nothing
            Return prop.GetValue(vobjItem)
        End Function

        Friend Function ColText(ByVal vobjItem As Object, ByVal vobjCol As EcCtl.tCols) As String
            Dim obj As Object = FieldValue(vobjItem, vobjCol.Field)
            If obj Is Nothing OrElse TypeOf obj Is DBNull Then Return String.Empty
            If Not String.IsNullOrEmpty(vobjCol.ColFormat) AndAlso TypeOf obj Is IFormattable Then
                Return DirectCast(obj, IFormattable).ToString(vobjCol.ColFormat, Nothing)
            End If
            Return obj.ToString()
        End Function

        Friend Function VisibleCols(ByVal vlstCols As List(Of EcCtl.tCols)) As List(Of EcCtl.tCols)
            Dim lst As New List(Of EcCtl.tCols)
            If vlstCols IsNot Nothing Then
                For Each col As EcCtl.tCols In vlstCols
                    If col.Visible <> EcCtl.eColVisible.Hidden Then lst.Add(col)
                Next
            End If
            Return lst
        End Function

        ''' <summary>The text shown for an item: its first shown column.</summary>
        Friend Function ItemText(ByVal vobjItem As Object, ByVal vlstCols As List(Of EcCtl.tCols)) As String
            Dim lst As List(Of EcCtl.tCols) = VisibleCols(vlstCols)
            If lst.Count > 0 Then Return ColText(vobjItem, lst(0))
            Return If(vobjItem Is Nothing, String.Empty, vobjItem.ToString())
        End Function

        ''' <summary>The value of an item: its value member, else its first shown column.</summary>
        Friend Function ItemValue(ByVal vobjItem As Object, ByVal vlstCols As List(Of EcCtl.tCols), ByVal vstrValueMember As String) As Object
            If Not String.IsNullOrEmpty(vstrValueMember) Then Return FieldValue(vobjItem, vstrValueMember)
            Dim lst As List(Of EcCtl.tCols) = VisibleCols(vlstCols)
            If lst.Count > 0 Then Return FieldValue(vobjItem, lst(0).Field)
            Return vobjItem
        End Function

        Friend Function ValuesEqual(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing OrElse TypeOf a Is DBNull OrElse TypeOf b Is DBNull Then
                Return (a Is Nothing OrElse TypeOf a Is DBNull) AndAlso (b Is Nothing OrElse TypeOf b Is DBNull)
            End If
            If IsNumeric(a) AndAlso IsNumeric(b) Then Return Convert.ToDouble(a) = Convert.ToDouble(b)
            Return String.Equals(a.ToString(), b.ToString())
        End Function

    End Module

    ''' <summary>
    ''' A drop-down that gives the keyboard back when it closes. Mono hands the keys to a shown
    ''' drop-down and takes them back when one of its items is clicked or it is dismissed (Esc, a
    ''' click elsewhere), not when it is closed after a pick: the window's message loop would go on
    ''' sending them to the hidden, later disposed, drop-down.
    ''' </summary>
    Friend Class UecDropDown
        Inherits ToolStripDropDown

        Protected Overrides Sub OnClosed(ByVal e As ToolStripDropDownClosedEventArgs)
            Me.OnItemClicked(New ToolStripItemClickedEventArgs(Me.Items(0)))
            MyBase.OnClosed(e)
        End Sub
    End Class

    ''' <summary>
    ''' The drop-down list of a uecText or grid cell: one row per item; a list of texts when one
    ''' column without caption is shown, else a table with one column per shown tCols.
    ''' </summary>
    Friend Class UecComboPopup
        Inherits UecDropDown

        Private WithEvents mlvw As ListView
        Private WithEvents mlst As ListBox

        ''' <summary>Raised with the index of the item the user clicked (or chose with Enter).</summary>
        Public Event ItemPicked(ByVal vintIndex As Integer)

        Public Sub New(ByVal vlstCols As List(Of EcCtl.tCols), ByVal vlstItems As List(Of Object), ByVal vintWidth As Integer, ByVal vintMaxItems As Integer, ByVal vintSelected As Integer, ByVal vfntOwner As Font)
            Dim lstCols As List(Of EcCtl.tCols) = UecCombo.VisibleCols(vlstCols)
            Dim intRows As Integer = Math.Max(1, Math.Min(vlstItems.Count, If(vintMaxItems > 0, vintMaxItems, 8)))
            Dim intTotal As Integer = 0
            Dim blnCaptions As Boolean = False
            For Each col As EcCtl.tCols In lstCols
                intTotal += If(col.Width > 0, col.Width, 100)
                If Not String.IsNullOrEmpty(col.Caption) Then blnCaptions = True
            Next
            Dim ctl As Control
            Dim intHeight As Integer
            If lstCols.Count <= 1 AndAlso Not blnCaptions Then
                mlst = New ListBox()
                mlst.Font = vfntOwner
                mlst.IntegralHeight = False
                For Each obj As Object In vlstItems
                    mlst.Items.Add(UecCombo.ItemText(obj, lstCols))
                Next
                If vintSelected >= 0 AndAlso vintSelected < mlst.Items.Count Then mlst.SelectedIndex = vintSelected
                intHeight = intRows * mlst.ItemHeight + 6
                ctl = mlst
            Else
                mlvw = New ListView()
                mlvw.Font = vfntOwner
                mlvw.View = View.Details
                mlvw.FullRowSelect = True
                mlvw.MultiSelect = False
                mlvw.HideSelection = False
                mlvw.HeaderStyle = ColumnHeaderStyle.Nonclickable
                For Each col As EcCtl.tCols In lstCols
                    mlvw.Columns.Add(If(col.Caption, String.Empty), If(col.Width > 0, col.Width, 100))
                Next
                For Each obj As Object In vlstItems
                    Dim itm As New ListViewItem(UecCombo.ColText(obj, lstCols(0)))
                    For i As Integer = 1 To lstCols.Count - 1
                        itm.SubItems.Add(UecCombo.ColText(obj, lstCols(i)))
                    Next
                    mlvw.Items.Add(itm)
                Next
                If vintSelected >= 0 AndAlso vintSelected < mlvw.Items.Count Then mlvw.Items(vintSelected).Selected = True
                intHeight = (intRows + 1) * (vfntOwner.Height + 6) + 8
                ctl = mlvw
            End If
            Dim host As New ToolStripControlHost(ctl)
            host.AutoSize = False
            host.Margin = Padding.Empty
            host.Padding = Padding.Empty
            host.Size = New Size(Math.Max(vintWidth, intTotal + 24), intHeight)
            host.ControlAlign = ContentAlignment.TopLeft
            Me.Padding = Padding.Empty
            Me.Items.Add(host)
        End Sub

        ''' <summary>The list is thrown away once closed.</summary>
        Protected Overrides Sub OnClosed(ByVal e As ToolStripDropDownClosedEventArgs)
            MyBase.OnClosed(e)
            If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
        End Sub

        Private Sub Pick(ByVal vintIndex As Integer)
            If vintIndex < 0 Then Return
            Me.Close()
            RaiseEvent ItemPicked(vintIndex)
        End Sub

        Private Sub mlvw_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mlvw.MouseClick
            Dim info As ListViewHitTestInfo = mlvw.HitTest(e.Location)
            If info.Item IsNot Nothing Then Pick(info.Item.Index)
        End Sub

        Private Sub mlvw_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mlvw.KeyDown
            If e.KeyCode = Keys.Enter AndAlso mlvw.SelectedIndices.Count > 0 Then
                Pick(mlvw.SelectedIndices(0))
                e.Handled = True
            End If
        End Sub

        Private Sub mlst_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mlst.MouseClick
            Pick(mlst.IndexFromPoint(e.Location))
        End Sub

        Private Sub mlst_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mlst.KeyDown
            If e.KeyCode = Keys.Enter Then
                Pick(mlst.SelectedIndex)
                e.Handled = True
            End If
        End Sub

    End Class

End Namespace

' Stand-in for the outside grid library Valvano.ECGrid: UecDataGridView (a DataGridView whose
' column widths are kept in an INI file, with command, combo, drag and reorder events),
' UecDataGridViewColumn, UecTextDataGridViewCell, UecUpDownDataGridViewCell and the event
' arguments. Written from the callers in src/.
Imports System.ComponentModel
Imports System.Globalization

Namespace Valvano.ECGrid

    Public Class UecComboClickGridEventArgs
        Inherits EventArgs

        Private ReadOnly mintCol As Integer
        Private ReadOnly mintRow As Integer

        Public Sub New(ByVal vintColumnIndex As Integer, ByVal vintRowIndex As Integer)
            mintCol = vintColumnIndex
            mintRow = vintRowIndex
        End Sub

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return mintCol
            End Get
        End Property

        Public ReadOnly Property RowIndex As Integer
            Get
                Return mintRow
            End Get
        End Property
    End Class

    ''' <summary>A drop from outside the grid: DropObject is what was dragged, NewIndex the row it fell on (RowCount past the last row).</summary>
    Public Class UecDataGridViewExternalDropEventArgs
        Inherits EventArgs

        Private ReadOnly mobjDrop As Object
        Private ReadOnly mintNew As Integer

        Public Sub New(ByVal vobjDrop As Object, ByVal vintNewIndex As Integer)
            mobjDrop = vobjDrop
            mintNew = vintNewIndex
        End Sub

        Public ReadOnly Property DropObject As Object
            Get
                Return mobjDrop
            End Get
        End Property

        Public ReadOnly Property NewIndex As Integer
            Get
                Return mintNew
            End Get
        End Property
    End Class

    ''' <summary>A row dragged to another place of the same grid; Cancel = True stops the grid from moving it.</summary>
    Public Class UecDataGridViewRowMovedEventArgs
        Inherits EventArgs

        Private ReadOnly mintOld As Integer
        Private ReadOnly mintNew As Integer

        Public Sub New(ByVal vintOldIndex As Integer, ByVal vintNewIndex As Integer)
            mintOld = vintOldIndex
            mintNew = vintNewIndex
        End Sub

        Public Property Cancel As Boolean

        Public ReadOnly Property OldIndex As Integer
            Get
                Return mintOld
            End Get
        End Property

        Public ReadOnly Property NewIndex As Integer
            Get
                Return mintNew
            End Get
        End Property
    End Class

    ''' <summary>What a UecDataGridView puts on the clipboard of a drag: the grid and the row.</summary>
    Friend Class UecDragData
        Public Grid As UecDataGridView
        Public RowIndex As Integer
        Public Item As Object
    End Class

    ''' <summary>
    ''' A DataGridView with: the command button and the drop-down list of UecTextDataGridViewCell
    ''' (UecCellCommandClick, UecCellComboClick), column widths kept in the INI file IniName under
    ''' IniSection, rows dragged out (AllowDrag) or within (AllowReorder: RowMoved) and drops from
    ''' other grids (ExternalDragDrop), and row header texts from RowsHeaderColumn.
    ''' </summary>
    Public Class UecDataGridView
        Inherits DataGridView

        ''' <summary>The command button of a cell was clicked (or F4 pressed on it).</summary>
        Public Event UecCellCommandClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ''' <summary>A value was picked from the drop-down list of a cell (after Value is set).</summary>
        Public Event UecCellComboClick(ByVal sender As Object, ByVal e As UecComboClickGridEventArgs)
        Public Event ExternalDragDrop(ByVal sender As Object, ByVal e As UecDataGridViewExternalDropEventArgs)
        Public Event RowMoved(ByVal sender As Object, ByVal e As UecDataGridViewRowMovedEventArgs)

        Private mblnAutoEdit As Boolean
        Private mblnAllowReorder As Boolean
        Private mblnLoadingWidths As Boolean
        Private mptDragStart As Point = Point.Empty
        Private mintDragRow As Integer = -1
        Private mpnlAnchor As Panel
        ''' <summary>True while a cell is given a value equal to the one it holds (no CellValueChanged then).</summary>
        Friend SameValue As Boolean

        Public Property IniName As String = String.Empty
        Public Property IniSection As String = String.Empty
        ''' <summary>When True, every column width the user changes is written to the INI file.</summary>
        Public Property SaveColumnsWidth As Boolean
        ''' <summary>When True, rows can be dragged out of the grid.</summary>
        Public Property AllowDrag As Boolean
        Public Property GrayOnDisable As Boolean
        Public Property PaintOnlySelected As Boolean
        ''' <summary>Entry 0 is the caption of the row header column, entry i + 1 the header of row i.</summary>
        Public Property RowsHeaderColumn As List(Of String)
        Public Property RowsHeaderColumnImage As List(Of Image)
        Public Property RowsHeaderColumnTip As List(Of String)
        Public Property RowsHeaderImageAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter
        Public Property RowsHeaderTextAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter

        ''' <summary>When True a cell enters editing as soon as it becomes current.</summary>
        Public Property AutoEdit As Boolean
            Get
                Return mblnAutoEdit
            End Get
            Set(ByVal value As Boolean)
                mblnAutoEdit = value
                Me.EditMode = If(value, DataGridViewEditMode.EditOnEnter, DataGridViewEditMode.EditOnKeystrokeOrF2)
            End Set
        End Property

        ''' <summary>When True rows can be dragged to another place of the grid (RowMoved).</summary>
        Public Property AllowReorder As Boolean
            Get
                Return mblnAllowReorder
            End Get
            Set(ByVal value As Boolean)
                mblnAllowReorder = value
                If value Then Me.AllowDrop = True
            End Set
        End Property

        ''' <summary>The rows; their AddRange also takes the row array as an Object (the callers pass it late-bound).</summary>
        Public Shadows ReadOnly Property Rows As UecDataGridViewRowCollection
            Get
                Return DirectCast(MyBase.Rows, UecDataGridViewRowCollection)
            End Get
        End Property

        Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
            Return New UecDataGridViewRowCollection(Me)
        End Function

#Region "INI"
        ''' <summary>Reads the column widths stored under IniSection of IniName (EcSystem.IniGet) and applies them.</summary>
        Public Sub InitGridDataFromINI()
            If String.IsNullOrEmpty(IniName) OrElse String.IsNullOrEmpty(IniSection) Then Return
            mblnLoadingWidths = True
            Try
                For Each col As DataGridViewColumn In Me.Columns
                    Dim intWidth As Integer
                    If Integer.TryParse(EcSystem.IniGet(IniName, IniSection, ColumnKey(col), String.Empty), intWidth) AndAlso intWidth > 0 Then col.Width = intWidth
                Next
            Finally
                mblnLoadingWidths = False
            End Try
        End Sub

        Private Shared Function ColumnKey(ByVal vcol As DataGridViewColumn) As String
            Return "Width_" & If(String.IsNullOrEmpty(vcol.Name), vcol.Index.ToString(), vcol.Name)
        End Function

        Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If SaveColumnsWidth AndAlso Not mblnLoadingWidths AndAlso Not String.IsNullOrEmpty(IniName) AndAlso Not String.IsNullOrEmpty(IniSection) Then
                EcSystem.IniSet(IniName, IniSection, ColumnKey(e.Column), e.Column.Width.ToString())
            End If
        End Sub
#End Region

#Region "Commands and lists"
        ''' <summary>A control placed over the given cell, for callers that position menus by it.</summary>
        Friend Function CellAnchor(ByVal vintCol As Integer, ByVal vintRow As Integer) As Control
            If mpnlAnchor Is Nothing Then
                mpnlAnchor = New Panel()
                mpnlAnchor.Size = New Size(1, 1)
                mpnlAnchor.Enabled = False
                Me.Controls.Add(mpnlAnchor)
            End If
            Dim rect As Rectangle = Me.GetCellDisplayRectangle(vintCol, vintRow, False)
            mpnlAnchor.Bounds = New Rectangle(rect.X, rect.Y, Math.Max(rect.Width, 1), 1)
            Return mpnlAnchor
        End Function

        Private Function UecCellAt(ByVal vintCol As Integer, ByVal vintRow As Integer) As UecTextDataGridViewCell
            If vintCol < 0 OrElse vintRow < 0 OrElse vintRow >= Me.Rows.Count OrElse vintCol >= Me.Columns.Count Then Return Nothing
            Return TryCast(Me.Rows(vintRow).Cells(vintCol), UecTextDataGridViewCell)
        End Function

        Private Sub DoCellButton(ByVal vcell As UecTextDataGridViewCell, ByVal vintCol As Integer, ByVal vintRow As Integer)
            If vcell.HasComboList() Then
                ShowCellCombo(vcell, vintCol, vintRow)
            Else
                ' As the list: the pending edit ends first, so what the command writes in the cell stays.
                Me.EndEdit()
                RaiseEvent UecCellCommandClick(Me, New DataGridViewCellEventArgs(vintCol, vintRow))
            End If
        End Sub

        Private Sub ShowCellCombo(ByVal vcell As UecTextDataGridViewCell, ByVal vintCol As Integer, ByVal vintRow As Integer)
            Me.EndEdit()
            Dim lstItems As List(Of Object) = UecCombo.ToItemList(vcell.ObjList)
            Dim lstCols As List(Of EcCtl.tCols) = UecCombo.ToColList(vcell.ColonneCombo)
            Dim intSel As Integer = -1
            For i As Integer = 0 To lstItems.Count - 1
                If UecCombo.ValuesEqual(UecCombo.ItemValue(lstItems(i), lstCols, vcell.ValueMember), vcell.Value) Then intSel = i
            Next
            Dim rect As Rectangle = Me.GetCellDisplayRectangle(vintCol, vintRow, False)
            Dim popup As New UecComboPopup(lstCols, lstItems, If(vcell.DropDownWidthAsControlWidth, rect.Width, 0), vcell.MaxDropDownItems, intSel, Me.Font)
            AddHandler popup.ItemPicked, Sub(vintIndex As Integer)
                                             Dim cell As UecTextDataGridViewCell = UecCellAt(vintCol, vintRow)
                                             If cell Is Nothing Then Return
                                             cell.Value = UecCombo.ItemValue(lstItems(vintIndex), lstCols, cell.ValueMember)
                                             cell.DisplayValue = UecCombo.ItemText(lstItems(vintIndex), lstCols)
                                             Me.InvalidateCell(cell)
                                             RaiseEvent UecCellComboClick(Me, New UecComboClickGridEventArgs(vintCol, vintRow))
                                         End Sub
            popup.Show(Me, New Point(rect.X, rect.Bottom))
        End Sub

        Protected Overrides Sub OnCellMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim cell As UecTextDataGridViewCell = UecCellAt(e.ColumnIndex, e.RowIndex)
            If cell Is Nothing OrElse Not cell.HasButton() Then Return
            Dim rect As Rectangle = Me.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            If e.X >= rect.Width - UecTextDataGridViewCell.ButtonWidth(rect.Height) - 1 Then DoCellButton(cell, e.ColumnIndex, e.RowIndex)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.F4 AndAlso Me.CurrentCell IsNot Nothing Then
                Dim cell As UecTextDataGridViewCell = TryCast(Me.CurrentCell, UecTextDataGridViewCell)
                If cell IsNot Nothing AndAlso cell.HasButton() Then
                    DoCellButton(cell, cell.ColumnIndex, cell.RowIndex)
                    e.Handled = True
                    Return
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            If SameValue Then Return
            MyBase.OnCellValueChanged(e)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            Dim cell As UecTextDataGridViewCell = UecCellAt(e.ColumnIndex, e.RowIndex)
            If cell IsNot Nothing AndAlso Not cell.CanType() Then
                e.Cancel = True
                Return
            End If
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim cell As UecTextDataGridViewCell = TryCast(Me.CurrentCell, UecTextDataGridViewCell)
            RemoveHandler e.Control.TextChanged, AddressOf EditingControl_TextChanged
            If cell IsNot Nothing AndAlso cell.RaiseValueChangedOnTextChanged Then AddHandler e.Control.TextChanged, AddressOf EditingControl_TextChanged
        End Sub

        Private Sub EditingControl_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Me.IsCurrentCellInEditMode Then Me.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub
#End Region

#Region "Binding"
        ''' <summary>The list the grid is bound to, whose added items are announced as RowsAdded.</summary>
        Private mobjListaLegata As IBindingList

        ''' <summary>
        ''' Windows raises RowsAdded for the row that the binding adds when an item joins the bound
        ''' list; Mono adds that row without it. The grid listens to the list after the binding's
        ''' currency manager does (it subscribes again after each rebinding), so the row is there
        ''' when RowsAdded is raised.
        ''' </summary>
        Private Sub LegaLista()
            If mobjListaLegata IsNot Nothing Then RemoveHandler mobjListaLegata.ListChanged, AddressOf ListaLegata_ListChanged
            mobjListaLegata = Nothing
            If Me.DataSource Is Nothing OrElse Me.BindingContext Is Nothing Then Return
            Dim objManager As CurrencyManager = TryCast(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
            If objManager IsNot Nothing Then mobjListaLegata = TryCast(objManager.List, IBindingList)
            If mobjListaLegata IsNot Nothing Then AddHandler mobjListaLegata.ListChanged, AddressOf ListaLegata_ListChanged
        End Sub

        Private Sub ListaLegata_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso e.NewIndex >= 0 AndAlso e.NewIndex < MyBase.Rows.Count Then
                Me.OnRowsAdded(New DataGridViewRowsAddedEventArgs(e.NewIndex, 1))
            End If
        End Sub

        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            LegaLista()
        End Sub

        Protected Overrides Sub OnDataMemberChanged(ByVal e As EventArgs)
            MyBase.OnDataMemberChanged(e)
            LegaLista()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            LegaLista()
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse e.ColumnIndex <> -1 OrElse RowsHeaderColumn Is Nothing Then Return
            Dim intEntry As Integer = e.RowIndex + 1
            If intEntry < 0 OrElse intEntry >= RowsHeaderColumn.Count Then Return
            e.PaintBackground(e.ClipBounds, e.RowIndex >= 0 AndAlso (e.State And DataGridViewElementStates.Selected) <> 0)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            Select Case RowsHeaderTextAlign
                Case DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.BottomCenter
                    flags = flags Or TextFormatFlags.HorizontalCenter
                Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Right
            End Select
            Dim rect As Rectangle = e.CellBounds
            rect.Inflate(-2, 0)
            If e.RowIndex >= 0 Then rect.X += 8 : rect.Width -= 8
            TextRenderer.DrawText(e.Graphics, RowsHeaderColumn(intEntry), e.CellStyle.Font, rect, e.CellStyle.ForeColor, flags)
            e.Handled = True
        End Sub

        Private mcolSavedFore As Color = Color.Empty

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            If Not GrayOnDisable Then Return
            If Not Me.Enabled Then
                mcolSavedFore = Me.DefaultCellStyle.ForeColor
                Me.DefaultCellStyle.ForeColor = SystemColors.GrayText
            ElseIf Not mcolSavedFore.IsEmpty Then
                Me.DefaultCellStyle.ForeColor = mcolSavedFore
            End If
        End Sub
#End Region

#Region "Drag and drop"
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            mintDragRow = -1
            If (AllowDrag OrElse mblnAllowReorder) AndAlso e.Button = MouseButtons.Left Then
                Dim info As HitTestInfo = Me.HitTest(e.X, e.Y)
                If info.RowIndex >= 0 AndAlso info.Type <> DataGridViewHitTestType.ColumnHeader Then
                    Dim cell As UecTextDataGridViewCell = UecCellAt(info.ColumnIndex, info.RowIndex)
                    If cell Is Nothing OrElse Not cell.HasButton() OrElse e.X < info.ColumnX + Me.Columns(info.ColumnIndex).Width - UecTextDataGridViewCell.ButtonWidth(Me.Rows(info.RowIndex).Height) - 1 Then
                        mintDragRow = info.RowIndex
                        mptDragStart = e.Location
                    End If
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            mintDragRow = -1
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mintDragRow < 0 OrElse e.Button <> MouseButtons.Left OrElse Me.IsCurrentCellInEditMode Then Return
            Dim sz As Size = SystemInformation.DragSize
            If Math.Abs(e.X - mptDragStart.X) < sz.Width AndAlso Math.Abs(e.Y - mptDragStart.Y) < sz.Height Then Return
            Dim data As New UecDragData()
            data.Grid = Me
            data.RowIndex = mintDragRow
            data.Item = If(Me.Rows(mintDragRow).DataBoundItem, CObj(Me.Rows(mintDragRow)))
            mintDragRow = -1
            Me.DoDragDrop(New DataObject(GetType(UecDragData).FullName, data), DragDropEffects.Copy Or DragDropEffects.Move)
        End Sub

        Private Shared Function DragDataOf(ByVal e As DragEventArgs) As UecDragData
            If e.Data Is Nothing OrElse Not e.Data.GetDataPresent(GetType(UecDragData).FullName) Then Return Nothing
            Return TryCast(e.Data.GetData(GetType(UecDragData).FullName), UecDragData)
        End Function

        Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
            MyBase.OnDragOver(e)
            Dim data As UecDragData = DragDataOf(e)
            If data Is Nothing Then Return
            If data.Grid Is Me Then
                e.Effect = If(mblnAllowReorder, DragDropEffects.Move, DragDropEffects.None)
            Else
                e.Effect = DragDropEffects.Copy
            End If
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim data As UecDragData = DragDataOf(e)
            If data Is Nothing Then Return
            Dim pt As Point = Me.PointToClient(New Point(e.X, e.Y))
            Dim info As HitTestInfo = Me.HitTest(pt.X, pt.Y)
            Dim intNew As Integer = If(info.RowIndex >= 0, info.RowIndex, Me.RowCount)
            If data.Grid Is Me Then
                If Not mblnAllowReorder Then Return
                If intNew >= Me.RowCount Then intNew = Me.RowCount - 1
                If intNew = data.RowIndex OrElse intNew < 0 Then Return
                Dim args As New UecDataGridViewRowMovedEventArgs(data.RowIndex, intNew)
                RaiseEvent RowMoved(Me, args)
                If Not args.Cancel AndAlso Me.DataSource Is Nothing Then
                    Dim row As DataGridViewRow = Me.Rows(data.RowIndex)
                    Me.Rows.RemoveAt(data.RowIndex)
                    Me.Rows.Insert(intNew, row)
                End If
            Else
                RaiseEvent ExternalDragDrop(Me, New UecDataGridViewExternalDropEventArgs(data.Item, intNew))
            End If
        End Sub
#End Region

    End Class

    ''' <summary>The rows of a UecDataGridView.</summary>
    Public Class UecDataGridViewRowCollection
        Inherits DataGridViewRowCollection

        Public Sub New(ByVal vobjGrid As DataGridView)
            MyBase.New(vobjGrid)
        End Sub

        ''' <summary>
        ''' The last row whose state holds every state of the filter (None: the last row), or -1
        ''' (Mono's own GetLastRow matches no row for None).
        ''' </summary>
        Public Shadows Function GetLastRow(ByVal includeFilter As DataGridViewElementStates) As Integer
            For i As Integer = Me.Count - 1 To 0 Step -1
                If (Me(i).State And includeFilter) = includeFilter Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Adds the rows of an array of DataGridViewRow passed as an Object.</summary>
        Public Overloads Sub AddRange(ByVal vobjRows As Object)
            MyBase.AddRange(DirectCast(vobjRows, DataGridViewRow()))
        End Sub
    End Class

    ''' <summary>
    ''' A column of UecTextDataGridViewCell cells (any other cell template may be given).
    ''' </summary>
    Public Class UecDataGridViewColumn
        Inherits DataGridViewColumn

        Public Enum ColumnHeaderImageAlign
            MiddleLeft = 0
            [Error] = 1
        End Enum

        Public Enum UecDataGridViewColumnSortMode
            NotSorted = 0
            None = 0
        End Enum

        Public Property AutoDropDown As Boolean
        Public Property Image As Image
        Public Property ImageAlignment As ColumnHeaderImageAlign

        ' A "|" in a header (field name|unit, as the DBConfig texts have it) starts a new line.
        Public Shadows Property HeaderText As String
            Get
                Return MyBase.HeaderText
            End Get
            Set(ByVal value As String)
                MyBase.HeaderText = If(value, "").Replace("|", vbCrLf)
            End Set
        End Property
        Public Property Sorted As UecDataGridViewColumnSortMode

        Public Sub New()
            MyBase.New(New UecTextDataGridViewCell())
        End Sub

        Public Overrides Function Clone() As Object
            Dim col As UecDataGridViewColumn = DirectCast(MyBase.Clone(), UecDataGridViewColumn)
            col.AutoDropDown = Me.AutoDropDown
            col.Image = Me.Image
            col.ImageAlignment = Me.ImageAlignment
            col.Sorted = Me.Sorted
            Return col
        End Function

    End Class

    ''' <summary>
    ''' A text cell that shows DisplayValue (when set) instead of its Value, with a command button
    ''' (CommandType button kinds: the grid raises UecCellCommandClick) or a drop-down list
    ''' (CommandType list kinds with ObjList/ColonneCombo: the grid raises UecCellComboClick after
    ''' setting Value to the picked item's ValueMember), and a read-only state UecReadOnly.
    ''' </summary>
    Public Class UecTextDataGridViewCell
        Inherits DataGridViewTextBoxCell

        ''' <summary>
        ''' A value equal to the one held raises no CellValueChanged (as on Windows; Mono raises it
        ''' for any other object, such as a new box of the same number, and a handler that writes
        ''' the value back then never ends).
        ''' </summary>
        Protected Overrides Function SetValue(ByVal rowIndex As Integer, ByVal value As Object) As Boolean
            Dim objGrid As UecDataGridView = TryCast(Me.DataGridView, UecDataGridView)
            If objGrid Is Nothing OrElse rowIndex < 0 OrElse Not Object.Equals(GetValue(rowIndex), value) Then Return MyBase.SetValue(rowIndex, value)
            objGrid.SameValue = True
            Try
                Return MyBase.SetValue(rowIndex, value)
            Finally
                objGrid.SameValue = False
            End Try
        End Function

        Public Enum comboInitType
            byList = 1
        End Enum

        Public Property ButtonImage As Image
        Public Property ColonneCombo As ArrayList = New ArrayList()
        Public Property ComboType As comboInitType = comboInitType.byList
        Public Property CommandType As uecText.eCmdType = uecText.eCmdType.cmdNone
        ''' <summary>Shown in place of Value while set; cleared when the user types a new value.</summary>
        Public Property DisplayValue As Object
        Public Property DropDownWidthAsControlWidth As Boolean
        Public Property MaxDropDownItems As Integer = 8
        Public Property MaxValue As Single
        Public Property MinValue As Single
        Public Property ObjList As Object
        Public Property RaiseValueChangedOnTextChanged As Boolean
        Public Property ReadOnlyBackColor As Color = Color.Empty
        Public Property TextAlign As HorizontalAlignment = HorizontalAlignment.Left
        Public Property TextFormat As String = String.Empty
        Public Property TextType As uecText.eTxtType = uecText.eTxtType.Text
        Public Property UecReadOnly As Boolean
        Public Property ValueMember As String = String.Empty

        ''' <summary>The value of a list cell (its Value); set also shows the matching item's text.</summary>
        Public Property SelectedValue As Object
            Get
                Return Me.Value
            End Get
            Set(ByVal value As Object)
                Me.DisplayValue = Nothing
                Dim lstItems As List(Of Object) = UecCombo.ToItemList(ObjList)
                Dim lstCols As List(Of EcCtl.tCols) = UecCombo.ToColList(ColonneCombo)
                For Each obj As Object In lstItems
                    If UecCombo.ValuesEqual(UecCombo.ItemValue(obj, lstCols, ValueMember), value) Then
                        Me.DisplayValue = UecCombo.ItemText(obj, lstCols)
                        Exit For
                    End If
                Next
                Me.Value = value
            End Set
        End Property

        ''' <summary>A control over the cell (its left, width and screen position are those of the cell).</summary>
        Public ReadOnly Property InternalControl As Control
            Get
                Dim grid As UecDataGridView = TryCast(Me.DataGridView, UecDataGridView)
                If grid Is Nothing OrElse Me.RowIndex < 0 Then Return Nothing
                Return grid.CellAnchor(Me.ColumnIndex, Me.RowIndex)
            End Get
        End Property

        Friend Shared Function ButtonWidth(ByVal vintHeight As Integer) As Integer
            Return Math.Max(12, Math.Min(18, vintHeight - 2))
        End Function

        Friend Function IsListKind() As Boolean
            Return CommandType = uecText.eCmdType.cmdCombo OrElse CommandType = uecText.eCmdType.cmdComboText
        End Function

        Friend Function HasComboList() As Boolean
            Return IsListKind() AndAlso Not UecReadOnly AndAlso UecCombo.ToItemList(ObjList).Count > 0
        End Function

        Friend Function HasButton() As Boolean
            Return CommandType = uecText.eCmdType.cmdButton OrElse CommandType = uecText.eCmdType.cmdTextButton OrElse HasComboList()
        End Function

        ''' <summary>False when the text cannot be typed: read-only, button-only or pick-only list cells.</summary>
        Friend Function CanType() As Boolean
            If UecReadOnly OrElse CommandType = uecText.eCmdType.cmdButton Then Return False
            If CommandType = uecText.eCmdType.cmdCombo AndAlso HasComboList() Then Return False
            Return True
        End Function

        Public Overrides Property [ReadOnly] As Boolean
            Get
                Return MyBase.ReadOnly OrElse (Me.DataGridView IsNot Nothing AndAlso Me.RowIndex >= 0 AndAlso Not CanType())
            End Get
            Set(ByVal value As Boolean)
                MyBase.ReadOnly = value
            End Set
        End Property

        Private Function IsNumericKind() As Boolean
            Return TextType = uecText.eTxtType.integer OrElse TextType = uecText.eTxtType.Double
        End Function

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            If DisplayValue IsNot Nothing AndAlso (context And DataGridViewDataErrorContexts.Parsing) = 0 AndAlso Not Me.IsInEditMode Then
                Return DisplayValue.ToString()
            End If
            If IsListKind() AndAlso ObjList IsNot Nothing AndAlso value IsNot Nothing Then
                Dim lstCols As List(Of EcCtl.tCols) = UecCombo.ToColList(ColonneCombo)
                For Each obj As Object In UecCombo.ToItemList(ObjList)
                    If UecCombo.ValuesEqual(UecCombo.ItemValue(obj, lstCols, ValueMember), value) Then Return UecCombo.ItemText(obj, lstCols)
                Next
            End If
            If Not String.IsNullOrEmpty(TextFormat) AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull AndAlso IsNumeric(value) AndAlso Not TypeOf value Is String Then
                Return Convert.ToDouble(value).ToString(TextFormat)
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

        ''' <summary>Typed text: numbers for numeric kinds (kept within MinValue..MaxValue when MaxValue is above MinValue).</summary>
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Me.DisplayValue = Nothing
            Dim str As String = TryCast(formattedValue, String)
            If IsNumericKind() AndAlso str IsNot Nothing Then
                Dim dbl As Double
                If Double.TryParse(str.Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, dbl) Then
                    If MaxValue > MinValue Then dbl = Math.Min(Math.Max(dbl, MinValue), MaxValue)
                    If TextType = uecText.eTxtType.integer Then dbl = Math.Round(dbl)
                    Dim tp As Type = Me.ValueType
                    If tp Is Nothing OrElse tp Is GetType(Object) OrElse tp Is GetType(String) Then
                        If TextType = uecText.eTxtType.integer Then Return CInt(dbl)
                        Return dbl
                    End If
                    Return Convert.ChangeType(dbl, If(Nullable.GetUnderlyingType(tp), tp), CultureInfo.CurrentCulture)
                End If
            End If
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function

        Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
            Dim st As New DataGridViewCellStyle(cellStyle)
            If UecReadOnly AndAlso Not ReadOnlyBackColor.IsEmpty Then st.BackColor = ReadOnlyBackColor
            Select Case TextAlign
                Case HorizontalAlignment.Right : st.Alignment = DataGridViewContentAlignment.MiddleRight
                Case HorizontalAlignment.Center : st.Alignment = DataGridViewContentAlignment.MiddleCenter
            End Select
            Dim blnButton As Boolean = HasButton()
            Dim intBtn As Integer = ButtonWidth(cellBounds.Height)
            If blnButton Then st.Padding = New Padding(st.Padding.Left, st.Padding.Top, st.Padding.Right + intBtn + 2, st.Padding.Bottom)
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, st, advancedBorderStyle, paintParts)
            If Not blnButton Then Return
            Dim rect As New Rectangle(cellBounds.Right - intBtn - 2, cellBounds.Y + 1, intBtn, cellBounds.Height - 3)
            If HasComboList() Then
                ControlPaint.DrawComboButton(graphics, rect, ButtonState.Normal)
            Else
                ControlPaint.DrawButton(graphics, rect, ButtonState.Normal)
                If ButtonImage IsNot Nothing Then
                    Dim sz As Integer = Math.Min(rect.Width, rect.Height) - 4
                    graphics.DrawImage(ButtonImage, New Rectangle(rect.X + (rect.Width - sz) \ 2, rect.Y + (rect.Height - sz) \ 2, sz, sz))
                Else
                    TextRenderer.DrawText(graphics, "...", st.Font, rect, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            End If
        End Sub

        Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, ByVal setSize As Boolean, ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean)
            If HasButton() Then
                Dim intBtn As Integer = ButtonWidth(cellBounds.Height) + 2
                cellBounds.Width -= intBtn
                cellClip.Width = Math.Max(0, cellClip.Width - intBtn)
            End If
            MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
        End Sub

        Public Overrides Function Clone() As Object
            Dim cell As UecTextDataGridViewCell = DirectCast(MyBase.Clone(), UecTextDataGridViewCell)
            cell.ButtonImage = ButtonImage
            cell.ColonneCombo = If(ColonneCombo Is Nothing, Nothing, New ArrayList(ColonneCombo))
            cell.ComboType = ComboType
            cell.CommandType = CommandType
            cell.DisplayValue = DisplayValue
            cell.DropDownWidthAsControlWidth = DropDownWidthAsControlWidth
            cell.MaxDropDownItems = MaxDropDownItems
            cell.MaxValue = MaxValue
            cell.MinValue = MinValue
            cell.ObjList = ObjList
            cell.RaiseValueChangedOnTextChanged = RaiseValueChangedOnTextChanged
            cell.ReadOnlyBackColor = ReadOnlyBackColor
            cell.TextAlign = TextAlign
            cell.TextFormat = TextFormat
            cell.TextType = TextType
            cell.UecReadOnly = UecReadOnly
            cell.ValueMember = ValueMember
            Return cell
        End Function

    End Class

    ''' <summary>
    ''' A number cell limited to Minimum..Maximum with DecimalPlaces decimals (typed values are
    ''' brought inside the range and rounded).
    ''' </summary>
    Public Class UecUpDownDataGridViewCell
        Inherits DataGridViewTextBoxCell

        Public Property AllowMouseWheel As Boolean = True
        Public Property DecimalPlaces As Integer
        Public Property Maximum As Decimal = 100
        Public Property Minimum As Decimal = 0
        Public Property TextAlignment As HorizontalAlignment = HorizontalAlignment.Left

        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
            Dim dec As Decimal
            Dim str As String = TryCast(formattedValue, String)
            If str IsNot Nothing AndAlso Decimal.TryParse(str.Trim(), NumberStyles.Number, CultureInfo.CurrentCulture, dec) Then
                dec = Math.Round(Math.Min(Math.Max(dec, Minimum), Maximum), Math.Max(0, DecimalPlaces))
                Dim tp As Type = Me.ValueType
                ' A bound cell gives the type of its item's property, as Windows converts the value it
                ' pushes to the bound item (Mono pushes it as it is).
                Dim objItem As Object = If(Me.OwningRow Is Nothing, Nothing, Me.OwningRow.DataBoundItem)
                If objItem IsNot Nothing AndAlso Me.OwningColumn IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.OwningColumn.DataPropertyName) Then
                    Dim objProp As PropertyDescriptor = TypeDescriptor.GetProperties(objItem).Find(Me.OwningColumn.DataPropertyName, True)
                    If objProp IsNot Nothing Then tp = objProp.PropertyType
                End If
                If tp Is Nothing OrElse tp Is GetType(Object) OrElse tp Is GetType(String) Then Return dec
                Return Convert.ChangeType(dec, If(Nullable.GetUnderlyingType(tp), tp), CultureInfo.CurrentCulture)
            End If
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function

        Public Overrides Function Clone() As Object
            Dim cell As UecUpDownDataGridViewCell = DirectCast(MyBase.Clone(), UecUpDownDataGridViewCell)
            cell.AllowMouseWheel = AllowMouseWheel
            cell.DecimalPlaces = DecimalPlaces
            cell.Maximum = Maximum
            cell.Minimum = Minimum
            cell.TextAlignment = TextAlignment
            Return cell
        End Function

    End Class

End Namespace

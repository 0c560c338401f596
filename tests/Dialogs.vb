Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers a modal dialog the way a user does: once a form of the given type is shown, runs the
''' test's action on it (fill inputs, choose a row, press OK) from the dialog's own message loop.
''' </summary>
Public Module Dialogs
    Public Sub WhenShown(Of TForm As Form)(ByVal action As Action(Of TForm))
        Dim handler As EventHandler = Nothing
        handler = Sub(sender, e)
                      Dim objForm As TForm = Application.OpenForms.OfType(Of TForm)().FirstOrDefault()
                      If objForm IsNot Nothing AndAlso objForm.Visible Then
                          RemoveHandler Application.Idle, handler
                          action(objForm)
                      End If
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    ''' <summary>Once the open-file dialog shows, goes to the file's folder, then types the path as its file name and presses Open.</summary>
    Public Sub ScegliFile(ByVal strFile As String)
        Dim handler As EventHandler = Nothing
        handler = Sub(sender, e)
                      Dim objForm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
                      If objForm IsNot Nothing Then
                          RemoveHandler Application.Idle, handler
                          ' The folder first: Mono's dialog opens in the last folder it used, which may be gone.
                          For Each strTesto As String In {IO.Path.GetDirectoryName(strFile), strFile}
                              objForm.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strTesto
                              DirectCast(objForm.AcceptButton, Button).PerformClick()
                          Next
                      End If
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    ''' <summary>Clicks the dialog's button with the given name (as a user would).</summary>
    Public Sub Click(ByVal objForm As Form, ByVal strButton As String)
        DirectCast(objForm.Controls.Find(strButton, True).First(), Button).PerformClick()
    End Sub

    ''' <summary>Makes the grid row whose cell (in the named column, else the first) shows the value the chosen one.</summary>
    Public Sub ScegliRiga(ByVal objForm As Form, ByVal strGriglia As String, ByVal strValore As String, Optional ByVal strColonna As String = Nothing)
        Dim dgv As DataGridView = DirectCast(objForm.Controls.Find(strGriglia, True).First(), DataGridView)
        Dim intColonna As Integer = If(strColonna Is Nothing, 0, dgv.Columns(strColonna).Index)
        Dim objRiga As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(intColonna).Value) = strValore)
        dgv.CurrentCell = objRiga.Cells(intColonna)
        dgv.ClearSelection()
        objRiga.Selected = True
    End Sub

    ''' <summary>Presses a ribbon button of the archive window.</summary>
    Public Sub Premi(ByVal objButton As RibbonButton)
        GetType(RibbonButton).GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objButton, Nothing)
    End Sub

    ''' <summary>Runs the action; each message box shown meanwhile is read and answered with its first button. Returns their texts.</summary>
    Public Function MessaggiDurante(ByVal vAction As Action) As List(Of String)
        Dim lstTesti As New List(Of String)
        Dim lstForm As New List(Of Form)
        Dim handler As EventHandler = Sub(sender, e)
                                          For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToList()
                                              lstTesti.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                                              lstForm.Add(frm)
                                              frm.Controls.OfType(Of Button)().First().PerformClick()
                                          Next
                                      End Sub
        AddHandler Application.Idle, handler
        Try
            vAction()
        Finally
            RemoveHandler Application.Idle, handler
            ' Mono leaves an answered message box to the finalizer, which fails where its owner window is gone by then.
            lstForm.ForEach(Sub(f) f.Dispose())
        End Try
        Return lstTesti
    End Function

    ''' <summary>Clicks the button of the grid cell that shows the field, as a user does.</summary>
    Public Sub Comando(ByVal dgv As DataGridView, ByVal intRiga As Integer, ByVal intCampo As Integer)
        Dim objCella As DataGridViewCell = Cella(dgv, intRiga, intCampo)
        dgv.FirstDisplayedScrollingColumnIndex = objCella.ColumnIndex
        ' The press makes the cell the current one (editing it, in a grid that edits on enter).
        dgv.CurrentCell = objCella
        Dim rect As Drawing.Rectangle = dgv.GetCellDisplayRectangle(objCella.ColumnIndex, intRiga, False)
        Dim e As New DataGridViewCellMouseEventArgs(objCella.ColumnIndex, intRiga, rect.Width - 3, 3, New MouseEventArgs(MouseButtons.Left, 1, rect.Right - 3, rect.Y + 3, 0))
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {e})
    End Sub

    ''' <summary>Clicks, in the drop-down list that is open (Mono gives it the keyboard), the row whose first column shows the text.</summary>
    Public Sub ScegliDallaLista(ByVal strTesto As String)
        Dim objLista As ToolStrip = DirectCast(GetType(Application).GetField("keyboard_capture", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ToolStrip)
        Dim ctl As Control = DirectCast(objLista.Items(0), ToolStripControlHost).Control
        Dim rect As Drawing.Rectangle
        If TypeOf ctl Is ListBox Then
            rect = DirectCast(ctl, ListBox).GetItemRectangle(DirectCast(ctl, ListBox).Items.IndexOf(strTesto))
        Else
            rect = DirectCast(ctl, ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = strTesto).Bounds
        End If
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New MouseEventArgs(MouseButtons.Left, 1, rect.X + 3, rect.Y + 3, 0)})
    End Sub

    ''' <summary>Presses a key on the control: key down and up (WM_KEYDOWN, WM_KEYUP) posted to its window's message loop, as the keyboard does.</summary>
    Public Sub Tasto(ByVal ctl As Control, ByVal eTasto As Keys)
        Dim asm As Assembly = GetType(Control).Assembly
        Dim objPost As MethodInfo = asm.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), asm.GetType("System.Windows.Forms.Msg"), GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each intMsg As Integer In {&H100, &H101}
            objPost.Invoke(Nothing, {ctl.Handle, [Enum].ToObject(asm.GetType("System.Windows.Forms.Msg"), intMsg), New IntPtr(eTasto), IntPtr.Zero})
        Next
    End Sub
    ''' <summary>The cell of the archive grid's row that shows the field.</summary>
    Public Function Cella(ByVal dgv As DataGridView, ByVal intRiga As Integer, ByVal intCampo As Integer) As DataGridViewCell
        Return dgv.Rows(intRiga).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Tag IsNot Nothing AndAlso CInt(CallByName(c.Tag, "Campo", CallType.Get)) = intCampo)
    End Function

    ''' <summary>Copies a group of the library into the user archive as group intGruppo, and one of its elements as element intGruppo x 1000 + code.</summary>
    Public Sub CopiaInUtente(ByVal eArchivio As Valvano.EcDitte.eArcDB, ByVal intPagina As Integer, ByVal intCodice As Integer, Optional ByVal intGruppo As Integer = 9)
        Assert.True(EcArch.modArchivi.FiltraDati(eArchivio, Valvano.EcDitte.eArcTable.Gruppi, Valvano.EcDitte.eArcType.EC, "@0@=" & intPagina, ""))
        Dim objRecord As Hashtable = DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)
        objRecord(-1) = 1
        objRecord(0) = intGruppo
        Assert.True(EcArch.modArchivi.InsertDato(eArchivio, Valvano.EcDitte.eArcTable.Gruppi, objRecord))
        Assert.True(EcArch.modArchivi.FiltraDati(eArchivio, Valvano.EcDitte.eArcTable.Elementi, Valvano.EcDitte.eArcType.EC, "@0@=" & intCodice, ""))
        objRecord = DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)
        objRecord(0) = intGruppo * 1000 + intCodice
        objRecord(1) = intGruppo
        Assert.True(EcArch.modArchivi.InsertDato(eArchivio, Valvano.EcDitte.eArcTable.Elementi, objRecord))
    End Sub
End Module

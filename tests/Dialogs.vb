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
End Module

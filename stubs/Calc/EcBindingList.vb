' Stand-in for the outside binding list that the code uses as Valvano.EcBindingList(Of T): a
' BindingList(Of T) that finds an item by a property value, moves an item to another index,
' and asks before an item is removed (BeforeDelete; Cancel keeps the item).
Imports System.ComponentModel

Namespace Valvano

    Public Class EcBindingList(Of T)
        Inherits BindingList(Of T)

        ''' <summary>Raised before an item leaves the list; setting e.Cancel keeps it.</summary>
        Public Event BeforeDelete(ByVal Item As T, ByVal e As CancelEventArgs)

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' First item whose property vstrProp equals vobjValue (compared as VB "=" does), or
        ''' Nothing when no item matches.
        ''' </summary>
        Public Function GetItem(ByVal vstrProp As String, ByVal vobjValue As Object) As T
            For Each objItem As T In Me
                If objItem IsNot Nothing Then
                    Dim objProp As PropertyDescriptor = TypeDescriptor.GetProperties(objItem).Find(vstrProp, True)
                    If objProp IsNot Nothing Then
                        Dim objVal As Object = objProp.GetValue(objItem)
                        If objVal Is Nothing OrElse vobjValue Is Nothing Then
                            If objVal Is vobjValue Then Return objItem
                        ElseIf objVal = vobjValue Then
                            Return objItem
                        End If
                    End If
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Moves the item at vintSource to vintDest. The list reports one ItemMoved change, so
        ''' a bound grid sees a move, not a removal and an addition, and BeforeDelete is not raised.
        ''' </summary>
        Public Sub MoveAt(ByVal vintSource As Integer, ByVal vintDest As Integer)
            If vintSource = vintDest Then Exit Sub
            Dim objItem As T = Me(vintSource)
            Dim blnRaise As Boolean = RaiseListChangedEvents
            RaiseListChangedEvents = False
            Try
                MyBase.RemoveItem(vintSource)
                MyBase.InsertItem(vintDest, objItem)
            Finally
                RaiseListChangedEvents = blnRaise
            End Try
            If blnRaise Then OnListChanged(New ListChangedEventArgs(ListChangedType.ItemMoved, vintDest, vintSource))
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim e As New CancelEventArgs(False)
            RaiseEvent BeforeDelete(Me(index), e)
            If e.Cancel Then Exit Sub
            MyBase.RemoveItem(index)
        End Sub

    End Class

End Namespace

Imports System.Windows.Forms

Namespace EcArch
''' <summary>
''' Lets a dialog use a window as its owner when only a raw handle is available.
''' </summary>
Friend Class clsWin32Window
    Implements IWin32Window

    ''' <summary>
    ''' Handle della Windows da visualizzare
    ''' </summary>
    Private mintHandle As IntPtr

    ''' <summary>
    ''' Costruttore della class
    ''' </summary>
    ''' <param name="vintHandle">Handle della Windows</param>
    Public Sub New(ByVal vintHandle As IntPtr)
        ' The handle is stored unchecked and the window is never tracked or closed, so it must
        ' stay open while the dialog uses it.
        mintHandle = vintHandle
    End Sub

    ''' <summary>
    ''' Restituisce l'handle della Windows da visualizzare nella modale
    ''' </summary>
    Public ReadOnly Property Handle() As IntPtr Implements IWin32Window.Handle
        Get
            Return mintHandle
        End Get
    End Property
End Class
End Namespace

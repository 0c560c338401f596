' Pairs a single-precision number with a description text, both fixed by the constructor and
' afterwards only readable, since no member changes either field.
Namespace EcArch
Public Class ComboEditBase
    Private msngValue As Single
    Private mstrDescr As String
    Public Sub New(ByVal vsngValue As Single, ByVal vstrDescr As String)
        msngValue = vsngValue
        mstrDescr = vstrDescr
    End Sub
    Public ReadOnly Property Value() As Single
        Get
            Return msngValue
        End Get
    End Property
    Public ReadOnly Property Descr() As String
        Get
            Return mstrDescr
        End Get
    End Property
End Class
End Namespace

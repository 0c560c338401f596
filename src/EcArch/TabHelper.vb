Namespace EcArch
Friend Class TabHelper

    Private mstrNomeCampo As String = String.Empty
    Private mobjTipoCampo As Object
    Private mintDGPosition As Integer = -1
    Private mblnFake As Boolean = False
    Private mblnReadOnly As Boolean = False
    Private mblnIsAutoNumber As Boolean = False

    ''' <summary>
    ''' Fake comes before read-only in the parameter order, so positional calls must follow this
    ''' order.
    ''' A field given without a type is text (VariantType.String).
    ''' fieldShow and fieldList (field shown in the grid and in lists) are taken but not kept: the
    ''' columns shown follow DBConfig (ColVisible), and nothing reads them from the map.
    ''' </summary>
    Public Sub New(ByVal vstrNomeCampo As String, Optional ByVal vobjTipoCampo As Object = VariantType.String, Optional ByVal vblnFake As Boolean = False,
                   Optional ByVal vblnReadOnly As Boolean = False, Optional ByVal vblnIsAutoNumber As Boolean = False,
                   Optional ByVal fieldShow As Boolean = True, Optional ByVal fieldList As Boolean = True)
        mstrNomeCampo = vstrNomeCampo : mobjTipoCampo = vobjTipoCampo : mblnReadOnly = vblnReadOnly : mblnFake = vblnFake
        mblnIsAutoNumber = vblnIsAutoNumber
    End Sub
    Public ReadOnly Property NomeCampo As String
        Get
            Return mstrNomeCampo
        End Get
    End Property
    ''' <summary>
    ''' The cast runs on every read. A stored Nothing reads as VariantType.Empty, and a value that
    ''' cannot convert fails here, not in the constructor.
    ''' </summary>
    Public ReadOnly Property TipoCampo As VariantType
        Get
            Return CType(mobjTipoCampo, VariantType)
        End Get
    End Property
    Public ReadOnly Property IsFake As Boolean
        Get
            Return mblnFake
        End Get
    End Property
    Public ReadOnly Property OnlyRead As Boolean
        Get
            Return mblnReadOnly
        End Get
    End Property
    Public ReadOnly Property IsAutoNumber As Boolean
        Get
            Return mblnIsAutoNumber
        End Get
    End Property
    ''' <summary>
    ''' Stays -1 until set, because the constructor does not take a position.
    ''' </summary>
    Public Property Position As Integer
        Get
            Return mintDGPosition
        End Get
        Set(vintPos As Integer)
            mintDGPosition = vintPos
        End Set
    End Property
End Class
End Namespace

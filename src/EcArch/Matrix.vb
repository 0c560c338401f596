Namespace EcArch
  ''' <summary>
  ''' Rectangular matrix of Double, indexed from 0: frmPuntoLavoroPompa keeps the pump points
  ''' (one row per point) and the curve coefficients (one row per power of the flow) in it.
  ''' </summary>
  Public Class Matrix

        Private mdblValori(,) As Double

        ''' <summary>
        ''' A matrix of vintRighe x vintColonne zeros.
        ''' </summary>
        Public Sub New(ByVal vintRighe As Integer, ByVal vintColonne As Integer)
            ReDim mdblValori(vintRighe - 1, vintColonne - 1)
        End Sub

        Public ReadOnly Property Rows() As Integer
            Get
                Return mdblValori.GetLength(0)
            End Get
        End Property

        Default Public Property Item(ByVal i As Integer, ByVal j As Integer) As Double
            Get
                Return mdblValori(i, j)
            End Get
            Set(ByVal value As Double)
                mdblValori(i, j) = value
            End Set
        End Property

  End Class
End Namespace

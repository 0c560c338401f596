Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta di una pompa per due punti di lavoro (sfavorito e favorito): sono elencate le pompe la cui
''' curva serve almeno uno dei due punti (CalcolaDPPompaFavSfav).
''' </summary>
Public Class frmSceltaPompa
    Inherits frmSceltaPompaBase

    ''' <summary>
    ''' Dati del circuito sfavorito e favorito, nell'ordine delle colonne di CalcolaDPPompaFavSfav.
    ''' </summary>
    Public Property DatiCurvaSfav As Double() = New Double(5) {}
    Public Property DatiCurvaFav As Double() = New Double(5) {}

    Public Sub New(ByVal vobjArcType As eArcType, ByVal vintImpieghi As Integer, ByVal vblnImpieghiTutti As Boolean)
        MyBase.New(vobjArcType, vintImpieghi, vblnImpieghiTutti)
        Me.Name = "frmSceltaPompa"
    End Sub

    Protected Overrides Function DescrizioneRichiesta() As String
        Return String.Format("Sfavorito: portata {0:0.00} prevalenza {1:0.00}   Favorito: portata {2:0.00} prevalenza {3:0.00}", _
                             DatiCurvaSfav(1), DatiCurvaSfav(2), DatiCurvaFav(1), DatiCurvaFav(2))
    End Function

    Protected Overrides Function PompaIdonea(ByVal veTipo As eArcType, ByVal vlngCodice As Long, ByRef rstrEsito As String) As Boolean
        Dim dblDatiCurve(1, 5) As Double
        For intCol As Integer = 0 To 5
            dblDatiCurve(0, intCol) = DatiCurvaSfav(intCol)
            dblDatiCurve(1, intCol) = DatiCurvaFav(intCol)
        Next
        Dim dblW(1) As Double
        Dim dblDp(1) As Double
        Dim dblDpInt1 As Double
        Dim dblDpInt2 As Double
        Dim shtCurva(1) As Short
        Dim shtCurve As Short
        If CalcolaDPPompaFavSfav(vlngCodice, veTipo, dblDatiCurve, dblW, dblDp, dblDpInt1, dblDpInt2, shtCurva, shtCurve) <> 0 Then Return False
        rstrEsito = String.Format("{0:0.00} / {1:0.00}", dblDpInt1, dblDpInt2)
        Return True
    End Function

End Class
End Namespace

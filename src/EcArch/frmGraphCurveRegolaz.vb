Namespace EcArch
''' <summary>
''' Grafico dei Kv delle posizioni di regolazione di una valvola, nell'ordine della tabella.
''' </summary>
Public Class frmGraphCurveRegolaz

    Public Sub New(ByVal vstrDescrizione As String, ByVal vdblCurve() As Double)
        InitializeComponent()
        Dim objPane As ZedGraph.GraphPane = zgcCurve.GraphPane
        objPane.Title.Text = vstrDescrizione
        objPane.XAxis.Title.Text = "Posizione"
        objPane.YAxis.Title.Text = "Kv [m³/h]"
        Dim objPunti As New ZedGraph.PointPairList
        For intPos As Integer = 0 To vdblCurve.Length - 1
            objPunti.Add(intPos + 1, vdblCurve(intPos))
        Next
        objPane.AddCurve("Kv", objPunti, Color.Blue, ZedGraph.SymbolType.Circle)
        zgcCurve.AxisChange()
    End Sub

End Class
End Namespace

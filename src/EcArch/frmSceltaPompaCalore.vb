Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta di una pompa di calore: come frmSceltaGeneratore, sui gruppi che offrono il servizio
''' richiesto; la potenza di ogni modello è quella resa alla temperatura della sorgente fredda
''' (modificabile) e alla temperatura di mandata (GetPompaCaloreCopGuePu), o quella nominale se il
''' calcolo non dà un valore.
''' </summary>
Public Class frmSceltaPompaCalore
    Inherits frmSceltaGeneratore

    ''' <summary>
    ''' Servizio is used as a bit mask in GruppoValido and must be set before the list loads.
    ''' </summary>
    Public Property Servizio As ePompeCaloreServizio
    ''' <summary>
    ''' TempMandata is passed to the COP calculation through CInt, which rounds halves to even, so
    ''' 44.5 becomes 44.
    ''' </summary>
    Public Property TempMandata As Double

    Public Sub New(ByVal vobjArcType As eArcType)
        MyBase.New(vobjArcType)
        Me.Name = "frmSceltaPompaCalore"
        Me.Text = "Scelta pompa di calore"
        ' The temperature panel is shown only by this subclass.
        pnlTemperatura.Visible = True
    End Sub

    Public Property TempSorgFredda() As Integer
        Get
            Return CInt(nudTempSorgFredda.Value)
        End Get
        Set(ByVal value As Integer)
            ' The value is clamped to the control's range, so a value below Minimum becomes
            ' Minimum instead of raising an exception.
            nudTempSorgFredda.Value = Math.Min(Math.Max(value, nudTempSorgFredda.Minimum), nudTempSorgFredda.Maximum)
        End Set
    End Property

    Private Sub nudTempSorgFredda_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTempSorgFredda.ValueChanged
        ' Changes made before the form is visible do not reload; once it is shown, every change
        ' reloads the list at the new source temperature.
        If Me.Visible Then Carica()
    End Sub

    Protected Overrides ReadOnly Property Archivio() As eArcDB
        Get
            Return eArcDB.PompeCalore
        End Get
    End Property

    Protected Overrides Function GruppoValido(ByVal vobjGruppo As Hashtable) As Boolean
        ' Bitwise And keeps a group that shares any bit with Servizio; for example, group value 6
        ' with Servizio 2 gives 2 and is kept, while Servizio 1 gives 0 and is dropped.
        Return (checkInt(vobjGruppo(CInt(eArcPompeCaloreTg.Servizio))) And Servizio) <> 0
    End Function

    Protected Overrides Function DescrizioneRichiesta() As String
        Return MyBase.DescrizioneRichiesta() & String.Format("   Mandata: {0:0.0} °C", TempMandata)
    End Function

    Protected Overrides Function CreaElemento(ByVal veTipo As eArcType, ByVal vobjRecord As Hashtable) As clsGenCompatibile
        Dim objGen As New clsGenCompatibile
        Dim dblCop As Double
        Dim dblPu As Double
        objGen.ModelID = checkInt(vobjRecord(CInt(eArcPompeCaloreTi.pcCodice)))
        objGen.PageID = checkInt(vobjRecord(CInt(eArcPompeCaloreTi.pcPagina)))
        objGen.Modello = checkString(vobjRecord(CInt(eArcPompeCaloreTi.pcModello)))
        GetPompaCaloreCopGuePu(veTipo, objGen.ModelID, TempSorgFredda, CInt(TempMandata), dblCop, dblPu)
        ' A computed output of zero or less falls back to the nominal output stored in the record.
        If dblPu <= 0 Then dblPu = checkDouble(vobjRecord(CInt(eArcPompeCaloreTi.pcPU)))
        objGen.PotUtileNom = dblPu
        objGen.CodPompaID = checkInt(vobjRecord(CInt(eArcPompeCaloreTi.pcCodPompa)))
        ' The pressure drop is derived from the record's Kv through DpDaKv.
        objGen.Dp = DpDaKv(checkDouble(vobjRecord(CInt(eArcPompeCaloreTi.pcKv))))
        Return objGen
    End Function

End Class
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta di un refrigeratore: come frmSceltaGeneratore, sulla potenza nominale dei refrigeratori.
''' </summary>
Public Class frmSceltaRefrigeratore
    Inherits frmSceltaGeneratore

    Public Sub New(ByVal vobjArcType As eArcType)
        MyBase.New(vobjArcType)
        Me.Name = "frmSceltaRefrigeratore"
        Me.Text = "Scelta refrigeratore"
    End Sub

    Public ReadOnly Property lngCodiceRefrScelto() As Long
        Get
            Return lngCodiceGenScelto
        End Get
    End Property

    Protected Overrides ReadOnly Property Archivio() As eArcDB
        Get
            Return eArcDB.Refrigeratori
        End Get
    End Property

    Protected Overrides Function CreaElemento(ByVal veTipo As eArcType, ByVal vobjRecord As Hashtable) As clsGenCompatibile
        Dim objGen As New clsGenCompatibile
        objGen.ModelID = checkInt(ValoreCampo(vobjRecord, eArcRefrigTi.Codice))
        objGen.PageID = checkInt(ValoreCampo(vobjRecord, eArcRefrigTi.Pagina))
        objGen.Modello = checkString(ValoreCampo(vobjRecord, eArcRefrigTi.Modello))
        objGen.PotUtileNom = checkDouble(ValoreCampo(vobjRecord, eArcRefrigTi.PotNominale))
        objGen.CodPompaID = checkInt(ValoreCampo(vobjRecord, eArcRefrigTi.CodPompa))
        objGen.Dp = DpDaKv(checkDouble(ValoreCampo(vobjRecord, eArcRefrigTi.Kv)))
        Return objGen
    End Function

End Class
End Namespace

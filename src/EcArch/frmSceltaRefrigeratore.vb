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

    ''' <summary>
    ''' This returns the same code the base form stores as the chosen generator.
    ''' </summary>
    Public ReadOnly Property lngCodiceRefrScelto() As Long
        Get
            Return lngCodiceGenScelto
        End Get
    End Property

    Protected Overrides ReadOnly Property Archivio() As eArcDB
        Get
            ' This tells the base form to read its groups and models from the refrigerator
            ' archive.
            Return eArcDB.Refrigeratori
        End Get
    End Property

    Protected Overrides Function CreaElemento(ByVal veTipo As eArcType, ByVal vobjRecord As Hashtable) As clsGenCompatibile
        Dim objGen As New clsGenCompatibile
        objGen.ModelID = checkInt(vobjRecord(CInt(eArcRefrigTi.Codice)))
        objGen.PageID = checkInt(vobjRecord(CInt(eArcRefrigTi.Pagina)))
        objGen.Modello = checkString(vobjRecord(CInt(eArcRefrigTi.Modello)))
        ' The nominal power is used as it is, with no temperature correction.
        objGen.PotUtileNom = checkDouble(vobjRecord(CInt(eArcRefrigTi.PotNominale)))
        objGen.CodPompaID = checkInt(vobjRecord(CInt(eArcRefrigTi.CodPompa)))
        ' The pressure drop is derived from the record's Kv through DpDaKv.
        objGen.Dp = DpDaKv(checkDouble(vobjRecord(CInt(eArcRefrigTi.Kv))))
        Return objGen
    End Function

End Class
End Namespace

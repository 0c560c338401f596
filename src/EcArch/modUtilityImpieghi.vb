Imports System.Data.Common

Namespace EcArch
Partial Public Module modUtility

#Region "Testi di impieghi e ambienti"

    ''' <summary>
    ''' True when the field holds a bit set of uses, that is when GetImpieghiListValues lists
    ''' options for it.
    ''' </summary>
    Friend Function IsCampoTipoImpiego(ByVal vintArchivio As Integer, ByVal vintTabella As Integer, ByVal vintCampo As Integer) As Boolean
        Return GetImpieghiListValues(vintArchivio, vintTabella, vintCampo).Count > 0
    End Function

    ''' <summary>
    ''' Text of a bit set of uses: the labels of the set bits, joined by ", " in the order of
    ''' GetImpieghiListValues. A main use (one of the set bits) comes first.
    ''' </summary>
    Friend Function creaStrImpieghi(ByVal vintArchivio As Integer, ByVal vintTabella As Integer, ByVal vintCampo As Integer, _
                                    ByVal vintImpieghi As Integer, Optional ByVal vintImpiegoMain As Integer = 0) As String
        Dim lstTesti As New List(Of String)
        Dim lstImpieghi As List(Of clsImpiegoItem) = GetImpieghiListValues(vintArchivio, vintTabella, vintCampo)

        For Each objItem As clsImpiegoItem In lstImpieghi
            If objItem.Valore = vintImpiegoMain AndAlso (vintImpieghi And objItem.Valore) <> 0 Then
                lstTesti.Add(objItem.Descrizione)
            End If
        Next
        For Each objItem As clsImpiegoItem In lstImpieghi
            If objItem.Valore <> vintImpiegoMain AndAlso (vintImpieghi And objItem.Valore) <> 0 Then
                lstTesti.Add(objItem.Descrizione)
            End If
        Next

        Return String.Join(", ", lstTesti)
    End Function

    ''' <summary>
    ''' Text of the rooms bit set (eCodAmbienti): the room abbreviations joined by ", ", with the
    ''' free text vstrAltro for the Altro bit.
    ''' </summary>
    Friend Function creaStrAmbienti(ByVal vintAmbienti As Integer, ByVal vstrAltro As String) As String
        Dim lstTesti As New List(Of String)

        If (vintAmbienti And modConstants.eCodAmbienti.CentraleTermica) <> 0 Then lstTesti.Add(My.Resources.strSiglaAmbienteCT)
        If (vintAmbienti And modConstants.eCodAmbienti.Esterno) <> 0 Then lstTesti.Add(My.Resources.strSiglaAmbienteAE)
        If (vintAmbienti And modConstants.eCodAmbienti.InternoCivile) <> 0 Then lstTesti.Add(My.Resources.strSiglaAmbienteAIC)
        If (vintAmbienti And modConstants.eCodAmbienti.InternoIndustriale) <> 0 Then lstTesti.Add(My.Resources.strSiglaAmbienteAII)
        If (vintAmbienti And modConstants.eCodAmbienti.Antideflagrazione) <> 0 Then lstTesti.Add(My.Resources.strSiglaAmbienteAD)
        If (vintAmbienti And modConstants.eCodAmbienti.Altro) <> 0 AndAlso checkString(vstrAltro).Length > 0 Then lstTesti.Add(vstrAltro)

        Return String.Join(", ", lstTesti)
    End Function

#End Region

#Region "Impieghi dei tubi"

    ''' <summary>
    ''' The pipe uses of the archive last read by caricaIDImpieghiTubi (table UTILIZZI1702): code,
    ''' symbol and description at the same index.
    ''' </summary>
    Friend maintImpieghiTubiCodici() As Integer = {}
    Friend maStrImpieghiTubiSimboli() As String = {}
    Friend maStrImpieghiTubiDesc() As String = {}

    ''' <summary>
    ''' Reads the pipe uses of the EC library (vblnValvano) or of the user archive into the three
    ''' tables above, and returns in raintSelezionati the codes that LINK_IMPIEGHI links to the
    ''' pipe group vintCodTubo (Nothing when none). A use whose code has a description resource
    ''' (strImpieghiTubiDesc01, 02...) shows that text, any other the Descrizione of the table.
    ''' </summary>
    Friend Sub caricaIDImpieghiTubi(ByVal vintCodTubo As Integer, ByVal vblnValvano As Boolean, ByRef raintSelezionati() As Integer)
        Dim objConnection As DbConnection = IIf(vblnValvano, ECConnection, USConnection)
        Dim lstCodici As New List(Of Integer)
        Dim lstSimboli As New List(Of String)
        Dim lstDesc As New List(Of String)
        Dim lstSelezionati As New List(Of Integer)
        Dim blnAlreadyOpen As Boolean = False
        Dim objReader As DbDataReader

        objReader = eseguiQuery("SELECT Codice, Simbolo, Descrizione FROM " & _
                                creaNome(Valvano.EcDitte.eArcDB.Tubi, Valvano.EcDitte.eArcTable.Dettagli, "UTILIZZI") & _
                                " ORDER BY Codice", objConnection, blnAlreadyOpen)
        If objReader IsNot Nothing Then
            While objReader.Read()
                Dim intCodice As Integer = checkInt(objReader("Codice"))
                Dim strDesc As String = My.Resources.ResourceManager.GetString("strImpieghiTubiDesc" & intCodice.ToString("00"), My.Resources.Culture)
                If String.IsNullOrEmpty(strDesc) Then strDesc = checkString(objReader("Descrizione"))
                lstCodici.Add(intCodice)
                lstSimboli.Add(checkString(objReader("Simbolo")))
                lstDesc.Add(strDesc)
            End While
        End If
        chiudiDataReader(objReader, objConnection, blnAlreadyOpen)

        blnAlreadyOpen = False
        If apriConnessione(objConnection, blnAlreadyOpen) Then
            Using objCommand As DbCommand = objConnection.CreateCommand()
                objCommand.CommandText = "SELECT Impiego FROM LINK_IMPIEGHI WHERE Pagina = @Pagina ORDER BY Impiego"
                Dim objParam As DbParameter = objCommand.CreateParameter()
                objParam.ParameterName = "@Pagina"
                objParam.Value = vintCodTubo
                objCommand.Parameters.Add(objParam)
                objReader = objCommand.ExecuteReader()
                While objReader.Read()
                    lstSelezionati.Add(checkInt(objReader("Impiego")))
                End While
                chiudiDataReader(objReader, objConnection, blnAlreadyOpen)
            End Using
        End If

        maintImpieghiTubiCodici = lstCodici.ToArray
        maStrImpieghiTubiSimboli = lstSimboli.ToArray
        maStrImpieghiTubiDesc = lstDesc.ToArray
        raintSelezionati = If(lstSelezionati.Count > 0, lstSelezionati.ToArray, Nothing)
    End Sub

    ''' <summary>
    ''' Symbols of the uses linked to the pipe group vintCodTubo, joined by ", ".
    ''' </summary>
    Friend Function creaStrImpieghiTubi(ByVal vintCodTubo As Integer, ByVal vblnValvano As Boolean) As String
        Dim aintSelezionati() As Integer = Nothing
        Dim lstSimboli As New List(Of String)

        caricaIDImpieghiTubi(vintCodTubo, vblnValvano, aintSelezionati)
        If aintSelezionati IsNot Nothing Then
            For intI As Integer = 0 To maintImpieghiTubiCodici.Length - 1
                If Array.IndexOf(aintSelezionati, maintImpieghiTubiCodici(intI)) >= 0 Then
                    lstSimboli.Add(maStrImpieghiTubiSimboli(intI))
                End If
            Next
        End If

        Return String.Join(", ", lstSimboli)
    End Function

#End Region

End Module
End Namespace

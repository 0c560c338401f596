Imports System.Data.Common

Namespace EcArch
Partial Public Module modUtility

#Region "Tipologie dei componenti di centrale"

    ''' <summary>
    ''' Typologies of the central-plant components (IDTipologia of PAGINE400). The TCSD combo lists
    ''' them in this order.
    ''' </summary>
    Friend maintCompCentrIDTipologia() As Integer = {0, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, _
                                                      25, 26, 27, 28, 29, 30, 31, 32, 33, 34}

    ''' <summary>
    ''' Names of the typologies, index by index with maintCompCentrIDTipologia: the
    ''' strCompCentrDescTipoNN resource of each code, read in the current culture on each call.
    ''' </summary>
    Friend ReadOnly Property mastrCompCentrDescrizione() As String()
        Get
            Return {My.Resources.strCompCentrDescTipo00, My.Resources.strCompCentrDescTipo11, My.Resources.strCompCentrDescTipo12, _
                    My.Resources.strCompCentrDescTipo13, My.Resources.strCompCentrDescTipo14, My.Resources.strCompCentrDescTipo15, _
                    My.Resources.strCompCentrDescTipo16, My.Resources.strCompCentrDescTipo17, My.Resources.strCompCentrDescTipo18, _
                    My.Resources.strCompCentrDescTipo19, My.Resources.strCompCentrDescTipo20, My.Resources.strCompCentrDescTipo21, _
                    My.Resources.strCompCentrDescTipo22, My.Resources.strCompCentrDescTipo23, My.Resources.strCompCentrDescTipo24, _
                    My.Resources.strCompCentrDescTipo25, My.Resources.strCompCentrDescTipo26, My.Resources.strCompCentrDescTipo27, _
                    My.Resources.strCompCentrDescTipo28, My.Resources.strCompCentrDescTipo29, My.Resources.strCompCentrDescTipo30, _
                    My.Resources.strCompCentrDescTipo31, My.Resources.strCompCentrDescTipo32, My.Resources.strCompCentrDescTipo33, _
                    My.Resources.strCompCentrDescTipo34}
        End Get
    End Property

    ''' <summary>
    ''' Index of the typology in maintCompCentrIDTipologia, -1 when it is not listed. The first
    ''' call fills the ten captions and ten units of every typology (see caricaDatiTipologieCompCentr).
    ''' </summary>
    Friend Function GetCompCentrIdxFromTipopogia(ByVal vintTipologia As Integer) As Integer
        If mastrCompCentrDato01 Is Nothing Then caricaDatiTipologieCompCentr()
        Return Array.IndexOf(maintCompCentrIDTipologia, vintTipologia)
    End Function

    ''' <summary>
    ''' Fills mastrCompCentrDato01..10 and mastrCompCentrUMDato01..10 (modUtility.SQLCelle.vb), index by
    ''' index with maintCompCentrIDTipologia, with the captions Dato1..Dato10 and units
    ''' UMDato1..UMDato10 that the EC library (the user archive when only that one is open) gives
    ''' to the groups of each typology in PAGINE400 (first group by Pagina). A typology with no
    ''' group there gets empty texts.
    ''' </summary>
    Private Sub caricaDatiTipologieCompCentr()
        Dim intNum As Integer = maintCompCentrIDTipologia.Length
        Dim astrDati(9)() As String
        Dim astrUM(9)() As String
        Dim ablnLetta(intNum - 1) As Boolean
        Dim objConnection As DbConnection = If(ECConnection, USConnection)
        Dim blnAlreadyOpen As Boolean = False
        Dim objReader As DbDataReader

        For intD As Integer = 0 To 9
            astrDati(intD) = Enumerable.Repeat(String.Empty, intNum).ToArray
            astrUM(intD) = Enumerable.Repeat(String.Empty, intNum).ToArray
        Next

        If objConnection IsNot Nothing Then
            objReader = eseguiQuery("SELECT * FROM " & creaNome(Valvano.EcDitte.eArcDB.CompCentrale, Valvano.EcDitte.eArcTable.Gruppi, "PAGINE") & _
                                    " ORDER BY Pagina", objConnection, blnAlreadyOpen)
            If objReader IsNot Nothing Then
                While objReader.Read()
                    Dim intIdx As Integer = Array.IndexOf(maintCompCentrIDTipologia, checkInt(objReader("IDTipologia")))
                    If intIdx >= 0 AndAlso Not ablnLetta(intIdx) Then
                        ablnLetta(intIdx) = True
                        For intD As Integer = 0 To 9
                            astrDati(intD)(intIdx) = checkString(objReader("Dato" & (intD + 1).ToString))
                            astrUM(intD)(intIdx) = checkString(objReader("UMDato" & (intD + 1).ToString))
                        Next
                    End If
                End While
            End If
            chiudiDataReader(objReader, objConnection, blnAlreadyOpen)
        End If

        mastrCompCentrDato02 = astrDati(1) : mastrCompCentrUMDato01 = astrUM(0)
        mastrCompCentrDato03 = astrDati(2) : mastrCompCentrUMDato02 = astrUM(1)
        mastrCompCentrDato04 = astrDati(3) : mastrCompCentrUMDato03 = astrUM(2)
        mastrCompCentrDato05 = astrDati(4) : mastrCompCentrUMDato04 = astrUM(3)
        mastrCompCentrDato06 = astrDati(5) : mastrCompCentrUMDato05 = astrUM(4)
        mastrCompCentrDato07 = astrDati(6) : mastrCompCentrUMDato06 = astrUM(5)
        mastrCompCentrDato08 = astrDati(7) : mastrCompCentrUMDato07 = astrUM(6)
        mastrCompCentrDato09 = astrDati(8) : mastrCompCentrUMDato08 = astrUM(7)
        mastrCompCentrDato10 = astrDati(9) : mastrCompCentrUMDato09 = astrUM(8)
        mastrCompCentrUMDato10 = astrUM(9)
        ' Dato01 last: GetCompCentrIdxFromTipopogia tests it to know the tables are filled.
        mastrCompCentrDato01 = astrDati(0)
    End Sub

#End Region

End Module
End Namespace

' Holds one entry for a selectable list: a display text plus two Long identifiers that travel with
' it, and ToString returns the text alone, so controls that render items through ToString show
' only the text while the identifiers stay available on the selected object.
Namespace EcArch
Public Class clsDatoCombo
    '********************************************************************************************************************
    'Nome	            :   clsDatoCombo															
    'Descrizione	    :   Classe che rappresenta un dato da caricare sul combo									
    '********************************************************************************************************************
#Region "Dichiarazione proprietà della classe"
    '***********************************************************************************************************************
    'Proprietà rappresentate nel formato "PROPERTY"
    'Proprietà che riproducono variabili già presenti verranno rappresentate nel formato "SUB"
    '***********************************************************************************************************************

#Region "Dichiarazione proprietà della classe in formato PROPERTY"
    '***********************************************************************************************************************
    'Testo da visualizzare
    Private _DatoText As String
    ''' <summary>
    ''' The setter stores any value unchecked, including Nothing, which ToString then passes
    ''' straight through.
    ''' </summary>
    Public Property DatoText() As String
        Get
            Return _DatoText
        End Get
        Set(ByVal value As String)
            _DatoText = value
        End Set
    End Property
    'Codice dell'SS
    Private _IDArch1 As Long
    ''' <summary>
    ''' Defaults to 0 until assigned; nothing ties it to IDArch2, so the two may be equal or either
    ''' left unset.
    ''' </summary>
    Public Property IDArch1() As Long
        Get
            Return _IDArch1
        End Get
        Set(ByVal value As Long)
            _IDArch1 = value
        End Set
    End Property
    'Codice dell'SS
    Private _IDArch2 As Long
    Public Property IDArch2() As Long
        Get
            Return _IDArch2
        End Get
        Set(ByVal value As Long)
            _IDArch2 = value
        End Set
    End Property

#End Region


#End Region

#Region "Overloading"
    '***********************************************************************************************************************
    '***********************************************************************************************************************

    Public Overrides Function ToString() As String
        ' Returns the field itself, so an entry whose text was never set yields Nothing rather
        ' than an empty string.
        Return _DatoText
    End Function

#End Region

End Class
End Namespace

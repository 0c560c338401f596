' Identifies a field by archive, table and integer field number, all fixed at construction. It
' also carries a Tag holding any object, which callers may set and replace at any time.
Imports Valvano

Namespace EcArch
Friend Class clsIdentifier
    Private mobjArch As EcDitte.eArcDB = -1
    Private mobjTab As EcDitte.eArcTable = -1
    Private mobjCampo As Integer = -20
    Private mobjTag As Object

    Public Sub New(ByVal vobjArch As EcDitte.eArcDB, ByVal vobjTab As EcDitte.eArcTable, ByVal vobjCampo As Integer)
        mobjArch = vobjArch
        mobjTab = vobjTab
        mobjCampo = vobjCampo
    End Sub

    Public ReadOnly Property Archivio As EcDitte.eArcDB
        Get
            Return mobjArch
        End Get
    End Property
    Public ReadOnly Property Tabella As EcDitte.eArcTable
        Get
            Return mobjTab
        End Get
    End Property
    Public ReadOnly Property Campo As Integer
        Get
            Return mobjCampo
        End Get
    End Property

    ''' <summary>
    ''' Tag is the only writable member and stays Nothing until a caller assigns it.
    ''' </summary>
    Public Property Tag As Object
        Get
            Return mobjTag
        End Get
        Set(ByVal value As Object)
            mobjTag = value
        End Set
    End Property
End Class
End Namespace

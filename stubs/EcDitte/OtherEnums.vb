' Stand-in for the smaller enums of the Valvano.EcDitte archive library: product type, the
' record states and status field of the host's plant archive, the archive-window modes.
Namespace Valvano.EcDitte

    Public Enum eProdType
        EC500v7 = 0
    End Enum

    Public Enum eImpiantiFields
        CodStatoRecord = 2
    End Enum

    Public Enum eStatiRecord
        AggiuntoDaUtente = 1
        Eliminato = 2
    End Enum

    Public Enum eArchivi
        eArcRADsave = 0
        eArcRADview = 1
        eArcRADlibrary = 2
    End Enum

End Namespace

' Archive contract exposing TabGruppi and TabElementi over one DbConnection; CreateTabs builds the
' tables for a window kind and TrovaTabella returns one by its number.
Imports EcHelper.Constants

Namespace EcArch
Friend Interface IGenericArchive

    ReadOnly Property TabGruppi() As IGenericTable
    ReadOnly Property TabElementi() As IGenericElementsTable

    ReadOnly Property DBConnection() As Common.DbConnection
    ReadOnly Property Valvano() As Boolean
    ReadOnly Property ArcReadOnly() As Boolean
    Sub CreateTabs(ByVal vobjTipoFinestra As eCodFinestra)

    Function TrovaTabella(ByVal vintTabella As Integer) As IGenericTable

End Interface
End Namespace

Namespace EcArch
Partial Public Module modUtility

    ''' <summary>
    ''' Physical table name, built like clsGenericTable.Name: prefix plus 100 * archive + table.
    ''' For example archive 2 and table 1 give "DATI201".
    ''' </summary>
    Friend Function creaNome(ByVal veArchivio As Valvano.EcDitte.eArcDB, ByVal veTabella As Valvano.EcDitte.eArcTable, _
                             Optional ByVal vstrPrefisso As String = "DATI") As String
        Return vstrPrefisso & CStr(100 * CInt(veArchivio) + CInt(veTabella))
    End Function

    ''' <summary>
    ''' Name of the manufacturers table (DITTE0), joined by the group queries on IDMarca = Codice.
    ''' </summary>
    Friend ReadOnly Property NomeDitta() As String
        Get
            Return creaNome(Valvano.EcDitte.eArcDB.Ditte, Valvano.EcDitte.eArcTable.Gruppi, "DITTE")
        End Get
    End Property

End Module
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Funzioni comuni alle finestre di scelta e di dettaglio.
''' </summary>
Friend Module modDialoghi

    ''' <summary>
    ''' Valore di un campo di un record letto con FiltraDati. Le tabelle registrano le chiavi a volte
    ''' come numero e a volte come membro di enumerazione: si cerca in entrambi i modi.
    ''' </summary>
    Friend Function ValoreCampo(ByVal vobjRecord As Hashtable, ByVal vobjCampo As Object) As Object
        If vobjRecord.ContainsKey(vobjCampo) Then Return vobjRecord(vobjCampo)
        Return vobjRecord(CInt(vobjCampo))
    End Function

    ''' <summary>
    ''' Tabella di un archivio già aperto, oppure Nothing se l'archivio non è in TabArchivi.
    ''' </summary>
    Friend Function TabellaArchivio(ByVal veTipo As eArcType, ByVal veArchivio As eArcDB, ByVal veTabella As eArcTable) As IGenericTable
        Dim intKey As Integer = checkArcType(veTipo, veArchivio)
        If Not TabArchivi.ContainsKey(intKey) Then Return Nothing
        Return CType(TabArchivi(intKey), clsGenericArchive).TrovaTabella(veTabella)
    End Function

End Module
End Namespace

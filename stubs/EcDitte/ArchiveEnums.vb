' Stand-in for the archive enums of the Valvano.EcDitte archive library: the archive numbers
' (eArcDB, table names are prefix + 100 x archive + table: PAGINE700, DATI701, DITTE0), the two
' archive kinds (eArcType: EC library or US user archive) and the table numbers inside an
' archive (eArcTable: the Tabelle key of clsArchivioX).
Namespace Valvano.EcDitte

    Public Enum eArcDB
        None = -1
        Ditte = 0
        Collettori = 1
        Bruciatori = 2
        Generatori = 3
        CompCentrale = 4
        Isolanti = 5
        Pompe = 6
        Radiatori = 7
        Refrigeratori = 8
        Scambiatori = 9
        UTA = 10
        Vasi = 11
        ValvoleIntercettazione = 12
        ValvoleSicurezza = 13
        VentilConv = 14
        Valvole = 15
        Vari = 16
        Tubi = 17
        Camini = 18
        CompL46 = 19
        Riduttori = 20
        Pannelli = 21
        Materiali = 22
        Strutture = 23
        PannelliFoto = 24
        Pannelli_Solari = 25
        Sprinkler = 26
        Idranti = 27
        Bocchette = 28
        Anagrafiche = 29
        Antincendio = 30
        PompeCalore = 31
        Finestre = 32
        Piccoli_Elementi = 33
        PannSoffitto = 34
        ' The host's plant archive: not one of the 0-34 archives of this library.
        Impianti = 35
    End Enum

    Public Enum eArcType
        None = -1
        EC = 0
        US = 1
    End Enum

    Public Enum eArcTable
        None = -1
        Gruppi = 0
        Elementi = 1
        Dettagli = 2
        Archivio = 3
        Coefficienti = 4
    End Enum

End Namespace

' Holds the shared values for the archive code: status codes, enumerations, database version
' strings, file and folder names, query placeholders, unit conversion factors and lookup arrays.
' Most entries are compile-time constants, but a few module fields are set when the module is
' initialized, in the order they are declared: the decoded database text, the generator label
' array, the formatted warning string and the list of archives with schemes. Several enumerations
' and the fuel constants use one bit per value, so a single integer can hold several choices
' combined with Or and tested with And.
Option Strict On
Option Explicit On

Imports System.Text
Imports Valvano

Namespace EcArch
Public Module modConstants

#Region " Definizioni generali "

    Public Enum MyWindowState
        SizeRestored
        SizeMinimized
        SizeMaximized
        SizeShow
        SizeHide
    End Enum

    ''' <summary>
    ''' Integer status pair: zero means success and one means error.
    ''' </summary>
    Public Const arcSUCCESS As Integer = 0
    Public Const arcERROR As Integer = 1

    ' Enumeratore per il tipo di stampa.
    Public Enum TipoStampa As Integer
        Archivio = 0
        Gruppo = 1
        Elemento = 2
    End Enum

#End Region

#Region " Definizioni per la tabella DITTE "
    ''' <summary>
    ''' One bit per sector, so a firm can cover several. For example, eEdile Or eElettrico gives 6,
    ''' and (6 And eTermoidraulico) = 0 shows that sector is absent. eAltro is bit 30, the highest
    ''' bit below the sign bit of an Integer.
    ''' </summary>
    Public Enum eAnagrafSettore
        eAntincendio = 1
        eEdile = 2
        eElettrico = 4
        eTermoidraulico = 8
        eAltro = 1073741824
    End Enum

    ''' <summary>
    ''' Same bit layout as eAnagrafSettore: the low bits are the specific types, and bit 30 is
    ''' eAltro, so types can be combined.
    ''' </summary>
    Public Enum eAnagrafTipoDitta
        eStudioTecnico = 1
        eInstallatori = 2
        eAltro = 1073741824
    End Enum

#End Region

#Region " Definizioni in comune fra tutte le tabelle degli elementi "

    ''' <summary>
    ''' Members count up from ID = 0 to Schema03 = 18, so each value can double as a column position
    ''' in a fixed field array. Inserting a member shifts every value after it.
    ''' </summary>
    Public Enum eCampiFissi As Integer
        ID = 0
        IDPadre
        NomeDitta
        Immagine
        DatoTecnico
        Scheda
        Ambienti
        AltroAmbiente
        Note
        Impieghi
        Serie
        Modello
        FuoriProduzione
        DataAggiornamento
        Certificazioni
        Norme
        Schema01
        Schema02
        Schema03
    End Enum


#End Region

#Region " definizioni tabella campotab "
    ''' <summary>
    ''' Implicit values run from PosizioneRiga = 0 to NoVal = 3, so NoVal marks the first value past
    ''' the real entries.
    ''' </summary>
    Friend Enum eDatoTabella
        PosizioneRiga
        NomeCampo
        TipoCampo
        NoVal
    End Enum

    ''' <summary>
    ''' "No value" for the optional integer arguments, as IGenericTable has it.
    ''' </summary>
    Public Const NO_VALUE As Integer = -100
#End Region

    ''' <summary>
    ''' pwd and enc must stay declared above DB_PASSWORD. Module fields are initialized in
    ''' declaration order, so moving DB_PASSWORD above enc would call GetString on Nothing and fail
    ''' while the module is initializing.
    ''' </summary>
    Private pwd() As Byte = EcSystem.EcSDF()
    Private enc As New UTF8Encoding
    ''' <summary>
    ''' Built at run time from the bytes of EcSystem.EcSDF read as UTF-8. It is a field rather than
    ''' a Const because its value is only known once that call runs.
    ''' </summary>
    Friend DB_PASSWORD As String = enc.GetString(pwd)
    ''' <summary>
    ''' A Const may refer to one declared further down, so this resolves to "2.26". The names of the
    ''' older versions drop the inner underscore below 2.10 (DB_VERSION_29 is "2.9").
    ''' </summary>
    Friend Const DB_CURRENT_VERSION As String = DB_VERSION_2_26
    Friend Const DB_VERSION_2_26 As String = "2.26"
    Friend Const DB_VERSION_2_25 As String = "2.25"
    Friend Const DB_VERSION_2_24 As String = "2.24"
    Friend Const DB_VERSION_2_23 As String = "2.23"
    Friend Const DB_VERSION_2_22 As String = "2.22"
    Friend Const DB_VERSION_2_21 As String = "2.21"
    Friend Const DB_VERSION_2_20 As String = "2.20"
    Friend Const DB_VERSION_2_19 As String = "2.19"
    Friend Const DB_VERSION_2_18 As String = "2.18"
    Friend Const DB_VERSION_2_17 As String = "2.17"
    Friend Const DB_VERSION_2_16 As String = "2.16"
    Friend Const DB_VERSION_2_15 As String = "2.15"
    Friend Const DB_VERSION_2_14 As String = "2.14"
    Friend Const DB_VERSION_2_13 As String = "2.13"
    Friend Const DB_VERSION_2_12 As String = "2.12"
    Friend Const DB_VERSION_2_11 As String = "2.11"
    Friend Const DB_VERSION_2_10 As String = "2.10"
    Friend Const DB_VERSION_29 As String = "2.9"
    Friend Const DB_VERSION_28 As String = "2.8"
    Friend Const DB_VERSION_27 As String = "2.7"

    Friend Const INI_NAME As String = "EcArch.ini"
    Friend Const MAIN_FOLDER As String = "EcArchDitte"
    Friend Const EC_FOLDER As String = "EC_ARCH"
    Friend Const US_FOLDER As String = "US_ARCH"
    ''' <summary>
    ''' Both database file names hold the same text, so only the folder they are combined with can
    ''' tell the two databases apart.
    ''' </summary>
    Friend Const USDB_NAME_SQLCE As String = "ECLibrary.sdf"
    Friend Const ECDB_NAME_SQLCE As String = "ECLibrary.sdf"

    Public Const SETTINGS As String = "Settings.ArcEnable"

    Friend Const WEB_ACCESS_DEFAULT_URL As String = "http://utility.archivi.example/media/archivi"

    Friend Const OLEDB_PROVIDER_SQLCE As String = "Microsoft.SQLSERVER.CE.OLEDB.4.0"
    ''' <summary>
    ''' The two placeholder tokens are plain marker strings. Query text that contains them can be
    ''' searched for them, and the markers replaced with real WHERE or ORDER BY clauses.
    ''' </summary>
    Friend Const PLACEHOLDER_WHERE As String = "PLACEHOLDER_WHERE"
    Friend Const PLACEHOLDER_ORDERBY As String = "PLACEHOLDER_ORDERBY"

    Friend Const EXPORT_FILE_EXT_V2 As String = "AUZ2"
    Friend Const EXPORT_FILE_EXT_V1 As String = "AUZ"

    Public Const INDICE_TAB_GRUPPI As Integer = 0
    Public Const INDICE_TAB_ELEMENTI As Integer = 1
    ''' <summary>
    ''' Equals the value of eCampiFissi.Schema03, the last fixed field. Used as a VB upper bound, as
    ''' in Dim a(DIMENSIONI_ARRAY_CAMPI), it gives 19 slots, one for each eCampiFissi member.
    ''' </summary>
    Friend Const DIMENSIONI_ARRAY_CAMPI As Integer = 18

    ''' <summary>
    ''' A negative value, so it can never be mistaken for a real zero-based column index.
    ''' </summary>
    Friend Const IDX_COLONNA_NON_PRESENTE As Integer = -10

    ' Nomi delle colonne delle tabelle come da catalogo.dbo
    Friend Const CHIAVE_TAB_DITTE As String = "codice"
    Friend Const CHIAVE_TAB_PAGINE As String = "pagina"

    Friend Const RADICE_TABELLA_ELEMENTI As String = "DATI"


#Region "Cartelle del programma"
    Friend Const IMGUSFolder As String = "US_IMG\"
    Friend Const IMGECFolder As String = "EC_IMG\"
    Friend Const IMGOthersFolder As String = "Others\"
    Friend Const RPTFolder As String = "rpt\"
    Friend Const PatternFolder As String = "PatternImages\"
#End Region

#Region "Definizione del numero di punti dei grafici della pompa di calore"

    ' Aggiornare questa definizione se necessario.
    Public Const graphPompaCarattPoints As Integer = 35
#End Region


#Region "Costanti per il generatore (definizione costanti)"

    ''' <summary>
    ''' These values are zero-based positions in GENERATORI_VAL_TO_STR, so they must stay contiguous
    ''' and in the same order as that array.
    ''' </summary>
    Friend Const CALDAIA_A_BASAMENTO_VAL As Integer = 0
    Friend Const CALDAIA_A_BASAMENTO_A_CONDENSAZIONE_VAL As Integer = 1
    Friend Const CALDAIA_A_BASAMENTO_CON_BOLLITORE_VAL As Integer = 2
    Friend Const CALDAIA_A_BASAMENTO_CON_BOLLITORE_A_CONDENSAZIONE_VAL As Integer = 3
    Friend Const CALDAIA_MURALE_VAL As Integer = 4
    Friend Const CALDAIA_MURALE_A_CONDENSAZIONE_VAL As Integer = 5
    Friend Const GENERATORE_DI_ARIA_CALDA_VAL As Integer = 6

    Friend Const CALDAIA_A_BASAMENTO_STR As String = "Caldaia a basamento"
    Friend Const CALDAIA_A_BASAMENTO_A_CONDENSAZIONE_STR As String = "Caldaia a basamento a condensazione"
    Friend Const CALDAIA_A_BASAMENTO_CON_BOLLITORE_STR As String = "Caldaia a basamento con bollitore"
    Friend Const CALDAIA_A_BASAMENTO_CON_BOLLITORE_A_CONDENSAZIONE_STR As String = "Caldaia a basamento con bollitore a condensazione"
    Friend Const CALDAIA_MURALE_STR As String = "Caldaia murale"
    Friend Const CALDAIA_MURALE_A_CONDENSAZIONE_STR As String = "Caldaia murale a condensazione"
    Friend Const GENERATORE_DI_ARIA_CALDA_STR As String = "Generatore di aria calda"

    ''' <summary>
    ''' Maps a generator value to its label by index. For example,
    ''' GENERATORI_VAL_TO_STR(CALDAIA_MURALE_VAL) is element 4, "Caldaia murale". A value outside 0
    ''' to 6 throws IndexOutOfRangeException. The field is an array, so it is not a Const and can be
    ''' changed at run time.
    ''' </summary>
    Friend GENERATORI_VAL_TO_STR As String() = New String() {CALDAIA_A_BASAMENTO_STR, _
                                                             CALDAIA_A_BASAMENTO_A_CONDENSAZIONE_STR, _
                                                               CALDAIA_A_BASAMENTO_CON_BOLLITORE_STR, _
                                                               CALDAIA_A_BASAMENTO_CON_BOLLITORE_A_CONDENSAZIONE_STR, _
                                                               CALDAIA_MURALE_STR, _
                                                               CALDAIA_MURALE_A_CONDENSAZIONE_STR, _
                                                               GENERATORE_DI_ARIA_CALDA_STR}

#End Region


#Region " Definizioni per gli Impieghi caldaia "

    Friend Const TIPOAPP_A_BASAMENTO As Integer = 0
    Friend Const TIPOAPP_A_CONDENSAZIONE As Integer = 1
    Friend Const TIPOAPP_MURALE As Integer = 2
    Friend Const TIPOAPP_ARIA_CALDA As Integer = 3

    ''' <summary>
    ''' TipoApp of a generator group whose type is not defined (GetGenTipoAppFromComboVal gives -1).
    ''' </summary>
    Friend Enum eTipoApp
        ''' <summary>
        ''' Sits outside the 0 to 3 range of the TIPOAPP constants, so an undefined type can never
        ''' collide with a real one.
        ''' </summary>
        eTppApp_NonDefinito = -1
    End Enum
#End Region

#Region " Definizioni per selezionatrice "

    Public Enum eCodFinestra
        Selezione
        SelezionePag
        Gestione
        GestSel
        GestioneDitta
    End Enum

    Public Enum eCodFluidi
        Aria = 1
        Acqua = 2
    End Enum

    ''' <summary>
    ''' Stored as Short with one bit per environment, starting at 2, so the value 1 is never a valid
    ''' flag. For example, CentraleTermica Or Esterno gives 6.
    ''' </summary>
    Public Enum eCodAmbienti As Short
        CentraleTermica = 2
        Esterno = 4
        InternoCivile = 8
        InternoIndustriale = 16
        Antideflagrazione = 32
        Altro = 64
    End Enum

#Region " Definizioni per la tabella gruppi "

    Friend Enum eViewCommand
        IMG
        Note
        Ambienti
        NomeMarca
        DataAggiornamento
        ''' <summary>
        ''' NotValue lies in the middle of the list, so its implicit value is 5, not the last one.
        ''' Adding members before it changes that value.
        ''' </summary>
        NotValue
        Scheda
        Impieghi
        Schemi
        Data
    End Enum


#End Region


#Region " Definizioni per le tabelle elementi "

    Friend Const PLACEHOLDER_NOMECAMPO_IMPIEGHI As String = "PLACEHOLDER_NOMECAMPO_IMPIEGHI"
    ''' <summary>
    ''' Formatted once, at module initialization, from the resource text with the placeholder token
    ''' as its argument. The warning therefore carries that token, which can later be replaced with
    ''' the actual field name.
    ''' </summary>
    Friend STRINGA_WARNING_IMPIEGHI_GRUPPI_ELEMENTI As String = EcBase.ECStringFormat(My.Resources.Resources.strImpieghiWarning01, PLACEHOLDER_NOMECAMPO_IMPIEGHI)

#End Region

#End Region

#Region " Definizioni per le Strutture "
    ''' <summary>
    ''' Elementi dell'Enum <seealso cref="eFamStrutture" />
    ''' </summary>
    Public Enum eFamStrutture
        ''' <summary>
        ''' The values skip 4, so code that loops over the range 1 to 7 must not treat every integer
        ''' as a member.
        ''' </summary>
        Pareti = 1
        Pavimenti = 2
        Soffitti = 3
        Solette = 5
        Infissi = 6
        Elementi = 7
    End Enum

    ''' <summary>
    ''' Enumeratore per il tipo di Vetrata (selezione dell'Immagine da mostrare).
    ''' </summary>
    Friend Enum eFinestreNumVetri
        None
        Singolo
        Doppio
        Triplo
    End Enum


    Friend Enum eFinestrePermeabilita
        None
        Classe1
        Classe2
        Classe3
        Classe4
    End Enum

    Friend Enum eFinestreTipoSerr As Integer
        Singolo
        Doppio
        Coppia
    End Enum

#End Region

    ''' <summary>
    ''' _NUM_ARRAY is one more than _NUM_PUNTI.
    ''' </summary>
    Public Const _NUM_PUNTI As Integer = 119
    Public Const _NUM_ARRAY As Integer = 120
    Public Const _NUM_ARRAY_RGN As Integer = 123
    Public Const _MAX_PUNTI_POL As Integer = 3

    Friend Const ID_DITTA_DUMMY As Integer = -1

#Region " Impianti "

    ''' <summary>
    ''' Sorgenti alimentazione pompa di calore.
    ''' </summary>
    Public Enum ePompeCaloreServizio
        ''' <summary>
        ''' One bit per service, so a heat pump serving both heating and hot water stores
        ''' eRiscaldamento Or eAcs = 3.
        ''' </summary>
        eRiscaldamento = 1
        eAcs = 2
        eRaffrescamento = 4
    End Enum

    ''' <summary>
    ''' Indica se calcolo dei valori di [Copn] e [EERn] mediante coefficienti corretivi 
    ''' definiti da tabelle [UNI/TS 11300-4] o da funzione riportata in [UNI EN 14825].
    ''' </summary>
    Public Enum ePompeCaloreTipoCalcoloCoeffCorr
        eFattoriCorr = 0
        eClimaRif = 1
    End Enum

    ''' <summary>
    ''' Elenco metodi di calcolo disponibili per la Pompa di Calore (copn - eern)
    ''' </summary>
    Friend Enum ePompeCaloreMetodoCalcolo
        eSemplificato
        eAnalitico
    End Enum
    ''' <summary>
    ''' These two labels pair with ePompeCaloreTipoCalcoloCoeffCorr: the 11300 text goes with
    ''' eFattoriCorr (0) and the 14825 text goes with eClimaRif (1).
    ''' </summary>
    Friend Const POMPACALORE_TIPOCALC_COEFFCORR_11300 As String = "UNI/TS 11300-4"
    Friend Const POMPACALORE_TIPOCALC_COEFFCORR_14825 As String = "UNI EN 14825"

    Friend Const POMPACALORE_TEMPSORGFREDDA_DEF As Integer = 7
    Friend Const POMPACALORE_TEMPSORGCALDA_DEF As Integer = 35

#End Region

#Region " Strutture "

    ''' <summary>
    ''' Indica per quale calcolo è valido un dato elemento della struttura.
    ''' </summary>
    Public Enum eStruttImpiego
        eCalcoloTermico = 1
        eCalcoloAcustico = 2
    End Enum

    Public Enum eStruttApplicazione
        eStrutturaPortante = 0
        eStratoAggiuntivo = 1
    End Enum

    Public Enum eStruttureFreqCalc
        eRw = 1
        eLw = 2
    End Enum

#End Region

#Region " Valvole (generiche) "

    ''' <summary>
    ''' eNone is 9 instead of the next value in sequence, so it stays apart from the real positions
    ''' even if more are added. eValvGenTipologia uses the same layout.
    ''' </summary>
    Public Enum eValvGenPosizione
        eSinistra = 0
        eDestra = 1
        eNone = 9
    End Enum

    Public Enum eValvGenTipologia
        eDritta = 0
        eSquadra = 1
        eDoppiaSquadra = 2
        eNone = 9
    End Enum

#Region " Valvole/riduttori per Applicazione (+ Vector Designer) "

    Public Enum eValvoleImpiego
        eAcqua = 1
        eGas = 2
    End Enum

    ''' <summary>
    ''' The values are bits and are listed out of numeric order. eAcqua and eGas match
    ''' eValvoleImpiego, and eAria takes the next free bit, 4.
    ''' </summary>
    Public Enum eRiduttImpiego
        eAcqua = 1
        eAria = 4
        eGas = 2
    End Enum

    ''' <summary>
    ''' None is 0, so a field that was never set reads as None. The units follow as 1, 2 and 3.
    ''' ePortataUM works the same way.
    ''' </summary>
    Public Enum eDpUM
        None = 0
        Pa
        daPa
        bar
    End Enum

    Public Enum ePortataUM
        None = 0
        kg_h
        m3_h
    End Enum

#End Region

#End Region


#Region " Definizione degli Impieghi possibili (il valore è derivato dalle costanti in ECDitte).  "

    Public Enum eTipoDettaglio
        ''' <summary>
        ''' Imposta la visualizzazione dei dati dettagliati di un singolo campo relativamente all'utente (se inserimento nuovi dati).
        ''' </summary>
        Inserimento = EcDitte.eArchivi.eArcRADsave
        ''' <summary>
        ''' Imposta la visualizzazione dei dati dettagliati di un singolo campo relativamente all'utente.
        ''' </summary>
        DettagliUtente = EcDitte.eArchivi.eArcRADview
        ''' <summary>
        ''' Imposta la visualizzazione dei dati dettagliati di un singolo campo relativamente a Valvano.
        ''' </summary>
        DettagliValvano = EcDitte.eArchivi.eArcRADlibrary
    End Enum

#End Region


    Friend Enum eProvenienzaDati
        MisuraInLaboratorio = 1
        MisuraInOpera = 2
        CalcoloPrevisionale = 3
        Altro = 4
    End Enum

    Friend Enum eCambioArchivio
        AltroPadre
        FiglioDaPadreCorrente
        FiglioDitteDaAltroPadre
        FiglioGenericoDaAltroPadre
        PadreDaFiglioCorrente
    End Enum


#Region "Costanti per il Combustibile"

    ''' <summary>
    ''' One bit per fuel, so a generator can list several. For example, METANO Or GPL gives 17, and
    ''' (17 And COMBUSTIBILE_GPL_BIT) &lt;&gt; 0 shows that GPL is present. ALTRO and EN_ELETTRICA
    ''' use bits 29 and 30 to leave room for new fuels below them.
    ''' </summary>
    Public Const COMBUSTIBILE_METANO_BIT As Integer = 1
    Public Const COMBUSTIBILE_PROPANO_BIT As Integer = 2
    Public Const COMBUSTIBILE_BUTANO_BIT As Integer = 4
    Public Const COMBUSTIBILE_GASOLIO_BIT As Integer = 8
    Public Const COMBUSTIBILE_GPL_BIT As Integer = 16
    Public Const COMBUSTIBILE_LEGNAME_BIT As Integer = 32
    Public Const COMBUSTIBILE_OLIO_BIT As Integer = 64
    Public Const COMBUSTIBILE_PELLET_BIT As Integer = 128
    Public Const COMBUSTIBILE_CARBONE_BIT As Integer = 256
    Public Const COMBUSTIBILE_BIODIESEL_BIT As Integer = 512
    Public Const COMBUSTIBILE_ALTRO_BIT As Integer = 536870912
    Public Const COMBUSTIBILE_EN_ELETTRICA_BIT As Integer = 1073741824

#End Region

#Region "Costanti che definiscono i fattori di conversione per la lunghezza"

    ''' <summary>
    ''' These are multipliers from the named unit to the target unit. For example, 250 cm² times
    ''' CM2_TO_M2 gives 0.025 m², and 40 mm times MM_TO_M gives 0.04 m.
    ''' </summary>
    Friend Const CM2_TO_M2 As Double = 0.0001   ' 1 cm^2 =  0.0001 m^2
    Friend Const MM2_TO_M2 As Double = 0.000001   ' 1 mm^2 =  0.000001 m^2
    Friend Const M_TO_CM As Double = 100 ' 1 m = 100 cm
    Friend Const CM_TO_M As Double = 0.01 ' 1 cm = 0.01 m
    ''' <summary>
    ''' 1 / 1000 is folded at compile time into the Double 0.001.
    ''' </summary>
    Friend Const MM_TO_M As Double = 1 / 1000 ' 1 mm = 1/1000 m

#End Region

    ''' <summary>
    ''' Lists the 17 EcDitte.eArcDB archives grouped as having schemes. Membership is tested by
    ''' searching the array, so the order of the entries carries no meaning.
    ''' </summary>
    Friend aeArchiviConSchemi() As EcDitte.eArcDB = New EcDitte.eArcDB() _
     {EcDitte.eArcDB.Collettori, _
      EcDitte.eArcDB.Bruciatori, _
      EcDitte.eArcDB.Generatori, _
       EcDitte.eArcDB.CompCentrale, _
       EcDitte.eArcDB.Pompe, _
       EcDitte.eArcDB.Radiatori, _
       EcDitte.eArcDB.Scambiatori, _
       EcDitte.eArcDB.Vasi, _
       EcDitte.eArcDB.ValvoleIntercettazione, _
       EcDitte.eArcDB.ValvoleSicurezza, _
       EcDitte.eArcDB.VentilConv, _
       EcDitte.eArcDB.Valvole, _
       EcDitte.eArcDB.Riduttori, _
       EcDitte.eArcDB.PannelliFoto, _
       EcDitte.eArcDB.Pannelli_Solari, _
       EcDitte.eArcDB.Bocchette, _
       EcDitte.eArcDB.PompeCalore _
     }


End Module
End Namespace

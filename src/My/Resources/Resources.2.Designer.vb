Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MoveLast16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MoveLast16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MoveNext16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MoveNext16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MovePrevious16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MovePrevious16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NuovoDato() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NuovoDato", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Orizzontale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Orizzontale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PompaCalcolaCaratt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PompaCalcolaCaratt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PompaEliminaCaratt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PompaEliminaCaratt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PompaEliminaPunto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PompaEliminaPunto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PompaNuovaCaratt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PompaNuovaCaratt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PompaNuovoPunto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PompaNuovoPunto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PulsanteClick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PulsanteClick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PulsanteOn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PulsanteOn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RegolazCurve() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RegolazCurve", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RegolazElimina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RegolazElimina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RegolazNuovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RegolazNuovo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property riordina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("riordina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property s_aggiungi_in_coda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("s_aggiungi_in_coda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property s_elimina_struttura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("s_elimina_struttura", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property s_inserisci() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("s_inserisci", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property s_sostituisci_struttura() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("s_sostituisci_struttura", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Sostituisci() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sostituisci", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SostituisciStrato() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SostituisciStrato", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SostituisciStrato1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SostituisciStrato1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property splashSTR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("splashSTR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sposta_giu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_giu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sposta_su() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sposta_su", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stampa_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property str26x26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("str26x26", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property strAbilImpianti() As String
            Get
                Return ResourceManager.GetString("strAbilImpianti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaCalcDnewTitle() As String
            Get
                Return ResourceManager.GetString("strAcusticaCalcDnewTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaCalcLwTitle() As String
            Get
                Return ResourceManager.GetString("strAcusticaCalcLwTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaErr01() As String
            Get
                Return ResourceManager.GetString("strAcusticaErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaErr02() As String
            Get
                Return ResourceManager.GetString("strAcusticaErr02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaIndiceUnico() As String
            Get
                Return ResourceManager.GetString("strAcusticaIndiceUnico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAcusticaInFrequenza() As String
            Get
                Return ResourceManager.GetString("strAcusticaInFrequenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiAntideflagrazione() As String
            Get
                Return ResourceManager.GetString("strAmbientiAntideflagrazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiCentraleTermica() As String
            Get
                Return ResourceManager.GetString("strAmbientiCentraleTermica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiErr01() As String
            Get
                Return ResourceManager.GetString("strAmbientiErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiEsterno() As String
            Get
                Return ResourceManager.GetString("strAmbientiEsterno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiInternoCivile() As String
            Get
                Return ResourceManager.GetString("strAmbientiInternoCivile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAmbientiInternoIndustriale() As String
            Get
                Return ResourceManager.GetString("strAmbientiInternoIndustriale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAnnulla() As String
            Get
                Return ResourceManager.GetString("strAnnulla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchiviDitta() As String
            Get
                Return ResourceManager.GetString("strArchiviDitta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchiviValvano() As String
            Get
                Return ResourceManager.GetString("strArchiviValvano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchivioDitta() As String
            Get
                Return ResourceManager.GetString("strArchivioDitta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchivioDitte() As String
            Get
                Return ResourceManager.GetString("strArchivioDitte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchivioValvano() As String
            Get
                Return ResourceManager.GetString("strArchivioValvano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchivioSTR() As String
            Get
                Return ResourceManager.GetString("strArchivioSTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchivioUtente() As String
            Get
                Return ResourceManager.GetString("strArchivioUtente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchiviSTR() As String
            Get
                Return ResourceManager.GetString("strArchiviSTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArchiviUtente() As String
            Get
                Return ResourceManager.GetString("strArchiviUtente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameAnagraf() As String
            Get
                Return ResourceManager.GetString("strArcNameAnagraf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameBocchette() As String
            Get
                Return ResourceManager.GetString("strArcNameBocchette", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameBruc() As String
            Get
                Return ResourceManager.GetString("strArcNameBruc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameCamini() As String
            Get
                Return ResourceManager.GetString("strArcNameCamini", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameColl() As String
            Get
                Return ResourceManager.GetString("strArcNameColl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameCompAntinc() As String
            Get
                Return ResourceManager.GetString("strArcNameCompAntinc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameCompCentr() As String
            Get
                Return ResourceManager.GetString("strArcNameCompCentr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameCompL46() As String
            Get
                Return ResourceManager.GetString("strArcNameCompL46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameDitte() As String
            Get
                Return ResourceManager.GetString("strArcNameDitte", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameFinestre() As String
            Get
                Return ResourceManager.GetString("strArcNameFinestre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameGen() As String
            Get
                Return ResourceManager.GetString("strArcNameGen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameIdranti() As String
            Get
                Return ResourceManager.GetString("strArcNameIdranti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameIsol() As String
            Get
                Return ResourceManager.GetString("strArcNameIsol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameMateriali() As String
            Get
                Return ResourceManager.GetString("strArcNameMateriali", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePannelli() As String
            Get
                Return ResourceManager.GetString("strArcNamePannelli", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePannFot() As String
            Get
                Return ResourceManager.GetString("strArcNamePannFot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePannSoffitto() As String
            Get
                Return ResourceManager.GetString("strArcNamePannSoffitto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePannSol() As String
            Get
                Return ResourceManager.GetString("strArcNamePannSol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePiccoliElementi() As String
            Get
                Return ResourceManager.GetString("strArcNamePiccoliElementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePompe() As String
            Get
                Return ResourceManager.GetString("strArcNamePompe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNamePompeCalore() As String
            Get
                Return ResourceManager.GetString("strArcNamePompeCalore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameRadiat() As String
            Get
                Return ResourceManager.GetString("strArcNameRadiat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameRefrig() As String
            Get
                Return ResourceManager.GetString("strArcNameRefrig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameRiduttori() As String
            Get
                Return ResourceManager.GetString("strArcNameRiduttori", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameScamb() As String
            Get
                Return ResourceManager.GetString("strArcNameScamb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameSprinkler() As String
            Get
                Return ResourceManager.GetString("strArcNameSprinkler", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameStrutture() As String
            Get
                Return ResourceManager.GetString("strArcNameStrutture", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameTubi() As String
            Get
                Return ResourceManager.GetString("strArcNameTubi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameUTA() As String
            Get
                Return ResourceManager.GetString("strArcNameUTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameValvGen() As String
            Get
                Return ResourceManager.GetString("strArcNameValvGen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameValvInt() As String
            Get
                Return ResourceManager.GetString("strArcNameValvInt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameValvSic() As String
            Get
                Return ResourceManager.GetString("strArcNameValvSic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameVari() As String
            Get
                Return ResourceManager.GetString("strArcNameVari", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameVasi() As String
            Get
                Return ResourceManager.GetString("strArcNameVasi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strArcNameVentilC() As String
            Get
                Return ResourceManager.GetString("strArcNameVentilC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAttacchi() As String
            Get
                Return ResourceManager.GetString("strAttacchi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAttacco() As String
            Get
                Return ResourceManager.GetString("strAttacco", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAttaccoGuaina() As String
            Get
                Return ResourceManager.GetString("strAttaccoGuaina", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAttaccoScarico() As String
            Get
                Return ResourceManager.GetString("strAttaccoScarico", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strAttaccoTubazione() As String
            Get
                Return ResourceManager.GetString("strAttaccoTubazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strBar() As String
            Get
                Return ResourceManager.GetString("strBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCalcoliErr01() As String
            Get
                Return ResourceManager.GetString("strCalcoliErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCalcoliErr02() As String
            Get
                Return ResourceManager.GetString("strCalcoliErr02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCampoDiImpiego() As String
            Get
                Return ResourceManager.GetString("strCampoDiImpiego", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCapTerm() As String
            Get
                Return ResourceManager.GetString("strCapTerm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCaratteristiche() As String
            Get
                Return ResourceManager.GetString("strCaratteristiche", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCertificazioni() As String
            Get
                Return ResourceManager.GetString("strCertificazioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strChiudi() As String
            Get
                Return ResourceManager.GetString("strChiudi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCod() As String
            Get
                Return ResourceManager.GetString("strCod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCodice() As String
            Get
                Return ResourceManager.GetString("strCodice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCodTubi() As String
            Get
                Return ResourceManager.GetString("strCodTubi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCoefficienteDiPortataKr() As String
            Get
                Return ResourceManager.GetString("strCoefficienteDiPortataKr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCoefficienteDiPortataKv() As String
            Get
                Return ResourceManager.GetString("strCoefficienteDiPortataKv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCoeffPortata() As String
            Get
                Return ResourceManager.GetString("strCoeffPortata", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCoeffPrestazione() As String
            Get
                Return ResourceManager.GetString("strCoeffPrestazione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strColSpessore() As String
            Get
                Return ResourceManager.GetString("strColSpessore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboCodice() As String
            Get
                Return ResourceManager.GetString("strComboCodice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_42_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_42_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_42_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_42_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_42_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_42_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_42_9() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_42_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_43_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_43_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_43_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_43_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_43_9() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_43_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_10() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_11() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_12() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_13() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_14() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_15() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_16() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_17() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_18() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_19() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_20() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_21() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_22() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_23() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_24() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_25() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_26() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_27() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_28() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_29() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_30() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_31() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_32() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_33() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_34() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_35() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_35", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_7() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_8() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_15_1_45_9() As String
            Get
                Return ResourceManager.GetString("strComboDesc_15_1_45_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_3_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_7_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_7_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_2_0_7_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_2_0_7_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_0_2_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_0_2_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_3_4_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_3_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_3_4_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_3_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_3_4_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_3_4_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_22_3_4_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_22_3_4_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_3_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_0_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_0_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_12_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_12_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_12_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_12_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_12_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_12_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_12_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_12_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_20_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_20_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_20_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_20_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_20_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_20_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_32_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_32_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_23_1_32_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_23_1_32_1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

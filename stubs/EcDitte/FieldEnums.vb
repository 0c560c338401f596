' Stand-in for the field enums of the Valvano.EcDitte archive library: one enum per table
' (PAGINEnn00 groups = ...Tg, DATInn01 elements = ...Ti), one member per field, valued with the
' field number (DBConfig FieldNUM = the FF of strDBConfig_AA_TT_FF_Text = the creaArrayCampi slot).
Namespace Valvano.EcDitte

    ' DITTE0
    Public Enum eArcDittaTg
        ID = 0
        ditta = 1
        CAP = 2
        Comune = 3
        EMail = 4
        Fax = 5
        Indirizzo = 6
        Internet = 7
        Provincia = 8
        Telefono = 9
        Note = 10
        PathFileIMG = 11
        Ordine = 12
        HasConfigurazione = 13
        HasListini = 14
    End Enum

    ' PAGINE100
    Public Enum eArcCollTg
        IdxMarca = -1
        Pagina = 0
        Ditta = 1
        Aggiornamento = 2
        PathFileIMG = 3
        Scheda = 4
        Impiego = 5
        Serie = 6
        Schema01 = 7
        Schema02 = 8
        Schema03 = 9
    End Enum

    ' DATI101
    Public Enum eArcCollTi
        NULL = -1
        Codice = 0
        Diametro = 1
        EspN = 4
        K = 3
        NumAttacchi = 2
        Marca = 5
        Tipo = 6
        DpK = 22
        PortK = 23
        Note = 9
        Prezzo = 10
        PathFileIMG = 11
        Pagina = 12
        Certificazione = 13
        FuoriProduzione = 14
        Norme = 15
        Ambienti = 16
        AltroAmbiente = 17
        Scheda = 19
        Costo = 20
        Modello = 21
        Schema01 = 24
        Schema02 = 25
        Schema03 = 26
    End Enum

    ' PAGINE200
    Public Enum eArcBrucTg
        IdxMarca = -2
        RangePot = -1
        Pagina = 0
        Ditta = 1
        Combustibile = 2
        CombustType = 3
        TipoPotenza = 5
        mi = 4
        ma = 6
        DinRegTiDispos = 7
        Aggiornamento = 8
        PathFileIMG = 9
        Scheda = 10
        Impiego = 11
        NomeCombustibile = 12
        CombustMain = 13
        Schema01 = 14
        Schema02 = 15
        Schema03 = 16
    End Enum

    ' DATI201
    Public Enum eArcBrucTi
        arcbrucCodice = 0
        arcbrucModello = 1
        arcbrucAccessori = 2
        arcbrucPotElettrica = 3
        arcbrucPotMax = 4
        arcbrucPotMin = 5
        arcbrucNote = 6
        arcbrucPrezzo = 7
        arcbrucPathFileIMG = 8
        arcbrucPagina = 9
        arcbrucCertificazione = 10
        arcbrucFuoriProduzione = 11
        arcbrucNorme = 12
        arcbrucAmbienti = 13
        arcbrucAltroAmbiente = 14
        arcbrucScheda = 15
        arcbrucCosto = 16
        arcbrucSerie = 17
        arcbrucSchema01 = 18
        arcbrucSchema02 = 19
        arcbrucSchema03 = 20
    End Enum

    ' PAGINE300
    Public Enum eArcGenTg
        UtenteIDMarca = -2
        PotNomGruppo = -1
        Pagina = 0
        Ditta = 1
        Serie = 2
        GruppoIscrizioneTipoC2 = 3
        GruppoIscrizionePaginaTipoC1 = 4
        GruppoIscrizioneTipoC4 = 5
        GruppoIscrizionePaginaTipoC4 = 14
        GruppoIscrizioneTipoC6 = 7
        GruppoIscrizioneTipoC1 = 8
        GruppoIscrizionePaginaTipoC3 = 16
        GruppoIscrizionePaginaTipoC2 = 10
        GruppoIscrizionePaginaTipoC5 = 11
        strTipoIspesl = 12
        GruppoIscrizionePaginaTipoC6 = 13
        GruppoIscrizioneTipoC3 = 6
        GruppoIscrizioneTipoC5 = 15
        GruppoIscrizioneTipoIspesl = 9
        UltimoAggiornamento = 17
        PathFileIMG = 18
        PotutnomMin = 19
        PotutnomMassima = 20
        Scheda = 21
        Impiego = 22
        Combustibile = 23
        CombustMain = 24
        Schema01 = 25
        Schema02 = 26
        Schema03 = 27
    End Enum

    ' DATI301
    Public Enum eArcGenTi
        eGene_Codice = 0
        eGene_modello = 1
        eGene_AccessoriIdraulici = 2
        eGene_AreaNettaIntTir = 3
        eGene_CO2aPnom = 4
        eGene_CO2aPrid = 5
        eGene_CondTrit_30 = 6
        eGene_CondTrit_50 = 7
        eGene_ContH2O = 8
        eGene_diamscaricoFumi = 9
        eGene_DiamNomAttacchiAcqua = 10
        eGene_Dp_circuito_comb_Pnom = 11
        eGene_Dp_circuito_comb_Prid = 13
        eGene_kv = 12
        eGene_kvIntTir = 14
        eGene_PcambioBruciatore_sp = 15
        eGene_Pd = 16
        eGene_PelBruc = 17
        eGene_Pf = 18
        eGene_PFumiPositiva = 32
        eGene_PmaxEsercizio = 20
        eGene_PortFumiPnom = 21
        eGene_PortFumiPrid = 22
        eGene_PotNomFocRis = 23
        eGene_PotRidFocRis = 24
        eGene_GruppoTermico = 25
        eGene_PotUtNom = 26
        eGene_note = 27
        eGene_Prezzo = 28
        eGene_ImgFile1 = 29
        eGene_CodPompa = 30
        eGene_Pagina = 31
        eGene_PotUtRid = 19
        eGene_RendUt100 = 33
        eGene_RendUt30 = 34
        eGene_TFumiPnom = 35
        eGene_TFumiPrid = 36
        eGene_Certificazione = 37
        eGene_FuoriProduzione = 38
        eGene_Norme = 39
        eGene_Ambienti = 40
        eGene_Ambiente = 41
        eGene_scheda = 42
        eGene_ImgFile2 = 43
        eGene_serie = 44
        eGene_DpKv = 45
        eGene_PortKv = 46
        eGene_Schema01 = 47
        eGene_Schema02 = 48
        eGene_Schema03 = 49
    End Enum

    ' PAGINE400
    Public Enum eArcCompCentrTg
        IDMarca = -2
        Pagina = 0
        Ditta = 1
        Descrizione = 2
        Dato1 = 3
        Dato2 = 4
        Dato3 = 5
        Dato4 = 6
        Dato5 = 7
        Dato6 = 8
        Dato7 = 9
        Dato8 = 10
        Dato9 = 11
        Dato10 = 12
        UMDato1 = 13
        UMDato2 = 14
        UMDato3 = 15
        UMDato4 = 16
        UMDato5 = 17
        UMDato6 = 18
        UMDato7 = 19
        UMDato8 = 20
        UMDato9 = 21
        UMDato10 = 22
        UltimoAggiornamento = 23
        DescrTipologia = 24
        PathFileIMG = 25
        IDtipologia = 26
        NumeroDati = 27
        Scheda = 28
        Impiego = 29
        Schema01 = 30
        Schema02 = 31
        Schema03 = 32
    End Enum

    ' DATI401
    Public Enum eArcCompCentrTi
        Codice = 0
        Dato01 = 1
        Dato02 = 2
        Dato03 = 3
        Dato04 = 4
        Dato05 = 5
        Dato06 = 6
        Dato07 = 7
        Dato08 = 8
        Dato09 = 9
        Dato10 = 10
        Prezzo = 11
        PathFileIMG = 12
        Pagina = 13
        Note = 15
        FuoriProduzione = 16
        Norme = 17
        Ambienti = 18
        Altroambiente = 19
        Scheda = 20
        Costo = 21
        Serie = 22
        Descrizione = 23
        Schema01 = 24
        Schema02 = 25
        Schema03 = 26
    End Enum

    ' PAGINE500
    Public Enum eArcIsolTg
        IdGruppo = 0
        NomeDitta = 1
        UltimoAggiornamento = 2
        PathFileimg = 3
        Scheda = 4
        Impiego = 5
    End Enum

    ' DATI501
    Public Enum eArcIsolTi
        Codice = 0
        CampoTemp = 1
        Conduttivita = 2
        Materiale = 8
        Prezzo = 4
        PathFileIMG = 5
        Pagina = 6
        Spessori = 3
        Certificazione = 9
        Note = 10
        FuoriProduzione = 11
        Norme = 12
        Ambienti = 13
        AltroAmbiente = 14
        Scheda = 16
        Costo = 17
        Modello = 18
        Serie = 19
    End Enum

    ' PAGINE600
    Public Enum eArcPompeTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Elettronica = 2
        Tipo = 3
        Impiego_Tipo = 4
        UltimoAggiornamento = 5
        PathFileIMG = 6
        PerGeneratori = 7
        Scheda = 8
        Impiego = 9
        Schema01 = 10
        Schema02 = 11
        Schema03 = 12
    End Enum

    ' DATI601
    Public Enum eArcPompeTi
        Chiave = 0
        Modello = 1
        Attacchi = 2
        PotenzaEl = 3
        PotenzaMax = 4
        Note = 5
        Prezzo = 6
        IMGFileName = 7
        Pagina = 8
        Certificazione = 9
        PotenzaMin = 10
        FuoriProduzione = 11
        Norme = 12
        Ambienti = 13
        altroambiente = 14
        Scheda = 15
        Costo = 16
        Serie = 17
        Motore = 18
        NPSHR = 19
        Schema01 = 20
        Schema02 = 21
        Schema03 = 22
    End Enum

    ' PAGINE700
    Public Enum eArcRadiatTg
        Pagina = 0
        Ditta = 1
        Modello = 2
        Materiale = 3
        Ultimo_Aggiornamento = 10
        PathFileIMG = 11
        Impiego = 12
        Scheda = 13
        Schema01 = 14
        Schema02 = 15
        Schema03 = 16
    End Enum

    ' DATI701
    Public Enum eArcRadiatTi
        Codice = 0
        Tipo = 1
        Qn_UNI = 2
        Altezza = 3
        Contenuto = 4
        Esp_N = 5
        Filettatura = 6
        Interasse = 7
        Larghezza = 8
        Massa = 9
        Profondita = 10
        Note = 14
        Prezzo = 15
        PathFileIMG = 16
        Pagina = 17
        Certificazione = 18
        FuoriProduzione = 19
        Norme = 20
        Ambienti = 21
        AltroAmbiente = 22
        DT = 23
        Scheda = 24
        Costo = 25
        Descrizione = 26
        Schema01 = 27
        Schema02 = 28
        Schema03 = 29
    End Enum

    ' PAGINE800
    Public Enum eArcRefrigTg
        RangePot = -2
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Serie = 2
        Apparecchio = 3
        UltimoAggiornamento = 4
        pathFileIMG = 5
        potNominaleMi = 6
        PotNominaleMax = 7
        Scheda = 8
        Impiego = 9
    End Enum

    ' DATI801
    Public Enum eArcRefrigTi
        Codice = 0
        Modello = 1
        Attacchi = 2
        ContH2O = 3
        COP = 4
        PotAusiliari = 5
        PotElettrica = 6
        Kv = 7
        PotNominale = 8
        PressMax = 9
        Note = 10
        Prezzo = 11
        PathFileIMG = 12
        Pagina = 13
        Certificazione = 14
        FuoriProduzione = 15
        TRiferimento = 16
        CodPompa = 17
        Norme = 18
        Ambienti = 19
        AltroAmbiente = 20
        Scheda = 21
        Costo = 22
        Serie = 23
        DpKv = 24
        PortKv = 25
    End Enum

    ' PAGINE900
    Public Enum eArcScambTg
        Pagina = 0
        Ditta = 1
        Serie = 2
        Apparecchio = 3
        FluidoPrimario = 4
        UltimoAggiornamento = 5
        Img = 6
        Scheda = 7
        Impiego = 8
        Schema01 = 9
        Schema02 = 10
        Schema03 = 11
    End Enum

    ' DATI901
    Public Enum eArcScambTi
        Codice = 0
        Modello = 1
        AttacchiPrimario = 2
        AttacchiSecondario = 3
        K = 5
        NPiastre = 4
        PNom = 6
        PressMax = 7
        TemperaturaMax = 8
        TiPrimario = 9
        TiSecondario = 10
        Note = 11
        Prezzo = 12
        FileImmagine = 13
        NPag = 14
        CertificazomeEN = 15
        TuPrimario = 16
        TuSecondario = 17
        VolumePrimario = 18
        VolumeSecondario = 19
        FuoriProduzione = 20
        Norme = 21
        Ambienti = 22
        AltroAmbiente = 23
        Scheda = 24
        Costo = 25
        Serie = 26
        DpKv = 27
        PortKv = 28
        Schema01 = 29
        Schema02 = 30
        Schema03 = 31
    End Enum

    ' PAGINE1000
    Public Enum eArcUTATg
        IDMarca = -1
        pagina = 0
        ditta = 1
        serie = 2
        Apparecchio = 3
        UltimoAggiornamento = 4
        pathFileImg = 5
        scheda = 6
        Impiego = 7
    End Enum

    ' DATI1001
    Public Enum eArcUTATi
        codice = 0
        modello = 1
        Filtri = 5
        KCaldo = 2
        KFreddo = 3
        KPost = 4
        potelMandata = 6
        potelRipresa = 7
        QArMandata = 8
        QArRipresa = 9
        recuperatore = 10
        umidificazione = 11
        note = 12
        Prezzo = 13
        PathFileIMG = 14
        pagina = 15
        certificazione = 16
        fuoriproduzione = 17
        norme = 18
        ambienti = 19
        altroAmbiente = 20
        schedaTec = 21
        costo = 22
        serie = 23
        DpKcaldo = 24
        portataKcaldo = 25
        DpKfreddo = 26
        portataKfreddo = 27
        DpKpost = 28
        portataKpost = 29
    End Enum

    ' PAGINE1100
    Public Enum eArcVasiTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        UltimoAggiornamento = 2
        PathFileIMG = 3
        Scheda = 4
        Impiego = 5
        Schema01 = 6
        Schema02 = 7
        Schema03 = 8
    End Enum

    ' DATI1101
    Public Enum eArcVasiTi
        Code = 0
        Modello = 1
        Attacco = 2
        Capacita = 3
        Collaudato = 7
        Pressione = 5
        Temperatura = 6
        Uso = 4
        DiamIntAttacco = 8
        PressionePrecarica = 9
        Note = 11
        Prezzo = 12
        Immagini = 13
        Pagina = 14
        Certificazione = 15
        FuoriProduzione = 16
        Norme = 17
        Ambienti = 18
        AltroAmbiente = 19
        Scheda = 20
        Costo = 21
        Serie = 22
        Schema01 = 23
        Schema02 = 24
        Schema03 = 25
    End Enum

    ' PAGINE1200
    Public Enum eArcValvIntTg
        IDMarca = -1
        pagina = 0
        ditta = 1
        UltimoAggiornamento = 2
        pathFileImg = 3
        scheda = 4
        Impiego = 5
        schema01 = 6
        Schema02 = 7
        schema03 = 8
    End Enum

    ' DATI1201
    Public Enum eArcValvIntTi
        NoViewCommand = -1
        Codice = 0
        Modello = 1
        Diametro = 2
        Q_Metano = 3
        DP_Metano = 4
        Exp_Metano = 5
        Q_GPL = 6
        DP_GPL = 7
        Exp_GPL = 8
        Q_Gasolio = 9
        DP_Gasolio = 10
        Exp_Gasolio = 11
        Q_OlioComb = 12
        DP_OlioComb = 13
        Exp_OlioComb = 14
        Note = 15
        Prezzo = 16
        PathFileIMG = 17
        Pagina = 18
        Certificazione = 19
        FuoriProduzione = 20
        Norme = 21
        Ambienti = 22
        AltroAmbiente = 23
        Scheda = 24
        Descrizione = 25
        Serie = 26
        Schema01 = 28
        Schema02 = 29
        Schema03 = 30
    End Enum

    ' PAGINE1300
    Public Enum eArcValvSicTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        UltimoAggiornamento = 2
        PathImmagine = 3
        Scheda = 4
        Impiego = 5
        Schema1 = 6
        Schema2 = 7
        Schema3 = 8
    End Enum

    ' DATI1301
    Public Enum eArcValvSicTi
        codice = 0
        modello = 1
        diametro = 2
        DiamScar = 3
        k = 5
        misura = 4
        PotenzaSC = 6
        p_tarat = 7
        pre_sovrap = 8
        pre_sovrap_chius = 9
        costo = 10
        descrizione = 11
        espK = 26
        note = 13
        prezzo = 14
        imgElemento = 15
        pagina = 16
        certificazione = 17
        fuoriProduzione = 18
        norme = 19
        ambienti = 20
        esplicitazioneAltroAmbiente = 21
        scheda = 22
        serie = 23
        Dp = 27
        p = 28
        schema000 = 29
        schema001 = 30
        schema002 = 31
    End Enum

    ' PAGINE1400
    Public Enum eArcVentilCTg
        Pagina = 0
        Ditta = 1
        Modello = 2
        Descrizione = 3
        AncheFreddo = 4
        UltimoAggiornamento = 11
        PathFileIMG = 12
        Impiego = 13
        Scheda = 14
        Schema01 = 15
        Schema02 = 16
        Schema03 = 17
    End Enum

    ' DATI1401
    Public Enum eArcVentilCTi
        Codice = 0
        Tipo = 1
        Altezza = 2
        Contenuto = 3
        Esp_n = 4
        EspQ = 9
        Filettatura = 6
        K = 8
        Larghezza = 5
        Massa = 7
        Pmax_raffr_sens = 10
        Pmax_raffr_tot = 11
        PmaxRisc = 12
        Pmed_raffr_sens = 13
        Pmed_raffr_tot = 14
        PmedRisc = 15
        Pmin_raffr_sens = 16
        Pmin_raffr_tot = 17
        PminRisc = 18
        Profondita = 19
        QNom_raffr = 20
        QnomRisc = 21
        Descrizione = 22
        DpK = 37
        PortK = 38
        Note = 25
        Prezzo = 26
        PathFileIMG = 27
        Pagina = 28
        Certificazione = 29
        FuoriProduzione = 30
        Norme = 31
        Ambienti = 32
        AltroAmbiente = 33
        Scheda = 34
        Costo = 35
        Schema01 = 39
        Schema02 = 40
        Schema03 = 41
    End Enum

    ' PAGINE1500
    Public Enum eArcValvGenTg
        IDMarca = -3
        Pagina = 0
        Categoria = 1
        Regolabile = 2
        Ditta = 3
        UltimoAggiornamento = 4
        PathImmagine = 5
        Impiego = 6
        Scheda = 7
        Schema1 = 8
        Schema2 = 9
        Schema3 = 10
    End Enum

    ' DATI1501
    Public Enum eArcValvGenTi
        Codice = 0
        Diametro = 2
        D_max = 8
        Modello = 3
        D_min = 4
        Esp_n = 6
        K = 5
        Portata_eq = 7
        NumRegolazioni = 13
        Tipo = 9
        CV = 10
        DpK = 37
        PortK = 38
        Note = 14
        Prezzo = 15
        PathFileIMG = 16
        Pagina = 17
        certificazione = 20
        FuoriProduzione = 21
        Norme = 22
        Ambienti = 23
        AltroAmbiente = 24
        Scheda = 25
        Costo = 26
        Serie = 27
        Schema01 = 39
        Schema02 = 40
        Schema03 = 41
        Tipologia = 42
        Posizione = 43
        Kv = 44
        GasDiProva = 45
        DpKv = 46
        PortKv = 47
    End Enum

    ' PAGINE1600
    Public Enum eArcVariTg
        IDMarca = -2
        Pagina = 0
        Tipo = 1
        NomeDitta = 2
        UltimoAggiornamento = 3
        PathFileIMG = 4
        Impiego = 5
        Scheda = 6
        CalcPerdite = 7
    End Enum

    ' DATI1601
    Public Enum eArcVariTi
        Codice = 0
        Esponente = 5
        K = 4
        Modello = 3
        Phi = 2
        Tipo = 6
        dpK = 22
        Portk = 23
        Misura = 8
        Note = 10
        Prezzo = 11
        PathFileIMG = 12
        Pagina = 13
        Certificazione = 14
        FuoriProduzione = 15
        Norme = 16
        Ambienti = 17
        AltroAmbiente = 18
        Schede = 19
        Costo = 20
        Serie = 21
    End Enum

    ' PAGINE1700
    Public Enum eArcTubiTg
        MarcaId = -2
        Pag = 0
        Denominazione = 1
        Impiego = 2
        Conduttivita = 8
        FormulaDispersione = 4
        FormulaDiProgettazione = 5
        HWNuovo = 6
        HWUsato = 7
        MassaVolumetrica = 3
        Materiale = 13
        PN = 10
        Rivestimenti = 11
        Note = 12
        Rugosita = 9
        Ditta = 14
        PathFile = 15
        UltimoAggiornamento = 16
        Scheda = 17
        Norme = 18
    End Enum

    ' DATI1701
    Public Enum eArcTubiTi
        Codice = 0
        DiamEst = 2
        DiamInt = 3
        DiamNom = 1
        MassaLin = 12
        Prezzo = 5
        SpessIsol = 9
        Note = 7
        CodIsol = 8
        Spessore = 10
        VolumeLin = 11
        RMinCurv = 21
        PathFileIMG = 14
        Pagina = 15
        Certificazione = 16
        FuoriProduzione = 17
        Norme = 18
        Ambienti = 19
        AltroAmbiente = 20
        Scheda = 22
        Costo = 23
        Serie = 24
        Modello = 25
    End Enum

    ' PAGINE1900
    Public Enum eArcCompL46Tg
        CodMarca = -1
        Pagina = 0
        Venditore = 1
        Denominazione = 2
        Tipologia = 3
        UltimoAggiornamento = 5
        PathlogoMarca = 6
        Impieghi = 7
        Scheda = 8
    End Enum

    ' DATI1901
    Public Enum eArcCompL46Ti
        Codice = 0
        Pagina = 1
        Modello = 2
        Descrizione = 3
        Misura = 4
        Note = 5
        Certificazione = 6
        Norme = 7
        Ambienti = 8
        AltroAmbiente = 9
        Prezzo = 10
        PathFileIMG = 11
        FuoriProduzione = 12
        Scheda = 13
        Costo = 14
        Serie = 15
    End Enum

    ' PAGINE2000
    Public Enum eArcRiduttTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Serie = 2
        Tipologia = 3
        UltimoAggiornamento = 4
        pathFileIMG = 5
        Scheda = 7
        Impiego = 8
        schema01 = 9
        schema02 = 10
        schema03 = 11
    End Enum

    ' DATI2001
    Public Enum eArcRiduttTi
        Codice = 0
        Pagina = 1
        Ar = 2
        Modello = 3
        Diametro = 4
        PMaxMonte = 5
        PMaxValle = 6
        PMinValle = 7
        Prezzo = 8
        Tipo = 9
        TMaxEsercizio = 10
        Note = 11
        Certificazione = 12
        WLim = 13
        PathFileIMG = 14
        FuoriProduzione = 15
        Norme = 16
        Ambienti = 17
        AltroAmbiente = 18
        Scheda = 19
        Costo = 20
        Serie = 21
        Schema01 = 22
        Schema02 = 23
        Schema03 = 24
    End Enum

    ' PAGINE2100
    Public Enum eArcPannGruppoTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Serie = 2
        UltimoAggiornamento = 3
        PathFileIMG = 4
        Scheda = 5
        Impiego = 6
    End Enum

    ' DATI2101
    Public Enum eArcPannTi
        Codice = 0
        Modello = 1
        CodIsol = 2
        Spessore = 3
        SpessoreStd = 4
        ConBugne = 5
        HBugna = 6
        RBugna = 7
        PassoMin = 8
        PassoMax = 9
        PassoStep = 10
        Note = 11
        Prezzo = 12
        PathFileIMG = 13
        Pagina = 14
        Certificazione = 15
        FuoriProduzione = 16
        Norme = 17
        Ambienti = 18
        AltroAmbiente = 19
        Tubazioni = 20
        Scheda = 21
        Costo = 22
        Serie = 23
    End Enum

    ' PAGINE2200
    Public Enum eArcMatGruppoTg
        Famiglia = -2
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Descrizione = 3
        TipoDis = 5
        NormaUni = 4
        UltimoAggiornamento = 6
        PathFileIMG = 7
        Scheda = 8
        Impiego = 9
    End Enum

    ' DATI2201
    Public Enum eArcMatTi
        enuCodice = 0
        enuPagina = 1
        enuDescr = 2
        enuConduttivita = 3
        enuMaggiorazione = 4
        enuPermeanza50 = 5
        enuPermeanza95 = 6
        enuCapacitaTerm = 7
        enuMassaVol = 8
        enuMassaSup = 9
        enuResistenza = 10
        enuTrasmittanza = 11
        enuCodiceUNI = 14
        enuPercForatura = 13
        enuSpessoreStd = 12
        enuTipoBlocco = 15
        enuTipoForatura = 16
        enuTipoDisegno = 17
        enuPathFileIMG = 18
        enuFuoriProduzione = 19
        enuNorme = 20
        enuNote = 21
        enuPathFileScheda = 23
        enuCosto = 24
        enuSerie = 25
        enuProduttore = 26
        enuImpiego = 27
        enuIDDitta = 28
    End Enum

    ' IMMAGINI2203
    Public Enum eArcMatTImg
        fldClasse = 0
        fldCodice = 1
        fldDescr = 2
        fldDrawMode = 4
        fldPath01 = 3
        pr_Descrizione01 = 5
        pr_Descrizione02 = 6
    End Enum

    ' PAGINE2300
    Public Enum eArcStrutTg
        MarcaId = -1
        Pag = 0
        Ditta = 1
        Descrizione = 2
        Tipo = 3
        UltimoAggiornamento = 4
        PathFile = 5
        Cat = 6
        SottoCategoria = 7
        Scheda = 8
    End Enum

    ' DATI2301
    Public Enum eArcStrutTi
        Codice = 0
        Descrizione = 2
        UPotenza = 3
        Spessore = 4
        MassaSup = 5
        Permeanza = 6
        PotFonoIsol = 7
        C = 8
        Ctr = 9
        IsolCalpestio = 10
        CI = 11
        ProvDati = 12
        NoteTec = 13
        PathFileIMG = 15
        USoffitto = 18
        UPavimento = 19
        Tipo = 20
        ConStratigrafia = 21
        RWIndiceUnico = 22
        LWIndiceUnico = 23
        Scheda = 24
        EditPotFonoIsol = 30
        EditIsolCalpestio = 31
        Applicazione = 32
    End Enum

    ' PAGINE2400
    Public Enum eArcPannFotTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Descrizione = 2
        Serie = 3
        Tipo = 4
        UltimoAggiornamento = 5
        PathFileIMG = 6
        Impiego = 7
        Scheda = 8
        Schema01 = 9
        Schema02 = 10
        Schema03 = 11
    End Enum

    ' DATI2401
    Public Enum eArcPannFotTi
        Codice = 0
        Pagina = 1
        Modello = 2
        PotNom = 3
        SupLorda = 4
        SUPUTILE = 5
        Note = 6
        Prezzo = 7
        PathFileIMG = 8
        Certificazione = 9
        FuoriProduzione = 10
        Norme = 11
        Ambienti = 12
        AltroAmbiente = 13
        Base = 14
        Altezza = 15
        Scheda = 16
        Costo = 17
        Serie = 18
        Descrizione = 19
        Schema01 = 20
        Schema02 = 21
        Schema03 = 22
    End Enum

    ' PAGINE2500
    Public Enum eArcPannSolTg
        PaginePannSolTg = 0
        PaginePannSolTg_Marca = 1
        PaginePannSolTg_Descrizione = 2
        PaginePannSolTg_Serie = 3
        PaginePannSolTg_Tipo = 4
        PaginePannSolTg_UpdTime = 5
        PaginePannSolTg_PathFileIMG = 6
        PaginePannSolTg_SchedaTecnica = 7
        PaginePannSolTg_Impiego = 8
        PaginePannSolTg_Schema01 = 9
        PaginePannSolTg_Schema02 = 10
        PaginePannSolTg_Schema03 = 11
    End Enum

    ' DATI2501
    Public Enum eArcPannSolTi
        Codice = 0
        Pagina = 1
        Modello = 2
        CoeffA1 = 3
        CoeffA2 = 4
        EtaColl = 5
        FattIAM = 6
        PerdCap = 7
        SupLorda = 8
        SupUtile = 9
        VolAccumulo = 10
        Note = 11
        Prezzo = 12
        ImgCost = 13
        Certificazione = 14
        FuoriProduzione = 15
        Norme = 16
        Ambienti = 17
        AltroAmbiente = 18
        Larghezza = 19
        Altezza = 20
        Schedatecnica = 21
        Preventivatore = 22
        Serie = 23
        Descrizione = 24
        SchemaSceltaSoluzione01 = 25
        SchemaSceltaSoluzione02 = 26
        SchemaSceltaSoluzione03 = 27
    End Enum

    ' PAGINE2600
    Public Enum eArcSprinkTg
        Pagina = 0
        Ditta = 1
        Serie = 2
        UltimoAggiornamento = 3
        Img = 4
        Scheda = 5
        Impiego = 6
        Tipologia = 7
    End Enum

    ' DATI2601
    Public Enum eArcSprinkTi
        Codice = 0
        Pagina = 1
        Modello = 2
        Tipo = 3
        Posizione = 4
        DN = 5
        DiamOrif = 6
        FattK = 7
        PortNom = 8
        PressMax = 9
        PressMin = 10
        PressNom = 11
        Note = 12
        Prezzo = 13
        PathFileIMG = 14
        Certificazione = 15
        FuoriProduzione = 16
        Norme = 17
        Ambienti = 18
        AltroAmbiente = 19
        Descrizione = 20
        TempIntervento = 21
        Scheda = 22
        Costo = 23
        Serie = 24
    End Enum

    ' PAGINE2700
    Public Enum eArcIdrantiTg
        IdMarca = -1
        IdGruppo = 0
        NomeDitta = 1
        Serie = 2
        tipo = 3
        UltimoAggiornamento = 4
        PathFileimg = 5
        Scheda = 7
        Impiego = 8
    End Enum

    ' DATI2701
    Public Enum eArcIdrantiTi
        Codice = 0
        Pagina = 1
        Modello = 2
        DiamBocc = 3
        DiamManic = 4
        DN = 5
        LunghManic = 6
        AttacchiIdr = 7
        AttacchiMotoPom = 8
        PortNom = 9
        PressAttIdr = 10
        PressBocc = 11
        PressAttManic = 12
        Note = 13
        Prezzo = 14
        PathFileIMG = 15
        Certificazione = 16
        FuoriProduzione = 17
        Norme = 18
        Ambienti = 19
        AltroAmbiente = 20
        Descrizione = 21
        Scheda = 22
        Costo = 23
        Serie = 24
        FattK = 25
        KVIdr = 26
        KvMan = 27
        KLancia = 28
        DNLancia = 29
    End Enum

    ' PAGINE2800
    Public Enum eArcBocchetteTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Modello = 2
        Attacco = 3
        UltimoAggiornamento = 4
        PathFileIMG = 5
        Scheda = 6
        Impiego = 7
        Schema01 = 8
        Schema02 = 9
        Schema03 = 10
    End Enum

    ' DATI2801
    Public Enum eArcBocchetteTi
        arcBocchCodice = 0
        arcBocchPagina = 1
        arcBocchDescrizione = 2
        arcBocchDiametro = 3
        arcBocchLato1 = 4
        arcBocchLato2 = 5
        arcBocchPortNom = 6
        arcBocchDpNom = 7
        arcBocchNote = 8
        arcBocchPrezzo = 9
        arcBocchPathFileImg = 10
        arcBocchCertificazione = 11
        arcBocchFuoriProduzione = 12
        arcBocchNorme = 13
        arcBocchAmbienti = 14
        arcBocchAltroAmbiente = 15
        arcBcocchScheda = 16
        arcBocchCosto = 17
        arcBocchSchema01 = 18
        arcBocchSchema02 = 19
        arcBocchSchema03 = 20
    End Enum

    ' PAGINE2900
    Public Enum eArcAnagrafTg
        Pagina = 0
        NomeDitta = 1
        TipoDitta = 2
        Indirizzo = 3
        NumCivico = 4
        CAP = 5
        Comune = 6
        Provincia = 7
        Telefono = 8
        Fax = 9
        Email = 10
        PEC = 11
        SitoWeb = 12
        PartIVA = 13
        LuogoIscrRegImprese = 14
        NumIscrRegImprese = 15
        Settore = 16
        Note = 17
        UltimoAggiornamento = 18
        PathFileIMG = 19
        TipoDittaAltro = 20
        LuogoIscrAlboArtigiani = 21
        NumIscrAlboArtigiani = 22
        AbilImpiantiLettere = 23
        NormaUNICertifQualita = 24
        UlterioriAbilitazioni = 25
    End Enum

    ' DATI2901
    Public Enum eArcAnagrafTi
        Codice = 0
        Pagina = 1
        Cognome = 2
        Nome = 3
        Titolo = 4
        Ordinealbo = 5
        ProvinciaAlbo = 6
        Numeroalbo = 7
        Indirizzo = 8
        NumCivico = 9
        CAP = 10
        Comune = 11
        Provincia = 12
        Telefono = 13
        Fax = 14
        Email = 15
        PEC = 16
        Qualifica = 17
        Settore = 18
        IscrizioneL818 = 19
        Note = 20
        tipoAlbo = 21
        CodiceFiscale = 22
        TelefonoCell = 23
        LuogoNascita = 24
        DataNascita = 25
        AcusticaRegione = 26
        AcusticaIscrizione = 27
    End Enum

    ' PAGINE3000
    Public Enum eArcCompAntincTg
        Pagina = 0
        Ditta = 1
        Descrizione = 2
        AnnoProduzione = 3
        UltimoAggiornamento = 4
        PathFileIMG = 5
        Scheda = 6
        Impiego = 7
    End Enum

    ' DATI3001
    Public Enum eArcCompAntincTi
        Codice = 0
        Pagina = 1
        Serie = 2
        Modello = 3
        CodOmologazione = 4
        NumCertif = 5
        ClasseReaz = 6
        ClasseResist = 7
        Note = 8
        Prezzo = 9
        PathFileIMG = 10
        Certificazione = 11
        FuoriProduzione = 12
        Norme = 13
        Ambienti = 14
        AltroAmbiente = 15
        Scheda = 16
        Costo = 17
    End Enum

    ' PAGINE3100
    Public Enum eArcPompeCaloreTg
        Pagina = 0
        Ditta = 1
        Servizio = 3
        TipoPompaCalore = 4
        ModoFunzionamento = 5
        Combustibile = 6
        TipoSorgenteFredda = 7
        TipoSorgenteCalda = 8
        Ultimo_Aggiornamento = 9
        PathFileIMG = 10
        Scheda = 11
        Impiego = 12
        VarCombustibileMain = 14
        Schema01 = 15
    End Enum

    ' DATI3101
    Public Enum eArcPompeCaloreTi
        pcCodice = 0
        pcPagina = 1
        pcModello = 2
        pcTempCutOffMinFredda = 3
        pcTempCutOffMaxFredda = 4
        pcTempCutOffMinCalda = 5
        pcTempCutOffMaxCalda = 6
        pcCOP = 7
        pcGUE = 8
        pcPU = 9
        pcEER = 10
        pcPotFrig = 11
        pcPotElettrAuxRisc = 12
        pcPotElettrAuxRaffr = 13
        psFmin = 14
        psCdElettr = 15
        psCcElettr = 16
        psCdNonElettr = 17
        pcNote = 18
        pcPrezzo = 19
        pcPathFileIMG = 20
        pcCertificazione = 21
        pcFuoriProduzione = 22
        pcNorme = 23
        pcAmbienti = 24
        pcAltroAmbiente = 25
        pcScheda = 26
        pcCosto = 27
        pcEditFattCorr = 28
        pcFattCorr01 = 29
        pcFattCorr02 = 30
        pcFattCorr03 = 31
        pcFattCorr04 = 32
        pcFattCorr05 = 33
        pcFattCorr06 = 34
        pcFattCorr07 = 35
        pcFattCorr08 = 36
        pcFattCorr09 = 37
        pcFattCorr10 = 38
        pcEditAllFattCorr = 39
        pcFattCrMin = 40
        pcEditFattCrMin = 41
        pcPrestEER100 = 42
        pcPrestEER75 = 43
        pcPrestEER50 = 44
        pcPrestEER25 = 45
        pcPrestEER20 = 46
        pcPrestEER15 = 47
        pcPrestEER10 = 48
        pcPrestEER5 = 49
        pcPrestEER2 = 50
        pcPrestEER1 = 51
        pcEditPrestEER20 = 52
        pcEditPrestEER15 = 53
        pcEditPrestEER10 = 54
        pcEditPrestEER5 = 55
        pcEditPrestEER2 = 56
        pcEditPrestEER1 = 57
        pcMetodoCalcolo = 58
        pcTempSorgFredda = 59
        pcTempSorgCalda = 60
        pcSCOP_average = 61
        pcSCOP_warmer = 62
        pcSCOP_colder = 63
        pcSEER = 64
        pcCodPompa = 65
        pcKv = 66
        pcDpKv = 67
        pcPortKv = 68
        pcTempGeneratore = 69
        pcFattCorr00 = 70
        pcEditPdes = 71
        pcPdes = 72
        pcDCa = 73
        pcDCb = 74
        pcDCc = 75
        pcDCd = 76
        pcCopa = 77
        pcCopb = 78
        pcCopc = 79
        pcCopd = 80
        pcCoppa = 81
        pcCoppb = 82
        pcCoppc = 83
        pcCoppd = 84
        pcEditCrFCop = 85
        pcCra = 86
        pcCrb = 87
        pcCrc = 88
        pcCrd = 89
        pcfCOPa = 90
        pcfCOPb = 91
        pcfCOPc = 92
        pcfCOPd = 93
        pcTipoCalcCC = 94
        pcSCHEMA01 = 95
        pcSCHEMA02 = 96
        pcSCHEMA03 = 97
    End Enum

    ' PAGINE3200
    Public Enum eArcFinestreTg
        CodMarca = -1
        Pagina = 0
        Venditore = 1
        Denominazione = 2
        UltimoAggiornamento = 3
        PathlogoMarca = 4
        Scheda = 5
        Impieghi = 6
    End Enum

    ' DATI3201
    Public Enum eArcFinestreTi
        enuCodiceTi = 0
        intPag = 1
        strDesc = 2
        intTipo = 3
        dblLarghezza = 4
        dblAltezza = 5
        dblAreaTotale = 6
        dblAreaVetro = 7
        dblUw = 8
        dblUg = 9
        intPermeabilita = 10
        dblRw = 11
        blnIndiceRwUnico = 12
        dblC = 13
        dblCtr = 14
        ProvenienzaDati = 15
        strNote = 16
        strPrezzo = 17
        strPathFileIMG = 18
        strCertificato = 19
        blnFuoriProduzione = 20
        strNorme = 21
        intAmbienti = 22
        strAltroAmbiente = 23
        strSch = 24
        strCosto = 25
        blnSemplificato = 26
        dblSpessTelaioIntA = 29
        dblSpessTelaioIntB = 30
        dblSpessTelaioIntC = 31
        dblSpessTelaioIntD = 32
        dblSpessTelaioIntE = 33
        dblSpessTelaioIntF = 34
        dblSpessTelaioIntG = 35
        lngNumDivOrizTelaioInt = 36
        lngNumDivVertTelaioInt = 37
        dblAreaVetroInt = 27
        dblPerimVetroInt = 28
        dblSpessTelaioEstA = 40
        dblSpessTelaioEstB = 41
        dblSpessTelaioEstC = 42
        dblSpessTelaioEstD = 43
        dblSpessTelaioEstE = 44
        dblSpessTelaioEstF = 45
        dblSpessTelaioEstG = 46
        lngNumDivOrizTelaioEst = 47
        lngNumDivVertTelaioEst = 48
        dblAreaVetroEst = 38
        dblPerimVetroEst = 39
        blnSopraluce = 49
        dblHSopraluce = 50
        dblUfInt = 51
        dblNumVetriInt = 52
        dblSpessVetro1Int = 53
        dblSpessVetro2Int = 54
        dblSpessVetro3Int = 55
        dblLambdaVetro1Int = 56
        dblLambdaVetro2Int = 57
        dblLambdaVetro3Int = 58
        dblResIntVetri12Int = 59
        dblResIntVetri23Int = 60
        dblUdistInt = 61
        dblUfEst = 62
        dblNumVetriEst = 63
        dblSpessVetro1Est = 64
        dblSpessVetro2Est = 65
        dblSpessVetro3Est = 66
        dblLambdaVetro1Est = 67
        dblLambdaVetro2Est = 68
        dblLambdaVetro3Est = 69
        dblResIntVetri12Est = 70
        dblResIntVetri23Est = 71
        dblUdistEst = 72
        dblResIntTelai = 73
        blnUgNota = 74
        blnUwNota = 75
        blnEditRw = 76
        dblAltezzaFinestra = 77
    End Enum

    ' PAGINE3300
    Public Enum eArcPiccoliElementiTg
        PiccoliElemTg_Pagina = 0
        PiccoliElemTg_Marca = 1
        PiccoliElemTg_Desrizione = 2
        PiccoliElemTg_UpdTime = 3
        PiccoliElemTg_PathFileIMG = 4
        PiccoliElemTg_Scheda = 5
        PiccoliElemTg_Impiego = 6
    End Enum

    ' DATI3301
    Public Enum eArcPiccoliElementiTi
        Codice = 0
        Pagina = 1
        Descrizione = 2
        Larghezza = 3
        Altezza = 4
        Area = 5
        EditRw = 6
        Rw = 7
        IndiceUnico = 8
        ProvenienzaDati = 9
        Note = 10
        Prezzo = 11
        PathFileIMG = 12
        Certificazione = 13
        FuoriProduzione = 14
        Norme = 15
        Ambienti = 16
        AltroAmbiente = 17
        Scheda = 18
        Costo = 19
    End Enum

    ' PAGINE3400
    Public Enum eArcPannSoffittoTg
        IDMarca = -1
        Pagina = 0
        Ditta = 1
        Serie = 2
        Descrizione = 3
        UltimoAggiornamento = 4
        PathFileIMG = 5
        Scheda = 6
        Impiego = 7
    End Enum

    ' DATI3401
    Public Enum eArcPannSoffittoTi
        Codice = 0
        Pagina = 1
        Modello = 2
        NumCircuiti = 3
        DescIsol = 4
        DescMat = 5
        Passo = 8
        LungModulo = 9
        LargModulo = 10
        Area = 11
        LungCircuito = 12
        Peso = 13
        Kv = 14
        DpKv = 15
        PortKv = 16
        EditDeltaTRisc = 17
        DeltaTminRisc = 18
        DeltaTmaxRisc = 19
        DeltaT1Risc = 20
        Resa1Risc = 21
        DeltaT2Risc = 22
        Resa2Risc = 23
        EditDeltaTRaff = 24
        DeltaTminRaff = 25
        DeltaTmaxRaff = 26
        DeltaT1Raff = 27
        Resa1Raff = 28
        DeltaT2Raff = 39
        Resa2Raff = 40
        Note = 29
        Prezzo = 30
        PathFileIMG = 31
        Certificazione = 32
        FuoriProduzione = 33
        Norme = 34
        Ambienti = 35
        AltroAmbiente = 36
        Scheda = 37
        Costo = 38
        ContAcquaModulo = 6
        Tubazioni = 7
    End Enum

End Namespace

Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDbErr06() As String
            Get
                Return ResourceManager.GetString("strDbErr06", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr07() As String
            Get
                Return ResourceManager.GetString("strDbErr07", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr08() As String
            Get
                Return ResourceManager.GetString("strDbErr08", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr09() As String
            Get
                Return ResourceManager.GetString("strDbErr09", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr10() As String
            Get
                Return ResourceManager.GetString("strDbErr10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr11() As String
            Get
                Return ResourceManager.GetString("strDbErr11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr12() As String
            Get
                Return ResourceManager.GetString("strDbErr12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr13() As String
            Get
                Return ResourceManager.GetString("strDbErr13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErrPaths() As String
            Get
                Return ResourceManager.GetString("strDbErrPaths", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErrTimeout() As String
            Get
                Return ResourceManager.GetString("strDbErrTimeout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteDittaQuest() As String
            Get
                Return ResourceManager.GetString("strDeleteDittaQuest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteDittaQuest02() As String
            Get
                Return ResourceManager.GetString("strDeleteDittaQuest02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteDittaQuest03() As String
            Get
                Return ResourceManager.GetString("strDeleteDittaQuest03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteDittaTitle() As String
            Get
                Return ResourceManager.GetString("strDeleteDittaTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteElemQuest() As String
            Get
                Return ResourceManager.GetString("strDeleteElemQuest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteElemTitle() As String
            Get
                Return ResourceManager.GetString("strDeleteElemTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteGroupQuest() As String
            Get
                Return ResourceManager.GetString("strDeleteGroupQuest", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDeleteGroupTitle() As String
            Get
                Return ResourceManager.GetString("strDeleteGroupTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDescrizione() As String
            Get
                Return ResourceManager.GetString("strDescrizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDettDittaErr01() As String
            Get
                Return ResourceManager.GetString("strDettDittaErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDiametroNom() As String
            Get
                Return ResourceManager.GetString("strDiametroNom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDITTA() As String
            Get
                Return ResourceManager.GetString("strDITTA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDitteMailBodyText() As String
            Get
                Return ResourceManager.GetString("strDitteMailBodyText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDitteMailSubject() As String
            Get
                Return ResourceManager.GetString("strDitteMailSubject", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDN() As String
            Get
                Return ResourceManager.GetString("strDN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDp() As String
            Get
                Return ResourceManager.GetString("strDp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strValvano() As String
            Get
                Return ResourceManager.GetString("strValvano", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strElementi() As String
            Get
                Return ResourceManager.GetString("strElementi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strELEMENTO() As String
            Get
                Return ResourceManager.GetString("strELEMENTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strElemWarning01() As String
            Get
                Return ResourceManager.GetString("strElemWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strElemWarning02() As String
            Get
                Return ResourceManager.GetString("strElemWarning02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strElemWarning03() As String
            Get
                Return ResourceManager.GetString("strElemWarning03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strErrDownloadFile() As String
            Get
                Return ResourceManager.GetString("strErrDownloadFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strErrMaxElems() As String
            Get
                Return ResourceManager.GetString("strErrMaxElems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strErrNoFile() As String
            Get
                Return ResourceManager.GetString("strErrNoFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strEsponente_nv() As String
            Get
                Return ResourceManager.GetString("strEsponente_nv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strEsponenteNr() As String
            Get
                Return ResourceManager.GetString("strEsponenteNr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strEsponenteNv() As String
            Get
                Return ResourceManager.GetString("strEsponenteNv", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportErr01() As String
            Get
                Return ResourceManager.GetString("strExportErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportErr02() As String
            Get
                Return ResourceManager.GetString("strExportErr02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportFileDesc() As String
            Get
                Return ResourceManager.GetString("strExportFileDesc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportingMsg() As String
            Get
                Return ResourceManager.GetString("strExportingMsg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportOK() As String
            Get
                Return ResourceManager.GetString("strExportOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strExportWarning01() As String
            Get
                Return ResourceManager.GetString("strExportWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFondoScala() As String
            Get
                Return ResourceManager.GetString("strFondoScala", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFrequenza() As String
            Get
                Return ResourceManager.GetString("strFrequenza", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFunzioni() As String
            Get
                Return ResourceManager.GetString("strFunzioni", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strFuoriProd() As String
            Get
                Return ResourceManager.GetString("strFuoriProd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericErr01() As String
            Get
                Return ResourceManager.GetString("strGenericErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericErr02() As String
            Get
                Return ResourceManager.GetString("strGenericErr02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericWarning01() As String
            Get
                Return ResourceManager.GetString("strGenericWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericWarning02() As String
            Get
                Return ResourceManager.GetString("strGenericWarning02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericWarning03() As String
            Get
                Return ResourceManager.GetString("strGenericWarning03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericWarning04() As String
            Get
                Return ResourceManager.GetString("strGenericWarning04", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGenericWarning05() As String
            Get
                Return ResourceManager.GetString("strGenericWarning05", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGestDitteErr01() As String
            Get
                Return ResourceManager.GetString("strGestDitteErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGestDitteFileDesc() As String
            Get
                Return ResourceManager.GetString("strGestDitteFileDesc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGestDitteWarning01() As String
            Get
                Return ResourceManager.GetString("strGestDitteWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGestDitteWarning02() As String
            Get
                Return ResourceManager.GetString("strGestDitteWarning02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGroupWarning01() As String
            Get
                Return ResourceManager.GetString("strGroupWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGroupWarning02() As String
            Get
                Return ResourceManager.GetString("strGroupWarning02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGruppi() As String
            Get
                Return ResourceManager.GetString("strGruppi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGRUPPO() As String
            Get
                Return ResourceManager.GetString("strGRUPPO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strGUE() As String
            Get
                Return ResourceManager.GetString("strGUE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImmagine() As String
            Get
                Return ResourceManager.GetString("strImmagine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiArchivio() As String
            Get
                Return ResourceManager.GetString("strImpieghiArchivio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_01_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_01_0_05_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_01_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_01_0_05_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_01_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_01_0_05_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_11_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_11_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_11_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_11_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_00000200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_02_0_12_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_02_0_12_20000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_00000200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_03_0_23_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_03_0_23_20000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_06_0_09_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_06_0_09_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_06_0_09_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_06_0_09_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_06_0_09_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_06_0_09_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_06_0_09_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_06_0_09_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_11_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_11_0_05_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_11_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_11_0_05_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_11_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_11_0_05_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_12_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_12_0_05_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_12_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_12_0_05_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_12_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_12_0_05_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_12_0_05_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_12_0_05_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_12_0_05_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_12_0_05_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_14_0_13_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_14_0_13_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_14_0_13_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_14_0_13_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_15_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_15_0_06_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_15_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_15_0_06_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_20_0_08_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_20_0_08_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_20_0_08_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_20_0_08_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_20_0_08_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_20_0_08_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_22_0_09_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_22_0_09_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_22_0_09_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_22_0_09_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_22_1_27_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_22_1_27_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_22_1_27_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_22_1_27_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_23_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_23_0_06_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_23_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_23_0_06_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_26_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_26_0_06_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_26_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_26_0_06_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_02_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_02_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_02_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_02_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_02_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_02_40000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_16_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_16_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_16_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_16_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_16_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_16_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_16_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_16_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_16_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_16_40000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_0_23_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_0_23_00000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_1_18_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_1_18_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_1_18_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_1_18_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_1_18_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_1_18_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_1_18_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_1_18_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_29_1_18_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_29_1_18_40000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_03_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_03_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_03_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_03_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_03_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_03_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_00000200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_31_0_06_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_31_0_06_20000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_32_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_32_0_06_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiDesc_32_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiDesc_32_0_06_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc01() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc02() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc03() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc04() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc04", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc05() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc05", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc06() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc06", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc07() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc07", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc08() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc08", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc09() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc09", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc10() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc11() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiTubiDesc12() As String
            Get
                Return ResourceManager.GetString("strImpieghiTubiDesc12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_01_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_01_0_05_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_01_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_01_0_05_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_01_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_01_0_05_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_11_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_11_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_11_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_11_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_00000200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_02_0_12_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_02_0_12_20000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strImpieghiVal_03_0_23_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000020", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strComboDesc_24_0_4_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_24_0_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_24_0_4_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_24_0_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_24_0_4_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_24_0_4_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_24_0_4_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_24_0_4_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_24_0_4_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_24_0_4_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_25_0_4_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_25_0_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_25_0_4_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_25_0_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_0_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_0_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_0_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_0_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_7() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_8() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_3_9() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_3_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_4_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_4_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_26_1_4_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_26_1_4_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_27_0_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_27_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_27_0_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_27_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_27_0_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_27_0_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_27_0_3_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_27_0_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_28_0_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_28_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_28_0_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_28_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_29_1_17_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_29_1_17_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_29_1_17_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_29_1_17_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_29_1_17_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_29_1_17_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_29_1_21_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_29_1_21_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_29_1_21_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_29_1_21_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_3_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_3_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_5_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_5_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_6_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_6_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_6_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_6_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_6_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_6_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_6_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_6_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_7_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_7_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_8_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_8_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_8_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_8_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_8_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_8_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_9_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_9_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_9_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_9_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_9_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_9_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_9_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_9_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_3_0_9_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_3_0_9_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_10() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_11() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_12() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_13() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_14() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_7() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_8() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_30_1_7_9() As String
            Get
                Return ResourceManager.GetString("strComboDesc_30_1_7_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_4_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_4_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_4_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_4_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_5_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_5_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_5_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_5_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_5() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_6() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_7_7() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_7_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_8_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_8_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_31_0_8_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_31_0_8_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_10_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_10_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_10_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_10_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_10_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_10_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_10_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_10_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_10_4() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_10_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_15_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_15_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_15_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_15_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_15_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_15_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_15_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_15_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_3_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_3_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_32_1_3_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_32_1_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_33_1_9_0() As String
            Get
                Return ResourceManager.GetString("strComboDesc_33_1_9_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_33_1_9_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_33_1_9_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_33_1_9_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_33_1_9_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_33_1_9_3() As String
            Get
                Return ResourceManager.GetString("strComboDesc_33_1_9_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_6_1_18_1() As String
            Get
                Return ResourceManager.GetString("strComboDesc_6_1_18_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDesc_6_1_18_2() As String
            Get
                Return ResourceManager.GetString("strComboDesc_6_1_18_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strComboDescrizione() As String
            Get
                Return ResourceManager.GetString("strComboDescrizione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCombustibili() As String
            Get
                Return ResourceManager.GetString("strCombustibili", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCombustPrincipale() As String
            Get
                Return ResourceManager.GetString("strCombustPrincipale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo00() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo00", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo11() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo12() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo13() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo14() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo15() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo16() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo17() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo18() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo19() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo20() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo21() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo22() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo23() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo24() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo25() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo26() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo27() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo28() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo29() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo30() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo31() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo32() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo33() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo33", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCompCentrDescTipo34() As String
            Get
                Return ResourceManager.GetString("strCompCentrDescTipo34", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCond() As String
            Get
                Return ResourceManager.GetString("strCond", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strConduttivita() As String
            Get
                Return ResourceManager.GetString("strConduttivita", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCOP() As String
            Get
                Return ResourceManager.GetString("strCOP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCopiaGruppoErr01() As String
            Get
                Return ResourceManager.GetString("strCopiaGruppoErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCreaElemWarning01() As String
            Get
                Return ResourceManager.GetString("strCreaElemWarning01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCtrlArcMat() As String
            Get
                Return ResourceManager.GetString("strCtrlArcMat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strCtrlText() As String
            Get
                Return ResourceManager.GetString("strCtrlText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDataAgg() As String
            Get
                Return ResourceManager.GetString("strDataAgg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_00_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_00_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_05_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property strImpieghiVal_03_0_23_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_03_0_23_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000080", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_03_0_23_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_03_0_23_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_00000200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_03_0_23_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_03_0_23_20000000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_06_0_09_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_06_0_09_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_06_0_09_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_06_0_09_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_06_0_09_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_06_0_09_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_06_0_09_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_06_0_09_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_11_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_11_0_05_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_11_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_11_0_05_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_11_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_11_0_05_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_12_0_05_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_12_0_05_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_12_0_05_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_12_0_05_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_12_0_05_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_12_0_05_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_12_0_05_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_12_0_05_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_12_0_05_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_12_0_05_00000010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_14_0_13_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_14_0_13_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_14_0_13_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_14_0_13_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_15_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_15_0_06_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_15_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_15_0_06_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_20_0_08_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_20_0_08_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_20_0_08_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_20_0_08_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_20_0_08_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_20_0_08_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_22_0_09_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_22_0_09_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_22_0_09_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_22_0_09_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_22_1_27_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_22_1_27_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_22_1_27_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_22_1_27_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_23_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_23_0_06_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_23_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_23_0_06_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_26_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_26_0_06_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_26_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_26_0_06_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_02_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_02_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_02_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_02_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_02_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_02_40000000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_16_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_16_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_16_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_16_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_16_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_16_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_16_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_16_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_16_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_16_40000000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000020", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_0_23_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_0_23_00000040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_1_18_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_1_18_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_1_18_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_1_18_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_1_18_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_1_18_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_1_18_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_1_18_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_29_1_18_40000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_29_1_18_40000000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_03_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_03_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_03_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_03_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_03_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_03_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000004() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000008() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000010() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000010", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000020() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000020", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000040() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000040", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000080() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000080", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000100() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000100", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_00000200() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_00000200", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_31_0_06_20000000() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_31_0_06_20000000", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_32_0_06_00000001() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_32_0_06_00000001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiVal_32_0_06_00000002() As String
            Get
                Return ResourceManager.GetString("strImpieghiVal_32_0_06_00000002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiWarning01() As String
            Get
                Return ResourceManager.GetString("strImpieghiWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImpieghiWarning02() As String
            Get
                Return ResourceManager.GetString("strImpieghiWarning02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImportErr01() As String
            Get
                Return ResourceManager.GetString("strImportErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImportErr02() As String
            Get
                Return ResourceManager.GetString("strImportErr02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImportingMsg() As String
            Get
                Return ResourceManager.GetString("strImportingMsg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImportOK() As String
            Get
                Return ResourceManager.GetString("strImportOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strImportWarning01() As String
            Get
                Return ResourceManager.GetString("strImportWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIncollaElemErr01() As String
            Get
                Return ResourceManager.GetString("strIncollaElemErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIncollaErr01() As String
            Get
                Return ResourceManager.GetString("strIncollaErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIncollaGruppiWarning01() As String
            Get
                Return ResourceManager.GetString("strIncollaGruppiWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strInfo() As String
            Get
                Return ResourceManager.GetString("strInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strInfoUpdate() As String
            Get
                Return ResourceManager.GetString("strInfoUpdate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercap_Gruppo() As String
            Get
                Return ResourceManager.GetString("strIntercap_Gruppo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine0() As String
            Get
                Return ResourceManager.GetString("strIntercapedine0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine1() As String
            Get
                Return ResourceManager.GetString("strIntercapedine1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine10() As String
            Get
                Return ResourceManager.GetString("strIntercapedine10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine2() As String
            Get
                Return ResourceManager.GetString("strIntercapedine2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine3() As String
            Get
                Return ResourceManager.GetString("strIntercapedine3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine4() As String
            Get
                Return ResourceManager.GetString("strIntercapedine4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine5() As String
            Get
                Return ResourceManager.GetString("strIntercapedine5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine6() As String
            Get
                Return ResourceManager.GetString("strIntercapedine6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine7() As String
            Get
                Return ResourceManager.GetString("strIntercapedine7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine8() As String
            Get
                Return ResourceManager.GetString("strIntercapedine8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedine9() As String
            Get
                Return ResourceManager.GetString("strIntercapedine9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD1() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD2() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD3() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD4() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD5() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD6() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strIntercapedineOLD7() As String
            Get
                Return ResourceManager.GetString("strIntercapedineOLD7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKFormTitle() As String
            Get
                Return ResourceManager.GetString("strKFormTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKLblText() As String
            Get
                Return ResourceManager.GetString("strKLblText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKUM() As String
            Get
                Return ResourceManager.GetString("strKUM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKv() As String
            Get
                Return ResourceManager.GetString("strKv", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKvFormTitle() As String
            Get
                Return ResourceManager.GetString("strKvFormTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKvLblText() As String
            Get
                Return ResourceManager.GetString("strKvLblText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKvUM() As String
            Get
                Return ResourceManager.GetString("strKvUM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strKvWarning01() As String
            Get
                Return ResourceManager.GetString("strKvWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strLitriOra() As String
            Get
                Return ResourceManager.GetString("strLitriOra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strLunghezza() As String
            Get
                Return ResourceManager.GetString("strLunghezza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strLunghPozzetto() As String
            Get
                Return ResourceManager.GetString("strLunghPozzetto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMassaVol() As String
            Get
                Return ResourceManager.GetString("strMassaVol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr01() As String
            Get
                Return ResourceManager.GetString("strMatrixErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr02() As String
            Get
                Return ResourceManager.GetString("strMatrixErr02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr03() As String
            Get
                Return ResourceManager.GetString("strMatrixErr03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr04() As String
            Get
                Return ResourceManager.GetString("strMatrixErr04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr05() As String
            Get
                Return ResourceManager.GetString("strMatrixErr05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr06() As String
            Get
                Return ResourceManager.GetString("strMatrixErr06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr07() As String
            Get
                Return ResourceManager.GetString("strMatrixErr07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMatrixErr08() As String
            Get
                Return ResourceManager.GetString("strMatrixErr08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strModArchWarning01() As String
            Get
                Return ResourceManager.GetString("strModArchWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strModArchWarning02() As String
            Get
                Return ResourceManager.GetString("strModArchWarning02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strModArchWarning03() As String
            Get
                Return ResourceManager.GetString("strModArchWarning03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strModArchWarning04() As String
            Get
                Return ResourceManager.GetString("strModArchWarning04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strModello() As String
            Get
                Return ResourceManager.GetString("strModello", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxNoCodGruppo() As String
            Get
                Return ResourceManager.GetString("strMsgBoxNoCodGruppo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxNoCodMateriale() As String
            Get
                Return ResourceManager.GetString("strMsgBoxNoCodMateriale", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxNoMoveStrato() As String
            Get
                Return ResourceManager.GetString("strMsgBoxNoMoveStrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxNoStrato() As String
            Get
                Return ResourceManager.GetString("strMsgBoxNoStrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxPreferitiAggiunto() As String
            Get
                Return ResourceManager.GetString("strMsgBoxPreferitiAggiunto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxPreferitiEleminato() As String
            Get
                Return ResourceManager.GetString("strMsgBoxPreferitiEleminato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxPreferitiEsiste() As String
            Get
                Return ResourceManager.GetString("strMsgBoxPreferitiEsiste", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxRemoveStrato() As String
            Get
                Return ResourceManager.GetString("strMsgBoxRemoveStrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgBoxSubstituteStrato() As String
            Get
                Return ResourceManager.GetString("strMsgBoxSubstituteStrato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strMsgboxTitle() As String
            Get
                Return ResourceManager.GetString("strMsgboxTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strNo() As String
            Get
                Return ResourceManager.GetString("strNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strNoSelDitta() As String
            Get
                Return ResourceManager.GetString("strNoSelDitta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strNoSelElem() As String
            Get
                Return ResourceManager.GetString("strNoSelElem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strNoSelGroup() As String
            Get
                Return ResourceManager.GetString("strNoSelGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strNumero() As String
            Get
                Return ResourceManager.GetString("strNumero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strOK() As String
            Get
                Return ResourceManager.GetString("strOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPannelliWarning01() As String
            Get
                Return ResourceManager.GetString("strPannelliWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPath() As String
            Get
                Return ResourceManager.GetString("strPath", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaCalorePterm_u_altri_usi() As String
            Get
                Return ResourceManager.GetString("strPompaCalorePterm_u_altri_usi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaCalorePterm_u_h() As String
            Get
                Return ResourceManager.GetString("strPompaCalorePterm_u_h", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaCalorePterm_u_h_w() As String
            Get
                Return ResourceManager.GetString("strPompaCalorePterm_u_h_w", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaCalorePterm_u_w() As String
            Get
                Return ResourceManager.GetString("strPompaCalorePterm_u_w", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaCalorePu() As String
            Get
                Return ResourceManager.GetString("strPompaCalorePu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPompaGraphTitle() As String
            Get
                Return ResourceManager.GetString("strPompaGraphTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPortata() As String
            Get
                Return ResourceManager.GetString("strPortata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPortataDiCalore() As String
            Get
                Return ResourceManager.GetString("strPortataDiCalore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPosizione() As String
            Get
                Return ResourceManager.GetString("strPosizione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressioneAValle() As String
            Get
                Return ResourceManager.GetString("strPressioneAValle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressioneMassimaDiEsercizio() As String
            Get
                Return ResourceManager.GetString("strPressioneMassimaDiEsercizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressioneMaxAMonte() As String
            Get
                Return ResourceManager.GetString("strPressioneMaxAMonte", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressMaxEntrata() As String
            Get
                Return ResourceManager.GetString("strPressMaxEntrata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressMaxEsercizio() As String
            Get
                Return ResourceManager.GetString("strPressMaxEsercizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strPressTaratura() As String
            Get
                Return ResourceManager.GetString("strPressTaratura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strProcessErr01() As String
            Get
                Return ResourceManager.GetString("strProcessErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strProcessErr02() As String
            Get
                Return ResourceManager.GetString("strProcessErr02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strProgrammatore() As String
            Get
                Return ResourceManager.GetString("strProgrammatore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strResa() As String
            Get
                Return ResourceManager.GetString("strResa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strResIntFinestra() As String
            Get
                Return ResourceManager.GetString("strResIntFinestra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strResIntTelai() As String
            Get
                Return ResourceManager.GetString("strResIntTelai", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strResVapAsciutto() As String
            Get
                Return ResourceManager.GetString("strResVapAsciutto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strRiordinaErr01() As String
            Get
                Return ResourceManager.GetString("strRiordinaErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strRotoli() As String
            Get
                Return ResourceManager.GetString("strRotoli", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchErr01() As String
            Get
                Return ResourceManager.GetString("strSaveArchErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchErr02() As String
            Get
                Return ResourceManager.GetString("strSaveArchErr02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchErr03() As String
            Get
                Return ResourceManager.GetString("strSaveArchErr03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchErr04() As String
            Get
                Return ResourceManager.GetString("strSaveArchErr04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchErr05() As String
            Get
                Return ResourceManager.GetString("strSaveArchErr05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchInfo01() As String
            Get
                Return ResourceManager.GetString("strSaveArchInfo01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchSelFolder() As String
            Get
                Return ResourceManager.GetString("strSaveArchSelFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSaveArchStatusText() As String
            Get
                Return ResourceManager.GetString("strSaveArchStatusText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strScarico() As String
            Get
                Return ResourceManager.GetString("strScarico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strServizi() As String
            Get
                Return ResourceManager.GetString("strServizi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSettore() As String
            Get
                Return ResourceManager.GetString("strSettore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSi() As String
            Get
                Return ResourceManager.GetString("strSi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSiglaAmbienteAD() As String
            Get
                Return ResourceManager.GetString("strSiglaAmbienteAD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSiglaAmbienteAE() As String
            Get
                Return ResourceManager.GetString("strSiglaAmbienteAE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSiglaAmbienteAIC() As String
            Get
                Return ResourceManager.GetString("strSiglaAmbienteAIC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSiglaAmbienteAII() As String
            Get
                Return ResourceManager.GetString("strSiglaAmbienteAII", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSiglaAmbienteCT() As String
            Get
                Return ResourceManager.GetString("strSiglaAmbienteCT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSpessLibero() As String
            Get
                Return ResourceManager.GetString("strSpessLibero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSpessore() As String
            Get
                Return ResourceManager.GetString("strSpessore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSpessoriErr01() As String
            Get
                Return ResourceManager.GetString("strSpessoriErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStampeErr01() As String
            Get
                Return ResourceManager.GetString("strStampeErr01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSTR() As String
            Get
                Return ResourceManager.GetString("strSTR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiAltoBasso() As String
            Get
                Return ResourceManager.GetString("strStratiAltoBasso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiAnteprima() As String
            Get
                Return ResourceManager.GetString("strStratiAnteprima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratigrafia() As String
            Get
                Return ResourceManager.GetString("strStratigrafia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiSinistraDestra() As String
            Get
                Return ResourceManager.GetString("strStratiSinistraDestra", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiTuboPann() As String
            Get
                Return ResourceManager.GetString("strStratiTuboPann", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiWarning01() As String
            Get
                Return ResourceManager.GetString("strStratiWarning01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiWarning02() As String
            Get
                Return ResourceManager.GetString("strStratiWarning02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiWarning03() As String
            Get
                Return ResourceManager.GetString("strStratiWarning03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strStratiWarning04() As String
            Get
                Return ResourceManager.GetString("strStratiWarning04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strSysInfo01() As String
            Get
                Return ResourceManager.GetString("strSysInfo01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTelaio() As String
            Get
                Return ResourceManager.GetString("strTelaio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTelaioEst() As String
            Get
                Return ResourceManager.GetString("strTelaioEst", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTelaioInt() As String
            Get
                Return ResourceManager.GetString("strTelaioInt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTemperaturaTaratura() As String
            Get
                Return ResourceManager.GetString("strTemperaturaTaratura", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTempMax() As String
            Get
                Return ResourceManager.GetString("strTempMax", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTempMaxFluido() As String
            Get
                Return ResourceManager.GetString("strTempMaxFluido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTempMinFluido() As String
            Get
                Return ResourceManager.GetString("strTempMinFluido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strTipoDitta() As String
            Get
                Return ResourceManager.GetString("strTipoDitta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strUM_bar() As String
            Get
                Return ResourceManager.GetString("strUM_bar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property strUM_daPa() As String
            Get
                Return ResourceManager.GetString("strUM_daPa", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_13_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_28_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_29_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_30_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_30_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_31_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_31_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_00_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_29_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_31_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_31_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_31_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_31_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_32_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_32_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_32_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_32_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_34_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_34_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_34_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_34_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_36_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_36_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_36_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_36_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_37_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_37_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_38_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_38_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_39_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_39_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_39_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_39_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_40_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_40_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_14_01_41_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_14_01_41_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_28_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_28_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_28_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_37_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_37_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_38_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_38_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_39_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_39_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_39_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_39_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_40_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_40_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_41_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_41_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_42_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_42_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_43_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_43_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_44_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_44_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_01_45_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_01_45_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_02_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_02_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_15_02_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_15_02_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_02_Tip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

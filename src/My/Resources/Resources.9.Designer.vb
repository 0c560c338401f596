Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_16_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_02_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_02_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_02_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_02_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_02_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_02_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_02_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_02_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_16_02_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_16_02_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_00_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_00_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_17_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_17_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_00_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_00_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_02_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_02_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_02_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_02_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_02_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_02_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_18_02_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_18_02_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_19_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_19_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_05_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_10_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_28_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_10_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_10_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_11_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_11_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_28_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_28_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_28_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_12_01_30_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_12_01_30_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_13_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_13_01_15_Tip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

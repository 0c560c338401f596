Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_01_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_01_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_01_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_01m_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_01m_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_01m_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_01m_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_00_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_02_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_02_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_01m_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_01m_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_01m_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_01m_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_00_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_00_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_29_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_30_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_30_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_30_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_30_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_32_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_32_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_32_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_32_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_33_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_33_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_33_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_33_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_34_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_34_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_34_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_34_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_35_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_35_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_35_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_35_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_36_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_36_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_36_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_36_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_37_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_37_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_37_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_37_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_39_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_39_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_39_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_39_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_40_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_40_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_40_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_40_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_42_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_42_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_03_01_42_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_03_01_42_Tip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

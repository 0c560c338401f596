Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_31_01_62_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_62_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_63_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_63_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_64_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_64_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_65_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_65_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_65_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_65_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_66_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_66_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_66_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_66_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_67_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_67_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_68_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_68_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_69_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_69_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_69_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_69_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_70_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_70_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_71_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_71_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_72_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_72_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_73_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_73_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_74_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_74_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_75_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_75_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_76_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_76_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_77_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_77_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_78_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_78_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_79_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_79_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_80_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_80_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_81_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_81_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_82_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_82_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_83_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_83_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_84_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_84_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_85_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_85_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_86_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_86_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_87_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_87_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_88_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_88_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_89_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_89_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_90_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_90_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_91_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_91_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_92_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_92_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_93_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_93_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_94_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_94_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_95_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_95_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_95_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_95_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_96_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_96_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_31_01_97_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_97_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_32_01_76_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_32_01_76_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_33_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_33_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_29_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_31_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_31_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_31_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_31_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_32_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_32_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_32_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_32_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_34_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_34_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_34_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_34_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_35_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_35_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_35_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_35_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_37_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_37_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_37_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_37_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_41_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_41_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_41_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_41_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_42_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_42_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_42_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_42_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_43_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_43_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_34_01_43_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_34_01_43_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr01() As String
            Get
                Return ResourceManager.GetString("strDbErr01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr02() As String
            Get
                Return ResourceManager.GetString("strDbErr02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr03() As String
            Get
                Return ResourceManager.GetString("strDbErr03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr04() As String
            Get
                Return ResourceManager.GetString("strDbErr04", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDbErr05() As String
            Get
                Return ResourceManager.GetString("strDbErr05", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

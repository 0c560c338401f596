Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_20_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_20_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_20_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_21_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_21_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_02m_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_02m_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_02m_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_02m_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_20_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_22_03_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_22_03_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_23_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_23_01_11_Tip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

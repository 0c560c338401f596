Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property strDBConfig_26_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_26_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_26_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_26_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_26_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_27_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_27_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_28_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_28_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_28_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_29_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_27_01_29_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_27_01_29_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_28_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_28_01_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_01_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_01_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_09_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_10_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_10_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_11_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_11_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_12_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_12_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_13_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_13_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_14_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_14_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_15_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_15_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_16_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_16_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_17_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_17_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_18_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_18_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_19_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_19_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_20_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_21_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_21_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_22_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_22_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_23_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_23_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_24_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_24_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_25_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_00_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_00_25_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_00_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_00_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_02_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_02_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_03_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_03_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_04_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_04_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_05_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_05_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_06_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_06_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_07_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_07_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_08_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_08_Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_09_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property strDBConfig_29_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_09_Tip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

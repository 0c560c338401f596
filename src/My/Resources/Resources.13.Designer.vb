Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Looks up a localized string similar to Historical Databaseconverters.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Converts the historical historical databases to the most recent version.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Emissionchart.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to          Chart showing emissions.
        '''      .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_11_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy extract.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to          Energetic extract for all generic questions.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy Print.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   Delivers a print for the energetic data.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy Line Diagrams.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Chart of all energetics.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_14_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Annual Energy Reports.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Creates a report in Word and an Excel sheet with the year-specific energetic
        '''data..
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_15_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &gt;Investments.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_16_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Readme.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to          Shows the readme file.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_17_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New Buildingblock.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         Opens a dialog to create a new Buildingblock.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_18_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &gt;Customercenter.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_19_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_19_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_19_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_19_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Gaming.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_20_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         Starts the game.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_20_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Measure details.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_21_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         Opens the detailviews of the measures.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_21_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Dialog compare.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_22_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_22_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  The neighbor is compared.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_22_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_22_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Generate Living Labs.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_23_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Generates Living Labs.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_23_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Structures.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_24_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Opens a dialog for managing structures.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_24_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Deviation analysis.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_25_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_25_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Analysing Measure.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_25_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_25_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to In-depths-analysis.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_26_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Analysis of measures.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_26_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy extract.
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_27_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_27_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to                .
        '''</summary>
        Friend ReadOnly Property strDBConfig_29_01_27_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_29_01_27_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to College.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Collage list.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Language.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Opens a dialog for change to the language..
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Update.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Updates two areas.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EasyOApp (Steering).
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         Reading the EasyO file.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &gt;Co.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Report.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to    Provides access to the report..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_06_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Dialog.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create a dialog.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_00_07_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Jump to.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Helps you work with scripts quickly..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Incoming messages.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Messages in E-Mail format shown.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Advice.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create a advice.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Documentation.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         Shows the documentation.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New Information.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   Shows all news.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Starting Participation.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Starts the participation evaluation.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_06_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Evaluation.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   Opens an evaluation.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_07_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Manage themes.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to       Enables to manage themes..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_08_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Im-/Export.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Enables  the import and export of language files..
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Protection aspect.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create a protection.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_11_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Audit.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to    Starts the audit.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to BWP/Situation starting report.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to     Starts the BWP/Situation report.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_14_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Evaluations.
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to      Opens the settings.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_30_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_30_01_16_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Calculation Tools.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_01_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_01_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Adapts the calculation tool.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_01_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_01_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Calculation.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to     Opens the calculation dialog.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Dynamic Scenario Managementassumptions.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Change calculation assumptions..
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Calculate scenario.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enables the calculation.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Generates the communication file for the Scenario module. .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Show the Calculation Results.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   Opens the calculation results.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_06_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Process Management.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to        Enables the process management of the EA-Packages.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_07_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ImageView.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  Show the image.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_08_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Office Converter.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to       Converts to office documents.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_09_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Graphics.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Creategraphics and diagrams.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tables.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create tables.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_11_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Web.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Web.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to FTP_Upload.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enables to upload via FTP.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &gt;Activities.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create Activity.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to        Opens a dialog to create an activity.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_15_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create measure.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create performance sub-project measure.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_00_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_00_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Templates for buildingblocks.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_00_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_00_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to       Group for templates for buildingblocks.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_00_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_00_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Template.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_02_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_02_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Place no template.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_02_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_02_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Budget and EEG (simple).
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_03_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_03_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''  3 Sections with 13 kennzahls .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_03_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_03_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Community energetics.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_04_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_04_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   4 Sections with 9 kennzahls..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_04_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_04_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Institution/Company (simple).
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_05_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_05_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''2 Sections     .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_05_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_05_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energetics for construction/building areas.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_06_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_06_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''  15 sections with 28 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_06_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_06_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy for accomodation units.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_07_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_07_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   14 sections and 27 key values..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_07_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_07_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Companies.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_08_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_08_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''40 sections and 119 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_08_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_08_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 16 sections and 128 key values.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_09_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_09_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''  15 sections with 141 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_09_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_09_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  EnerSoft.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_10_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_10_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to             4 Sections.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_10_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_10_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kindergardens: Full (a-f). 
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_11_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_11_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''  14 sections with 127 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_11_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_11_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kindergardens: Full (a-g).
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_12_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_12_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   
        '''13 sections and 126 kennzahls .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_12_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_12_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sports facilities.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_13_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_13_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to         11 Sections with 43 kennzahls.
        ''' .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_13_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_13_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pools.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_14_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_14_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to    
        '''18 sections and 105 kennzahls .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_14_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_14_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energetic generic Teilausführung.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_15_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_15_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''13 sections and 33 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_15_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_15_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energetics for assisted living.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_16_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_16_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   13 Sections with 28 kennzahls..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_16_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_16_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Industry/Commerce/Utilities (simple).
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_17_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_17_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''2 Sections     .
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_17_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_17_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_18_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_18_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_18_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_18_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Day / miscellaneous buildings.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_20_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_20_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to           16  section with 43 kennzahls.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_20_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_20_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Daycare center.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_21_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_21_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 
        '''  16 sections with 34 kennzahls..
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_21_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_21_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EcEnergetics.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_23_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_23_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to     18 Sections with 7 kennzahls.
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_23_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_23_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Home daily care.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_24_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_24_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to  
        '''  12 sections with 19 kennzahls.
        '''.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_24_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_24_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to existing.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_26_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_26_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to   15 Sections with 43 kennzahls..
        '''  .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_26_Tip() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_26_Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EcChart.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_28_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_28_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Primary Energetic Grading.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_29_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_29_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EcPool.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_30_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_30_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Emergency management.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_31_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_31_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EVIKOM.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_32_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_32_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EVIKOM.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_33_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_33_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EVIKOM comparison.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_34_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_34_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Investitionskostenausschreibung.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_35_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_35_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Investitionskosten.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_36_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_36_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Public broadcasting.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_37_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_37_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to GPR.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_38_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_38_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Hospitalskala Logis.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_39_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_39_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Hotel-scale building heating requirements.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_40_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_40_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Grenzwertvorgabe.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_41_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_41_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kindergartenausführung für Eingruppierung.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_42_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_42_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Geothermal.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_43_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_43_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Copparameter.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_44_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_44_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Calculation parameters.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_45_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_45_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Thresholds.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_46_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_46_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Community Typ.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_47_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_47_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Nursing home.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_48_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_48_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Nursing home.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_49_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_49_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to .
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_50_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_50_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EcEnergetik NRW.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_51_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_51_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to EcPlus.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_52_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_52_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Abc.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_53_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_53_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Abc.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_54_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_54_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Abc.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_55_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_55_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Warmwasseraufbereitung.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_56_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_56_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Wärmeschutz.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_57_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_57_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Heatreatment.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_58_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_58_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Activity Schedule.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_59_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_59_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ÖKP.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_60_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_60_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Effectiveness/adherence check.
        '''</summary>
        Friend ReadOnly Property strDBConfig_31_01_61_Text() As String
            Get
                Return ResourceManager.GetString("strDBConfig_31_01_61_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

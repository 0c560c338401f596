' Registers sixteen acoustic band fields plus Codice and Pagina for two element tables, one bound
' to the Finestre database and one to Piccoli_Elementi. Both are opened with the Gestione window
' code and the name FREQUENZE. Apart from the database passed to the base constructor, the two
' classes match member for member. The eArcFrequenzeFeFinestraTi members are the keys of the field
' map. NuovaChiave derives the next key from the largest stored value of the field named by
' InfoTabella(0, NomeCampo).
Imports System.Data.SqlClient
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Acoustic band table for windows in the Finestre database, table FREQUENZE_FINESTRE under the name
''' "FREQUENZE". It only defines fields and a key generator. Loading, dialogs and commands are left
''' empty.
''' </summary>
Friend Class clsTabFrequenzeFinestre
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' The window code is fixed to Gestione here instead of being a parameter, and the table is
    ''' registered as Dettagli.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, _
            ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Finestre, eArcTable.Dettagli, _
                   robjArchivio, modConstants.eCodFinestra.Gestione, vblnAllReadOnly, "FREQUENZE")
    End Sub
    ''' <summary>
    ''' Band entries come first, each with its frequency as the field name and VariantType.Single.
    ''' Codice and Pagina follow as Long. The map is added to without clearing it first, and no
    ''' createCols call follows.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice100, _
                                  New TabHelper("100", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice125, _
                                  New TabHelper("125", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice160, _
                                  New TabHelper("160", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice200, _
                                  New TabHelper("200", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice250, _
                                  New TabHelper("250", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice315, _
                                  New TabHelper("315", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice400, _
                                  New TabHelper("400", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice500, _
                                  New TabHelper("500", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice630, _
                                  New TabHelper("630", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice800, _
                                  New TabHelper("800", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1000, _
                                  New TabHelper("1000", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1250, _
                                  New TabHelper("1250", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1600, _
                                  New TabHelper("1600", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice2000, _
                                  New TabHelper("2000", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice2500, _
                                  New TabHelper("2500", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice3150, _
                                  New TabHelper("3150", VariantType.Single, False, False, False))

        ' Codice and Pagina are enum values 0 and 1 but are registered after the bands.
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice, _
                                  New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Pagina, _
                                  New TabHelper("Pagina", VariantType.Long, False, False, False))

    End Sub

    ''' <summary>
    ''' Returns False without opening any dialog.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' No key is generated and no dialog is shown; False comes back at once.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' The reader is never read, and Tuple and RowHeaderColumn are left untouched.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

    End Sub
    ''' <summary>
    ''' Every field command is ignored.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                            ByVal vobjROw As DataGridViewRow, _
                                            ByVal vobjGruppiRow As DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                            Optional ByVal ElementsGrid As UecDataGridView = Nothing)

    End Sub
    ''' <summary>
    ''' Every value passes the field check.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The next key is the largest value in the field named by InfoTabella(0, NomeCampo), converted
    ''' by checkInt, plus one. A table whose maximum is 41 yields 42. The query runs on
    ''' modArchivi.USConnection and reads the table named by this instance's Name.
    ''' </summary>
    Public ReadOnly Property NuovaChiave() As Integer
        Get
            Return checkInt(SqlFieldEx(modArchivi.USConnection, _
                                       "select max(" & checkString(InfoTabella(0, eDatoTabella.NomeCampo)) & _
                                       ") from " & Name)) + 1
        End Get

    End Property


End Class


''' <summary>
''' Same layout as clsTabFrequenzeFinestre, bound to the Piccoli_Elementi database with the
''' same table and name. The two field lists are identical, band for band.
''' </summary>
Friend Class clsTabFrequenzePiccoliElementi
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Identical to the Finestre constructor except for the Piccoli_Elementi database.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, _
            ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Piccoli_Elementi, eArcTable.Dettagli, _
                   robjArchivio, modConstants.eCodFinestra.Gestione, vblnAllReadOnly, "FREQUENZE")
    End Sub
    ''' <summary>
    ''' Registers the same eighteen entries as the Finestre class, in the same order and with the
    ''' same names and types. Keeping the two layouts equal means editing both lists together.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice100, _
                                  New TabHelper("100", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice125, _
                                  New TabHelper("125", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice160, _
                                  New TabHelper("160", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice200, _
                                  New TabHelper("200", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice250, _
                                  New TabHelper("250", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice315, _
                                  New TabHelper("315", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice400, _
                                  New TabHelper("400", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice500, _
                                  New TabHelper("500", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice630, _
                                  New TabHelper("630", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice800, _
                                  New TabHelper("800", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1000, _
                                  New TabHelper("1000", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1250, _
                                  New TabHelper("1250", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice1600, _
                                  New TabHelper("1600", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice2000, _
                                  New TabHelper("2000", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice2500, _
                                  New TabHelper("2500", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice3150, _
                                  New TabHelper("3150", VariantType.Single, False, False, False))

        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Codice, _
                                  New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcFrequenzeFeFinestraTi.Pagina, _
                                  New TabHelper("Pagina", VariantType.Long, False, False, False))

    End Sub

    ''' <summary>
    ''' Returns False without opening any dialog.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' No key is generated and no dialog is shown; False comes back at once.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' The reader is never read, and Tuple and RowHeaderColumn are left untouched.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)



    End Sub
    ''' <summary>
    ''' Every field command is ignored.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                            ByVal vobjROw As DataGridViewRow, _
                                            ByVal vobjGruppiRow As DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                            Optional ByVal ElementsGrid As UecDataGridView = Nothing)

    End Sub
    ''' <summary>
    ''' Every value passes the field check.
    ''' </summary>
    Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Uses the same key rule as the Finestre class: the largest stored value plus one, read
    ''' through USConnection from the table named by Name.
    ''' </summary>
    Public ReadOnly Property NuovaChiave() As Integer
        Get
            Return checkInt(SqlFieldEx(modArchivi.USConnection, _
                                       "select max(" & checkString(InfoTabella(0, eDatoTabella.NomeCampo)) & _
                                       ") from " & Name)) + 1
        End Get

    End Property
End Class
    ''' <summary>
    ''' Field numbers of FREQUENZE3202 and FREQUENZE3302 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcFrequenzeFeFinestraTi
        ''' <summary>
        ''' Codice and Pagina take 0 and 1. No member uses 2, so the band numbering starts at 3.
        ''' </summary>
        Codice = 0
        Pagina = 1
        ''' <summary>
        ''' The sixteen bands are one number apart in ascending frequency: 100 is 3, 1000 is 13 and
        ''' 3150 is 18.
        ''' </summary>
        Codice100 = 3
        Codice125 = 4
        Codice160 = 5
        Codice200 = 6
        Codice250 = 7
        Codice315 = 8
        Codice400 = 9
        Codice500 = 10
        Codice630 = 11
        Codice800 = 12
        Codice1000 = 13
        Codice1250 = 14
        Codice1600 = 15
        Codice2000 = 16
        Codice2500 = 17
        Codice3150 = 18
    End Enum

End Namespace

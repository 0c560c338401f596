' Maps the PREFERITI table, given as the Coefficienti table kind of the materials database, to two
' helpers: Codice stored as a String and Famiglia as a Long. The remaining overrides return fixed
' results or do nothing.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText
Namespace EcArch
    Friend Class clsTabPreferitiMateriali
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' The base constructor receives the materials database, eArcTable.Coefficienti, the
        ''' Gestione window code, the read-only flag and "PREFERITI".
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Materiali, eArcTable.Coefficienti, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "PREFERITI")
        End Sub

        ''' <summary>
        ''' Keys are the eArcMatPref values 0 and 1; Codice is registered as a String and Famiglia
        ''' as a Long.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcMatPref.fldCodice), New TabHelper("Codice", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatPref.fldFamiglia), New TabHelper("Famiglia", VariantType.Long, False, False, False))
        End Sub

        ''' <summary>
        ''' Always returns False, and no details form is opened.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body: robjDBReader is left unread.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        ''' <summary>
        ''' No command is run for any cell.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' Accepts any value for any field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Field numbers of PREFERITI2204 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcMatPref
        fldCodice = 0
        fldFamiglia = 1
    End Enum

End Namespace

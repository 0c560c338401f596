' Maps the SPESSORI detail table of the insulation archive to three Long helpers, Codice, Pagina
' and Spessore, keyed by eArcTabSpessoriIsolanti. The other overrides give fixed answers or do
' nothing, and this class builds no grid columns itself.
Imports Valvano.EcDitte

Namespace EcArch
    Friend Class clsTabSpessoriIsolanti
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' The Isolanti database, the Dettagli table kind, the Gestione window code, the read-only
        ''' flag and the name "SPESSORI" go to the base class.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Isolanti, eArcTable.Dettagli, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "SPESSORI")
        End Sub

        ''' <summary>
        ''' Keys are the enum values, so Spessore is stored under 1 and Pagina under 2, although
        ''' Pagina is added before Spessore.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcTabSpessoriIsolanti.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabSpessoriIsolanti.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabSpessoriIsolanti.fldSpessore), New TabHelper("Spessore", VariantType.Long, False, False, False))

        End Sub
        ''' <summary>
        ''' Returns False, and no details form is opened.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body; the reader is not consumed.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' No field value is ever rejected.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Field numbers of SPESSORI502 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabSpessoriIsolanti
        ''' <summary>
        ''' The numbering here is Codice, Spessore, Pagina, which is not the order of the Add calls.
        ''' </summary>
        fldCodice = 0
        fldSpessore = 1
        fldPagina = 2
    End Enum

End Namespace

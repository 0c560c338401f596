' Maps the TUBAZIONI detail table of the PannSoffitto database to three Long helpers: Pagina,
' Codice and IDArchTubi. The table name is the same as in clsTabTubazioniPannelli, and the
' database value given to the base class tells the two apart. The other overrides give fixed
' results or do nothing.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch
    Friend Class clsTabTubazioniPannSoffitto
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' The base constructor receives eArcDB.PannSoffitto, eArcTable.Dettagli, the Gestione
        ''' window code, the read-only flag and "TUBAZIONI".
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.PannSoffitto, eArcTable.Dettagli, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "TUBAZIONI")
        End Sub

        ''' <summary>
        ''' Pagina is added first but keyed 1, because keys follow eArcTabTubazioniPannSoffitto and
        ''' not the order of the calls.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannSoffitto.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannSoffitto.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannSoffitto.fldIDArchTubi), New TabHelper("IDArchTubi", VariantType.Long, False, False, False))

        End Sub

        ''' <summary>
        ''' Always returns False without opening a form.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body; no rows come from the reader.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' Every value is accepted.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Field numbers of TUBAZIONI3402 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabTubazioniPannSoffitto
        ''' <summary>
        ''' Numbered the same as eArcTabTubazioniPannelli: Codice 0, Pagina 1, IDArchTubi 2.
        ''' </summary>
        fldCodice = 0
        fldPagina = 1
        fldIDArchTubi = 2
    End Enum

End Namespace

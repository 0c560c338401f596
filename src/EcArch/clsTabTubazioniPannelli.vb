' Maps the TUBAZIONI detail table of the Pannelli database to three Long helpers, Pagina, Codice
' and IDArchTubi, keyed by eArcTabTubazioniPannelli. It shares the table name with
' clsTabTubazioniPannSoffitto and is set apart by the database value passed to the base class.
' Loading, forms, commands and validation have fixed results or empty bodies.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch
    Friend Class clsTabTubazioniPannelli
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' eArcDB.Pannelli, eArcTable.Dettagli, the Gestione window code, the read-only flag and
        ''' "TUBAZIONI" go to the base constructor.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Pannelli, eArcTable.Dettagli, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "TUBAZIONI")
        End Sub

        ''' <summary>
        ''' Each key is the enum value, so Pagina lands under 1 and Codice under 0, whatever the
        ''' order of the calls.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannelli.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannelli.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabTubazioniPannelli.fldIDArchTubi), New TabHelper("IDArchTubi", VariantType.Long, False, False, False))
        End Sub

        ''' <summary>
        ''' Returns False and shows no form.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body; the reader is left as it was passed.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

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
    ''' Field numbers of TUBAZIONI2102 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabTubazioniPannelli
        fldCodice = 0
        fldPagina = 1
        fldIDArchTubi = 2
    End Enum

End Namespace

' Maps the LINK_IMPIEGHI table of the pipes archive. Codice, Pagina and Impiego are all typed as
' Integer and keyed 0 to 2 by eArcTabLINK_ImpieghiTubi. Loading, forms, commands and validation
' have fixed results or empty bodies.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch
    Friend Class clsTabLinkImpieghiTubi
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' The pipes database, the Archivio table kind, the Gestione window code and the name
        ''' "LINK_IMPIEGHI" go to the base constructor together with the read-only flag.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Tubi, eArcTable.Archivio, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "LINK_IMPIEGHI")
        End Sub

        ''' <summary>
        ''' The helper keys equal the enum values 0, 1 and 2, which here also match the order of the
        ''' Add calls.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            With mobjCaratterizzazione
                .Add(CInt(eArcTabLINK_ImpieghiTubi.fldCodice), New TabHelper("Codice", VariantType.Integer, False, False, False))
                .Add(CInt(eArcTabLINK_ImpieghiTubi.fldPagina), New TabHelper("Pagina", VariantType.Integer, False, False, False))
                .Add(CInt(eArcTabLINK_ImpieghiTubi.fldImpiego), New TabHelper("Impiego", VariantType.Integer, False, False, False))
            End With
        End Sub

        ''' <summary>
        ''' Nothing is read from the reader here, and no rows are produced.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub
        ''' <summary>
        ''' Returns False for any row and group without showing a window.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' No value is rejected for any field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Field numbers of LINK_IMPIEGHI (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabLINK_ImpieghiTubi
        fldCodice = 0
        fldPagina = 1
        fldImpiego = 2
    End Enum

End Namespace

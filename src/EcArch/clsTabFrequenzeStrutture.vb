' Describes the FREQUENZE table of the structures archive to the generic elements-table code. The
' constructor names the database, the table kind and the table name. createHelper fills
' mobjCaratterizzazione with one TabHelper per column, keyed by its eArcTabFrequenzeStrutture
' number: sixteen Single columns for the bands 100 to 3150, plus Long Codice and Pagina and
' Integer TipoCalcolo. Loading, forms, cell commands and validation return fixed results or have
' empty bodies, so the class supplies only the column map and a new-key query.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch

    Friend Class clsTabFrequenzeStrutture
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' Passes eArcDB.Strutture, eArcTable.Archivio, the Gestione window code, the read-only
        ''' flag and the name "FREQUENZE" to the base constructor, with robjArchivio handed on as
        ''' received.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Strutture, eArcTable.Archivio, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "FREQUENZE")
        End Sub
        ''' <summary>
        ''' Registers nineteen helpers, and vobjTipoFinestra is not consulted. The order of the Add
        ''' calls does not decide the keys, since each key is the enum value: v100 is stored under 3
        ''' and fldCodice under 0.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            With mobjCaratterizzazione
                .Add(CInt(eArcTabFrequenzeStrutture.v100), New TabHelper("100", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v125), New TabHelper("125", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v160), New TabHelper("160", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v200), New TabHelper("200", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v250), New TabHelper("250", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v315), New TabHelper("315", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v400), New TabHelper("400", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v500), New TabHelper("500", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v630), New TabHelper("630", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v800), New TabHelper("800", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v1000), New TabHelper("1000", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v1250), New TabHelper("1250", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v1600), New TabHelper("1600", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v2000), New TabHelper("2000", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v2500), New TabHelper("2500", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.v3150), New TabHelper("3150", VariantType.Single, False, False, False))
                ' fldCodice is also the field number NuovaChiave uses to look up the column whose
                ' maximum it queries.
                .Add(CInt(eArcTabFrequenzeStrutture.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
                .Add(CInt(eArcTabFrequenzeStrutture.fldTipoCalcolo), New TabHelper("TipoCalcolo", VariantType.Integer, False, False, False))

            End With
        End Sub

        ''' <summary>
        ''' Always returns False without opening any window, whatever row or grid is passed.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body: the reader is not advanced and no grid rows are built from it here.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' Accepts every value for every field, so this table rejects no entry.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The new code is the largest stored Codice plus one; stored codes 1, 5 and 12 give 13.
        ''' The column name comes from infoTabella by field number, the table name from Me.Name, and
        ''' both are concatenated into the SQL text. The query result passes through checkInt before
        ''' the addition.
        ''' </summary>
        Public ReadOnly Property NuovaChiave() As Integer
            Get
                Return modUtility.checkInt(modDBManagement.SqlFieldEx(modArchivi.USConnection, "select max(" & modUtility.checkString(infoTabella(eArcTabFrequenzeStrutture.fldCodice, modConstants.eDatoTabella.NomeCampo)) & ") from " & Me.Name)) + 1
            End Get

        End Property
    End Class
    ''' <summary>
    ''' Field numbers of FREQUENZE2303 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabFrequenzeStrutture
        ''' <summary>
        ''' Codice, Pagina and TipoCalcolo take 0 to 2, and the bands follow from 3 to 18 in
        ''' ascending frequency, one number each.
        ''' </summary>
        fldCodice = 0
        fldPagina = 1
        fldTipoCalcolo = 2
        v100 = 3
        v125 = 4
        v160 = 5
        v200 = 6
        v250 = 7
        v315 = 8
        v400 = 9
        v500 = 10
        v630 = 11
        v800 = 12
        v1000 = 13
        v1250 = 14
        v1600 = 15
        v2000 = 16
        v2500 = 17
        v3150 = 18
    End Enum

End Namespace

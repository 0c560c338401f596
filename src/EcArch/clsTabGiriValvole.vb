' Maps the GIRI detail table of the valves archive for the generic elements-table code.
' createHelper keys one TabHelper per column by its eArcTabGiriValvole number, and NuovaChiave
' proposes the next Codice from the stored maximum. Loading, forms, commands and validation keep
' fixed results or empty bodies.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch
    Friend Class clsTabGiriValvole
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' Hands the valves database, the Dettagli table kind, the Gestione window code, the
        ''' read-only flag and the name "GIRI" to the base class.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Valvole, eArcTable.Dettagli, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "GIRI")
        End Sub

        ''' <summary>
        ''' Six helpers: Codice and Pagina as Long, Kv as Single, DpK and PortK as Double, and
        ''' Posizione as String. Keys come from the enum, so Codice sits under 3 although it is
        ''' added first.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            With mobjCaratterizzazione
                .Add(CInt(eArcTabGiriValvole.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
                .Add(CInt(eArcTabGiriValvole.fldKv), New TabHelper("Kv", VariantType.Single, False, False, False))
                .Add(CInt(eArcTabGiriValvole.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
                .Add(CInt(eArcTabGiriValvole.pr_DpK), New TabHelper("DpK", VariantType.Double, False, False, False))
                .Add(CInt(eArcTabGiriValvole.pr_PortK), New TabHelper("PortK", VariantType.Double, False, False, False))
                .Add(CInt(eArcTabGiriValvole.fldPosizione), New TabHelper("Posizione", VariantType.String, False, False, False))
            End With
        End Sub

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty body; no rows are read from robjDBReader in this class.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' Every value passes for every field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns the stored maximum of the Codice column plus one, so a highest code of 6 gives
        ''' 7. The column is found through infoTabella by field number 3.
        ''' </summary>
        Public ReadOnly Property NuovaChiave() As Integer
            Get
                Return modUtility.checkInt(modDBManagement.SqlFieldEx(modArchivi.USConnection, "select max(" & modUtility.checkString(infoTabella(eArcTabGiriValvole.fldCodice, modConstants.eDatoTabella.NomeCampo)) & ") from " & Me.Name)) + 1
            End Get

        End Property
    End Class
    ''' <summary>
    ''' Field numbers of GIRI1502 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabGiriValvole
        fldPagina = 0
        fldPosizione = 1
        fldKv = 2
        fldCodice = 3
        pr_DpK = 4
        pr_PortK = 5
    End Enum

End Namespace

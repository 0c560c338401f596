' Maps the CONDRIF table of the PompeCalore archive onto grid columns. Its six fields run from
' code and page to Pu, COP_GUE and the two source temperatures. createHelper registers a helper
' per field and then leaves column building to createCols. The dialogs and view commands do
' nothing here, and CheckDato rejects every value. NuovaChiave proposes the next key by reading
' the highest stored code straight from the database and adding one.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
    ''' <summary>
    ''' Grid table for CONDRIF in PompeCalore. It has no details or insert dialog: both return
    ''' False.
    ''' </summary>
    Friend Class clsTabCondRifPompeCalore
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            ' The archive, table, window and name are fixed; only the archive object and the
            ' read-only flag come from the caller.
            MyBase.New(eArcDB.PompeCalore, _
                       eArcTable.Dettagli, _
                       robjArchivio, _
                       eCodFinestra.Gestione, _
                       vblnAllReadOnly, _
                       "CONDRIF")

        End Sub

        ''' <summary>
        ''' The window type argument is not used here.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
            ' Every helper is keyed by an eArcCondRifPompeCalore value. The column name registered
            ' for ID, Codice, is also the one NuovaChiave queries through infoTabella.
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.ID, _
                                      New TabHelper("Codice", VariantType.Long))
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.IDPagina, _
                                      New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.Pu, _
                                      New TabHelper("Pu", VariantType.Double))
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.COP_GUE, _
                                      New TabHelper("COP_GUE", VariantType.Double))
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.TempSorgFredda, _
                                      New TabHelper("TempSorgFredda", VariantType.Double))
            mobjCaratterizzazione.Add(eArcCondRifPompeCalore.TempSorgCalda, _
                                      New TabHelper("TempSorgCalda", VariantType.Double))

            ' Columns are built by createCols for PompeCalore/Dettagli only after all six helpers
            ' are in place.
            createCols(eArcDB.PompeCalore, eArcTable.Dettagli)

        End Sub
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub

        Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vintIDGruppo As Integer, _
                                                           ByVal vintIDDitta As Integer, _
                                                           ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' All five arguments, including the ByRef row, are left untouched.
            Return False

        End Function

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            Return False

        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        End Sub


        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                             ByVal vintcodiceCampo As Integer) As Boolean
            ' Returns False for every value and field code, unlike the Pompe tables in this
            ' namespace, whose CheckDato accepts everything.
            Return False
        End Function

        ''' <summary>
        ''' Each read runs a fresh query and nothing is cached, so two reads before an insert return
        ''' the same number.
        ''' </summary>
        Public ReadOnly Property NuovaChiave() As Integer
            Get

                ' infoTabella gives the column name for ID, so the query reads "select max(Codice)
                ' from " followed by Name. Example: if the highest stored code is 41, the property
                ' returns 42. On an empty table SQL MAX yields NULL, so the first key depends on
                ' how checkInt converts it.
                Return checkInt(SqlFieldEx(USConnection, _
                                       "select max(" & checkString(infoTabella(eArcCondRifPompeCalore.ID, eDatoTabella.NomeCampo)) & ") from " & Name)) + 1
            End Get
        End Property


    End Class
    ''' <summary>
    ''' Field numbers of CONDRIF3102 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcCondRifPompeCalore
        ''' <summary>
        ''' In this class these numbers are only keys; no Position is assigned to them here.
        ''' </summary>
        ID = 0
        IDPagina = 1
        Pu = 2
        COP_GUE = 3
        TempSorgFredda = 4
        TempSorgCalda = 5
    End Enum

End Namespace

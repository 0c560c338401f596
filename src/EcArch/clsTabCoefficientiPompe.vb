' Presents the COEFFICIENTI table of the Pompe archive as a three-column grid of code, page and
' value. createHelper must run before loadData. createHelper registers one helper per field,
' builds the three columns and fixes each helper's cell position. loadData then copies every
' reader record into a cloned row by those positions. Rows collect in Tuple, and each record's
' Codice goes into RowHeaderColumn at the same index. The table opens no dialog, runs no view
' command and accepts every value in CheckDato.
Imports Valvano.EcDitte
Imports System.Data.Common
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' Grid table for COEFFICIENTI in Pompe. It has no details or insert dialog: both return
    ''' False without opening a form.
    ''' </summary>
    Friend Class clsTabCoefficientiPompe
        Inherits clsGenericElementsTable

#Region "Costruttore"

        ''' <summary>
        ''' The archive code, the table code, the Gestione window code and the table name are fixed
        ''' here; only the archive object and the read-only flag come from the caller.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Pompe, _
                       eArcTable.Coefficienti, _
                       robjArchivio, _
                       eCodFinestra.Gestione, _
                       vblnAllReadOnly, _
                       "COEFFICIENTI")
        End Sub

#End Region

        ''' <summary>
        ''' The window type argument is not used, so the layout is the same for every window.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)


            ' Each key pairs a database column name with the type that loadData hands to
            ' CheckNull; Codice is registered as Integer here while Pagina is Long.
            mobjCaratterizzazione.Add(eArcCoeffPompeColl.Id, New TabHelper("Codice", _
                                                    VariantType.Integer))

            mobjCaratterizzazione.Add(eArcCoeffPompeColl.Pagina, New TabHelper("Pagina", _
                                                     VariantType.Long))
            mobjCaratterizzazione.Add(eArcCoeffPompeColl.Valore, New TabHelper("Valore", _
                                                     VariantType.Double))

            ' One text-cell column is the template, so all three columns share the same cell type.
            Dim objCellTemplate As New UecTextDataGridViewCell
            Dim objColTemplate As New UecDataGridViewColumn()


            objColTemplate.CellTemplate = objCellTemplate

            ' Each entry is its own copy of the template column.
            ColsList.Add(objColTemplate)
            ColsList.Add(CType(objColTemplate.Clone, DataGridViewColumn))
            ColsList.Add(CType(objColTemplate.Clone, DataGridViewColumn))

            '1 colonna - ID
            '2 colonna  - ID Pagina
            '3 colonna - Valore 

            CType(mobjCaratterizzazione(eArcCoeffPompeColl.Id), TabHelper).Position = 0
            ' Positions 0 to 2 follow the order of the ColsList entries and match the enum values.
            ' loadData skips any helper whose Position is negative, so these assignments decide
            ' which fields reach the grid.
            CType(mobjCaratterizzazione(eArcCoeffPompeColl.Pagina), TabHelper).Position = 1
            CType(mobjCaratterizzazione(eArcCoeffPompeColl.Valore), TabHelper).Position = 2


        End Sub

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            ' All four arguments are ignored.
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                 ByVal vintIDGruppo As Integer, _
                                                 ByVal vintIDDitta As Integer, _
                                                 ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                 ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False

        End Function

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim objItem As DictionaryEntry

            'svuoto la collection
            Tuple.Clear()
            ' Both lists are emptied so that a reload replaces the previous rows and headers,
            ' keeping Tuple and RowHeaderColumn index-aligned.
            RowHeaderColumn.Clear()

            While robjDBReader.Read()

                objRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)
                ' The header text is read straight from the Codice column, whatever the helpers
                ' hold. Example: a record with Codice 7, Pagina 3 and Valore 0.25 gives header "7"
                ' and cells 7, 3 and 0.25 at positions 0, 1 and 2.
                RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

                For Each objItem In mobjCaratterizzazione
                    If CType(objItem.Value, TabHelper).Position >= 0 Then
                        ' Each value goes into its own cell by Position, so the iteration order of
                        ' the collection doesn't change the row; CheckNull receives the raw value
                        ' and the helper's type.
                        objRow.Cells(CType(objItem.Value, TabHelper).Position).Value = CheckNull(robjDBReader.Item(CType(objItem.Value, TabHelper).NomeCampo), CType(objItem.Value, TabHelper).TipoCampo)
                    End If
                Next
                Tuple.Add(objRow)

            End While

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        End Sub

#Region "Operazioni Colonne"

#End Region

#Region "Operazioni Dati"

        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                    ByVal vintcodiceCampo As Integer) As Boolean

            ' Accepts any value for any field code, so no edit is rejected by this table.
            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Field numbers of COEFFICIENTI604 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcCoeffPompeColl
        ''' <summary>
        ''' These values are both keys into mobjCaratterizzazione and, through createHelper, the
        ''' cell positions 0, 1 and 2.
        ''' </summary>
        Id = 0
        Pagina = 1
        Valore = 2
    End Enum

End Namespace

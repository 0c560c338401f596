' Presents the CURVE table of the Pompe archive in the grid, with seven fields that describe a
' pump curve. createHelper registers a helper per field and then calls createCols. loadData turns
' each reader record into a cloned template row, copying fields into cells by each helper's
' Position and the Codice column into RowHeaderColumn. The helpers must therefore be registered
' before loading. Tuple and RowHeaderColumn stay index-aligned, one entry per record. No dialogs
' open, view commands are ignored and CheckDato accepts every value.
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' Grid table for CURVE in Pompe. It has no details or insert dialog: both return False
    ''' without opening a form.
    ''' </summary>
    Friend Class clsTabCurvePompe
        Inherits clsGenericElementsTable

#Region "Costruttore"
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            ' Uses the same eArcTable.Dettagli code as the CONDRIF table, but with the Pompe
            ' archive and the "CURVE" name; the caller supplies only the archive object and the
            ' read-only flag.
            MyBase.New(eArcDB.Pompe, _
                       eArcTable.Dettagli, _
                       robjArchivio, _
                       eCodFinestra.Gestione, _
                       vblnAllReadOnly, _
                       "CURVE")

        End Sub

#End Region

        ''' <summary>
        ''' The window type argument is not used here.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

            ' eArcCurvePompeColl
            mobjCaratterizzazione.Add(eArcCurvePompeColl.CodCurva, _
                                     New TabHelper("Codice", VariantType.Long))
            mobjCaratterizzazione.Add(eArcCurvePompeColl.Pagina, _
                                     New TabHelper("Pagina", VariantType.Long))
            ' Two keys read columns of another name: CodCurva reads Codice and Descrizione reads
            ' DescrizioneCurva. The Add order differs from the enum order (Velocita is 3 but is
            ' added last), but each helper is found by its key, so that order carries no meaning.
            mobjCaratterizzazione.Add(eArcCurvePompeColl.Descrizione, _
                                     New TabHelper("DescrizioneCurva", VariantType.String))
            mobjCaratterizzazione.Add(eArcCurvePompeColl.LimitiW1, _
                                     New TabHelper("LimitiW1", VariantType.Double))
            mobjCaratterizzazione.Add(eArcCurvePompeColl.LimitiW2, _
                                     New TabHelper("LimitiW2", VariantType.Double))
            mobjCaratterizzazione.Add(eArcCurvePompeColl.Punti, _
                                     New TabHelper("Punti", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcCurvePompeColl.Velocita, _
                                     New TabHelper("Velocita", VariantType.Single))


            ' Unlike COEFFICIENTI, this class sets no Position, so loadData fills only the fields
            ' whose Position is non-negative at load time.
            createCols(eArcDB.Pompe, eArcTable.Dettagli)

        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            Dim objRow As DataGridViewRow
            Dim objItem As DictionaryEntry

            'svuoto la collection
            Tuple.Clear()
            ' Both lists are reset so that a reload replaces the previous rows and headers instead
            ' of appending to them.
            RowHeaderColumn.Clear()

            While robjDBReader.Read()

                objRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)
                ' Example: a record with Codice 12 yields header "12"; the header comes from the
                ' column directly and doesn't depend on any helper's Position.
                RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

                For Each objItem In mobjCaratterizzazione
                    If CType(objItem.Value, TabHelper).Position >= 0 Then
                        ' Each value is converted by CheckNull with the helper's type (Long,
                        ' Double, Single, Integer or String) and written to the cell at its
                        ' Position; a skipped helper leaves its cell as cloned.
                        objRow.Cells(CType(objItem.Value, TabHelper).Position).Value = CheckNull(robjDBReader.Item(CType(objItem.Value, TabHelper).NomeCampo), CType(objItem.Value, TabHelper).TipoCampo)
                    End If
                Next
                Tuple.Add(objRow)

            End While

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


#Region "Operazioni Colonne"


#End Region

#Region "Operazioni Dati"


        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                    ByVal vintcodiceCampo As Integer) As Boolean

            ' Accepts any value for any field code.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Field numbers of CURVE602 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcCurvePompeColl
        ''' <summary>
        ''' These numbers are keys into mobjCaratterizzazione, not cell positions.
        ''' </summary>
        CodCurva = 0
        Pagina = 1
        Descrizione = 2
        Velocita = 3
        LimitiW1 = 4
        LimitiW2 = 5
        Punti = 6
    End Enum

End Namespace

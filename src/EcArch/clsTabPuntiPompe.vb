' Maps the PUNTI table of the pumps archive and fills a grid from it. createHelper registers
' Codice, Pagina, NumPunto, dP and W and then builds the columns. loadData turns each record into
' a cloned template row and collects that record's Codice as row-header text. Tuple and
' RowHeaderColumn are filled in step, with one entry each per record.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Namespace EcArch
    Friend Class clsTabPuntiPompe
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Pompe, eArcTable.Archivio, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "PUNTI")
        End Sub

        ''' <summary>
        ''' The helpers are registered before createCols(eArcDB.Pompe, eArcTable.Archivio), which
        ''' uses the same database and table kind given to the base constructor.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcTabPunti.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabPunti.fldPagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabPunti.fldNumPunto), New TabHelper("NumPunto", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabPunti.pr_dP), New TabHelper("dP", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabPunti.pr_W), New TabHelper("W", VariantType.Double, False, False, False))

            'columns
            createCols(eArcDB.Pompe, eArcTable.Archivio)
        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            ' Both lists are cleared together so that entry i of RowHeaderColumn stays the header
            ' of row i in Tuple; an empty reader leaves both empty.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            Do While robjDBReader.Read
                Dim objRow As System.Windows.Forms.DataGridViewRow
                objRow = mobjRowTemplate.Clone
                ' The header is read by the literal column name "Codice", so the query behind the
                ' reader must return that column.
                RowHeaderColumn.Add(modUtility.checkString(robjDBReader("Codice")))
                For Each oObj As DictionaryEntry In mobjCaratterizzazione
                    ' Helpers with a negative Position have no cell and are skipped.
                    If CType(oObj.Value, TabHelper).Position >= 0 Then
                        ' Each cell gets the field named by the helper, passed through checkNull
                        ' with the helper's type.
                        objRow.Cells(CType(oObj.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(CType(oObj.Value, TabHelper).NomeCampo), CType(oObj.Value, TabHelper).TipoCampo)
                    End If
                Next
                Tuple.Add(objRow)
            Loop
        End Sub


        ''' <summary>
        ''' Always returns False, and no form is shown.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function


        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' All values pass for all fields.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Field numbers of PUNTI603 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabPunti
        fldCodice = 0
        fldPagina = 1
        fldNumPunto = 2
        pr_dP = 3
        pr_W = 4
    End Enum

End Namespace

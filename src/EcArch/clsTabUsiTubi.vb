' Maps the UTILIZZI detail table of the pipes archive, with Codice as Long and Simbolo and
' Descrizione as String, and fills a grid from it. createHelper registers the helpers and then
' builds the columns. loadData clones the row template for each record, fills the cells through
' each helper's Position and collects the record's Codice as row-header text, so Tuple and
' RowHeaderColumn stay the same length.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText

Namespace EcArch
    Friend Class clsTabUsiTubi
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Tubi, eArcTable.Dettagli, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "UTILIZZI")
        End Sub

        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            mobjCaratterizzazione.Add(CInt(eArcTabUsiTubi.fldCodice), New TabHelper("Codice", VariantType.Long, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabUsiTubi.fldSimbolo), New TabHelper("Simbolo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcTabUsiTubi.fldDescrizione), New TabHelper("Descrizione", VariantType.String, False, False, False))

            ' Columns are built after the three helpers exist, for the same database and Dettagli
            ' table kind given to the base constructor.
            createCols(eArcDB.Tubi, eArcTable.Dettagli)

        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            ' Clearing both lists together keeps entry i of RowHeaderColumn paired with row i of
            ' Tuple; with no records both stay empty.
            Tuple.Clear()
            RowHeaderColumn.Clear()
            Do While robjDBReader.Read
                Dim objRow As System.Windows.Forms.DataGridViewRow
                objRow = mobjRowTemplate.Clone
                ' The header is read by the fixed name "Codice", so the reader must contain that
                ' column.
                RowHeaderColumn.Add(modUtility.checkString(robjDBReader("Codice")))
                For Each oObj As DictionaryEntry In mobjCaratterizzazione
                    ' Helpers with a negative Position have no cell, and their fields are not
                    ' read.
                    If CType(oObj.Value, TabHelper).Position >= 0 Then
                        objRow.Cells(CType(oObj.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(CType(oObj.Value, TabHelper).NomeCampo), CType(oObj.Value, TabHelper).TipoCampo)
                    End If
                Next
                Tuple.Add(objRow)
            Loop
        End Sub


        ''' <summary>
        ''' Returns False, and no insert form is opened.
        ''' </summary>
        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function


        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)

        End Sub

        ''' <summary>
        ''' Every value is valid for every field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Field numbers of UTILIZZI1702 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcTabUsiTubi
        fldCodice = 0
        fldSimbolo = 1
        fldDescrizione = 2
    End Enum

End Namespace

Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' Field map for DETTAGLI in Vari. It has no details or insert dialog: both return False.
    ''' </summary>
    Friend Class clsTabDettagliVari
        Inherits clsGenericElementsTable

#Region "Costruttore"
        ''' <summary>
        ''' Passes the Vari database, the Dettagli table, window code Gestione, the name "DETTAGLI"
        ''' and vblnAllReadOnly unchanged to the base constructor. The archive is passed on by
        ''' reference.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            ' The same table enum and name are used by clsTabDettagliStrutture. Only the database
            ' argument tells the two apart.
            MyBase.New(eArcDB.Vari, _
                       eArcTable.Dettagli, _
                       robjArchivio, _
                       eCodFinestra.Gestione, _
                       vblnAllReadOnly, _
                       "DETTAGLI")

        End Sub

#End Region

        ''' <summary>
        ''' Only the map is filled here. There is no createCols call.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

            ' Key 0 uses the same column name, "Codice", and the same VariantType.Long as the ID
            ' in the Strutture table.
            mobjCaratterizzazione.Add(eArcDettagliVari.ID, _
                                     New TabHelper("Codice", VariantType.Long))
            ' This table registers key 1 as "Descrizione", whereas the Strutture table uses
            ' "Descr" for its description.
            mobjCaratterizzazione.Add(eArcDettagliVari.Descrizione, _
                                     New TabHelper("Descrizione", VariantType.String))
            ' IDPagina is registered under the column name "Pagina" as a Long.
            mobjCaratterizzazione.Add(eArcDettagliVari.IDPagina, _
                                     New TabHelper("Pagina", VariantType.Long))
            mobjCaratterizzazione.Add(eArcDettagliVari.PathFileIMG, _
                                     New TabHelper("PathFileIMG", VariantType.String))
            ' Quantita is a Long column, so it holds whole numbers only.
            mobjCaratterizzazione.Add(eArcDettagliVari.Quantita, _
                                     New TabHelper("Quantita", VariantType.Long))

        End Sub

        ''' <summary>
        ''' The reader is left untouched; this override reads no rows.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            ' No dialog opens for any row, and the result is always False.
            Return False

        End Function

        Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vintIDGruppo As Integer, _
                                                           ByVal vintIDDitta As Integer, _
                                                           ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' No insert dialog opens, whatever group or company id is given, and the result is
            ' always False.
            Return False

        End Function

        ''' <summary>
        ''' Empty body: no field code triggers any action.
        ''' </summary>
        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                                ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                                Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        End Sub

#Region "Operazioni Colonne"

#End Region

#Region "Operazioni Dati"


        ''' <summary>
        ''' Every value is accepted for every field.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                    ByVal vintcodiceCampo As Integer) As Boolean

            ' Values are not examined, so Nothing or an unknown field code also returns True.
            Return True
        End Function

#End Region

    End Class
    ''' <summary>
    ''' Field numbers of DETTAGLI1602 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcDettagliVari
        ''' <summary>
        ''' Keys run from 0 to 4 with no gaps. Unlike the Strutture table, there is no -1 or 99
        ''' entry.
        ''' </summary>
        ID = 0
        Descrizione = 1
        IDPagina = 2
        PathFileIMG = 3
        Quantita = 4
    End Enum

End Namespace

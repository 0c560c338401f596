Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' Field map for DETTAGLI in EnergStrutture. It has no details or insert dialog: both return
    ''' False.
    ''' </summary>
    Friend Class clsTabDettagliStrutture

        Inherits clsGenericElementsTable

#Region "Costruttore"
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            ' The same table enum and name are used by clsTabDettagliVari. Only the database
            ' argument tells the two apart.
            MyBase.New(eArcDB.EnergStrutture, _
                       eArcTable.Dettagli, _
                       robjArchivio, _
                       eCodFinestra.Gestione, _
                       vblnAllReadOnly, _
                       "DETTAGLI")

        End Sub

#End Region

        ''' <summary>
        ''' No createCols call follows the map, unlike the curve and heat pump tables.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

            'ID,Strato,CodMateriale,Descr,Spessore,Conduttivita,Counter,Maggiorazione,Permeanza50,Permeanza95,
            'MassaVol,MassaSup,Resistenza,Trasmittanza,SpessoreStd,Disegno

            mobjCaratterizzazione.Add(eArcDettaglioStruttura.CapTerm, _
                                      New TabHelper("CapacitaTerm", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.ID, _
                                      New TabHelper("Codice", VariantType.Long))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.IDFamiglia, _
                                      New TabHelper("CodFamiglia", VariantType.Long))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.CodMateriale, _
                                      New TabHelper("CodMateriale", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.CodPannello, _
                                         New TabHelper("CodPannello", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Conduttivita, _
                                      New TabHelper("Conduttivita", VariantType.Single))
            ' Counter is stored under the literal key -1, not under a member of
            ' eArcDettaglioStruttura. Keys in the map must be unique, so no other entry may use
            ' -1.
            mobjCaratterizzazione.Add(-1, _
                                      New TabHelper("Counter", VariantType.Long))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Descrizione, _
                                      New TabHelper("Descr", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.PathFileIMG, _
                                      New TabHelper("PathFileIMG", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Maggiorazione, _
                                      New TabHelper("Maggiorazione", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.MassaSup, _
                                      New TabHelper("MassaSup", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.MassaVol, _
                                      New TabHelper("MassaVol", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.PassoMax, _
                                      New TabHelper("PassoMax", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.PassoMin, _
                                      New TabHelper("PassoMin", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.PassoStep, _
                                      New TabHelper("PassoStep", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Permeanza50, _
                                      New TabHelper("Permeanza50", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Permeanza95, _
                                      New TabHelper("Permeanza95", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Resistenza, _
                                      New TabHelper("Resistenza", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Spessore, _
                                      New TabHelper("Spessore", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.SpessoreStd, _
                                      New TabHelper("SpessoreStd", VariantType.Single))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Strato, _
                                      New TabHelper("Strato", VariantType.Integer))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Disegno, _
                                      New TabHelper("Disegno", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Trasmittanza, _
                                      New TabHelper("Trasmittanza", VariantType.Single))

            ' HBugna, NormaRif and CodMaterialeNEW, like CapacitaTerm, CodFamiglia, CodPannello,
            ' PathFileIMG and the Passo fields, are not in the column list above.
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.HBugna, _
                                      New TabHelper("HBugna", VariantType.Integer))


            mobjCaratterizzazione.Add(eArcDettaglioStruttura.NormaRiferimento, _
                                      New TabHelper("NormaRif", VariantType.String))

            mobjCaratterizzazione.Add(eArcDettaglioStruttura.CodMaterialeNEW, _
                                          New TabHelper("CodMaterialeNEW", VariantType.String))


        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            Return False

        End Function

        Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vintIDGruppo As Integer, _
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


        ''' <summary>
        ''' Every value is accepted for every field.
        ''' </summary>
        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                    ByVal vintcodiceCampo As Integer) As Boolean

            Return True
        End Function

#End Region

    End Class
End Namespace

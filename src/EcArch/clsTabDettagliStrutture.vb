Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch

    ''' <summary>
    ''' Field map for DETTAGLI in Strutture. It has no details or insert dialog: both return
    ''' False.
    ''' </summary>
    Friend Class clsTabDettagliStrutture

        Inherits clsGenericElementsTable

#Region "Indici dei campi"
        ' Field numbers of the layer rows (the keys registered in createHelper), as modStratigrafia
        ' reads and writes them. The layer table stores the old material code in CodMateriale and
        ' the new one in CodMaterialeNEW (see UpdateIntercapedineREAD/SAVE).
        Friend Const iKeyElemStrutturaEXT As Integer = eArcDettaglioStruttura.ID
        ''' <summary>
        ''' iKeyS is 1, which createHelper registers under the column "Strato" as
        ''' VariantType.Integer. Key 0 above is registered under "Codice" as VariantType.Long
        ''' instead.
        ''' </summary>
        Friend Const iKeyS As Integer = eArcDettaglioStruttura.Strato
        Friend Const iSpess As Integer = eArcDettaglioStruttura.Spessore
        ''' <summary>
        ''' Key 2 is registered as the column "CodMateriale" with VariantType.String, so the
        ''' material code is held as text, not as a number.
        ''' </summary>
        Friend Const iFKEY_MATER As Integer = eArcDettaglioStruttura.CodMateriale
        ''' <summary>
        ''' This constant holds key 99, which is the map entry whose column string is
        ''' "CodMaterialeNEW".
        ''' </summary>
        Friend Const iFKEY_MATER_old As Integer = eArcDettaglioStruttura.CodMaterialeNEW
        ''' <summary>
        ''' Key 3 is registered under the column name "Descr", so the enum member name and the
        ''' column string differ here.
        ''' </summary>
        Friend Const iMat_DESCRIZIONE As Integer = eArcDettaglioStruttura.Descrizione
        Friend Const iMat_FAMIGLIA As Integer = eArcDettaglioStruttura.IDFamiglia
        ''' <summary>
        ''' Key 14, "SpessoreStd", and key 4, "Spessore", are separate Single columns, so changing
        ''' one field never touches the other.
        ''' </summary>
        Friend Const iMat_SPESS As Integer = eArcDettaglioStruttura.SpessoreStd
        Friend Const iMat_CONDUTTIVITA As Integer = eArcDettaglioStruttura.Conduttivita
        Friend Const iMat_MAGG As Integer = eArcDettaglioStruttura.Maggiorazione
        Friend Const iMat_PERM_P50 As Integer = eArcDettaglioStruttura.Permeanza50
        Friend Const iMat_PERM_P95 As Integer = eArcDettaglioStruttura.Permeanza95
        Friend Const iMat_CAPTERM As Integer = eArcDettaglioStruttura.CapTerm
        Friend Const iMat_MASSAVOL As Integer = eArcDettaglioStruttura.MassaVol
        ''' <summary>
        ''' Disegno (15) is registered as a String column, as are CodPannello (20), NormaRif (23)
        ''' and PathFileIMG (17).
        ''' </summary>
        Friend Const iMat_DISEGNO As Integer = eArcDettaglioStruttura.Disegno
        Friend Const iMat_CODPAN As Integer = eArcDettaglioStruttura.CodPannello
        ''' <summary>
        ''' The three Passo fields (18, 19 and 21) are Integer columns. CodPannello takes 20 between
        ''' them, so their numbers are not contiguous.
        ''' </summary>
        Friend Const iMat_PASSOMAX As Integer = eArcDettaglioStruttura.PassoMax
        Friend Const iMat_PASSOMIN As Integer = eArcDettaglioStruttura.PassoMin
        Friend Const iMat_PASSOSTEP As Integer = eArcDettaglioStruttura.PassoStep
        Friend Const iMat_HBUGNA As Integer = eArcDettaglioStruttura.HBugna
        Friend Const iMat_NORMA_RIF As Integer = eArcDettaglioStruttura.NormaRiferimento
        Friend Const iMat_RESIST As Integer = eArcDettaglioStruttura.Resistenza
        Friend Const iMat_MASS As Integer = eArcDettaglioStruttura.MassaSup
        Friend Const iMat_TRASMITTANZA As Integer = eArcDettaglioStruttura.Trasmittanza
        ''' <summary>
        ''' Every member of eArcDettaglioStruttura has a constant in this region. The Counter
        ''' column, keyed -1 in createHelper, has none.
        ''' </summary>
        Friend Const iMat_IMG_PATH As Integer = eArcDettaglioStruttura.PathFileIMG
#End Region

#Region "Costruttore"
        ''' <summary>
        ''' Forwards the Strutture database, the Dettagli table, window code Gestione, the name
        ''' "DETTAGLI" and vblnAllReadOnly unchanged to the base constructor. The archive is passed
        ''' on by reference.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                       ByVal vblnAllReadOnly As Boolean)
            ' The same table enum and name are used by clsTabDettagliVari. Only the database
            ' argument tells the two apart.
            MyBase.New(eArcDB.Strutture, _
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
            ' Key 0 is stored as VariantType.Long, which is 64-bit in VB.NET, as are CodFamiglia
            ' and Counter. Strato, Maggiorazione, the Passo fields and HBugna use the 32-bit
            ' Integer type.
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.ID, _
                                      New TabHelper("Codice", VariantType.Long))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.IDFamiglia, _
                                      New TabHelper("CodFamiglia", VariantType.Long))
            ' Key 2 is the column "CodMateriale". Key 99 later adds a second, separate
            ' material-code string column.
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
            ' The column string "Descr" is what this map stores for key 3. The Vari table
            ' registers its description field as "Descrizione".
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.Descrizione, _
                                      New TabHelper("Descr", VariantType.String))
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.PathFileIMG, _
                                      New TabHelper("PathFileIMG", VariantType.String))
            ' Maggiorazione is an Integer column, while the other numeric material properties
            ' registered here (conductivity, permeances, masses, resistance, transmittance,
            ' thicknesses, CapacitaTerm) are Single.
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
            ' Strato, key 1, is registered near the end even though its key is low. Registration
            ' order here does not follow key order.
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


            ' Key 23 is registered under the shorter column name "NormaRif", with
            ' VariantType.String.
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.NormaRiferimento, _
                                      New TabHelper("NormaRif", VariantType.String))

            ' Key 99 lies far above the 0–23 range of the other members. A new enum member
            ' numbered 24 to 98 therefore cannot collide with it, and it cannot collide with the
            ' -1 Counter key either.
            mobjCaratterizzazione.Add(eArcDettaglioStruttura.CodMaterialeNEW, _
                                          New TabHelper("CodMaterialeNEW", VariantType.String))


        End Sub

        ''' <summary>
        ''' The reader is not touched: no row is read or advanced and no field is loaded by this
        ''' override.
        ''' </summary>
        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        End Sub
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vintIDDitta As Integer, _
                                                  ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                  ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean

            ' No form is shown. The row, company id and grids passed in are ignored, and the
            ' caller always receives False.
            Return False

        End Function

        Public Overloads Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vintIDGruppo As Integer, _
                                                           ByVal vintIDDitta As Integer, _
                                                           ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                           ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            ' No insert form is shown. The group id, company id and grids passed in are not used,
            ' and the result is always False.
            Return False

        End Function

        ''' <summary>
        ''' Empty body: any field code and row passed in produce no action.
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

            ' Neither argument is inspected, so Nothing, an empty value or an unregistered field
            ' code also returns True.
            Return True
        End Function

#End Region

    End Class
    ''' <summary>
    ''' Field numbers of DETTAGLI2302 (DBConfig FieldNUM): the keys that createHelper registers.
    ''' </summary>
    Friend Enum eArcDettaglioStruttura
        ''' <summary>
        ''' ID is 0, the default value of this enum, so an uninitialised eArcDettaglioStruttura
        ''' variable reads as ID.
        ''' </summary>
        ID = 0
        Strato = 1
        CodMateriale = 2
        Descrizione = 3
        Spessore = 4
        Conduttivita = 5
        CapTerm = 6
        Maggiorazione = 7
        Permeanza50 = 8
        Permeanza95 = 9
        MassaVol = 10
        MassaSup = 11
        Resistenza = 12
        Trasmittanza = 13
        SpessoreStd = 14
        Disegno = 15
        IDFamiglia = 16
        PathFileIMG = 17
        PassoMax = 18
        PassoMin = 19
        CodPannello = 20
        PassoStep = 21
        HBugna = 22
        NormaRiferimento = 23
        ''' <summary>
        ''' The only value outside the contiguous 0–23 run. It pairs with iFKEY_MATER_old above and
        ''' is registered as the "CodMaterialeNEW" string column.
        ''' </summary>
        CodMaterialeNEW = 99
    End Enum

End Namespace

' Maps the heat-pump element table onto a data grid and drives its editing. createHelper registers
' each database field with its grid type, and loadData turns each record of a DbDataReader into a
' cloned grid row. The dialog methods open detail, insert and per-column editors and write their
' results back into row cells. Several columns keep a raw Value but show a derived DisplayValue (a
' yes/no marker, a standard label or a COP/GUE/Pu range), and loadData, ViewExecuteCommand and
' UpdateFieldDisplayValue recompute those labels by matching rules. Group-row settings (service
' bits, pump type, operating mode, hot-source type) decide which editor opens and which columns
' are visible, all through the shared mobjCaratterizzazione map.
Imports Valvano
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports Valvano.modCalcoliPompeCaloreUNITS_11300
Imports System.Data.Common

Namespace EcArch
''' <summary>
''' Every cell access in this class goes through mobjCaratterizzazione(code).Position. A database
''' field therefore needs an entry in createHelper before any method here can read or write its
''' cell, and a field registered there is automatically loaded by loadData.
''' </summary>
Friend Class clsTabElementiPompeCalore
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Binds this helper to the main table of PompeCalore. The window type and read-only
    ''' flag are passed on to the base class.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The fixed database and table codes tie the inherited select, insert, update and remove
        ' calls used below to the heat-pump element table of the archive passed in.
        MyBase.New(eArcDB.PompeCalore, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    ''' <summary>
    ''' Fills the code-to-field map for this table. Hashtable.Add rejects a duplicate key, so each
    ''' enum member used here must have a distinct value. The trailing numeric remarks are not read
    ''' by the code. The field-name string in each TabHelper is the column name loadData passes to
    ''' the reader, so it must match the database column exactly, and the VariantType chosen here is
    ''' what checkNull converts the value to.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Codice is the record key. ShowDetailsForm, ShowInsertForm, the Pu editor and the
        ' COP/GUE/Pu range lookups all read it back from this column to find the record or its
        ' detail rows.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCodice), New TabHelper("Codice", VariantType.Long)) '= 0,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPagina), New TabHelper("Pagina", VariantType.Long)) '= 1,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcModello), New TabHelper("Modello", VariantType.String)) '= 2,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempCutOffMinFredda), New TabHelper("TempCutOffMinFredda", VariantType.Double)) '= 3
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempCutOffMaxFredda), New TabHelper("TempCutOffMaxFredda", VariantType.Double)) '= 4,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempCutOffMinCalda), New TabHelper("TempCutOffMinCalda", VariantType.Double)) '= 5,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempCutOffMaxCalda), New TabHelper("TempCutOffMaxCalda", VariantType.Double)) '= 6,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCOP), New TabHelper("COP", VariantType.Double)) '= 7,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcGUE), New TabHelper("GUE", VariantType.Double)) '= 8,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPU), New TabHelper("Pu", VariantType.Double)) '= 9,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEER), New TabHelper("EER", VariantType.Double)) '= 10,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPotFrig), New TabHelper("PotFrig", VariantType.Double)) '= 11,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPotElettrAuxRisc), New TabHelper("PotElettrAuxRisc", VariantType.Double)) '= 12,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPotElettrAuxRaffr), New TabHelper("PotElettrAuxRaffr", VariantType.Double)) '= 13,
        ' The ps-prefixed members share the enum with the pc ones. psCdElettr, psCcElettr and
        ' psCdNonElettr are display columns whose label depends on other fields, and psFmin is
        ' shown only for reversible pumps that are not endothermic.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.psFmin), New TabHelper("Fmin", VariantType.Double)) ' = 14,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.psCdElettr), New TabHelper("CdElettr", VariantType.Double)) ' = 15,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.psCcElettr), New TabHelper("CcElettr", VariantType.Double)) ' = 16,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.psCdNonElettr), New TabHelper("CdNonElettr", VariantType.Double)) ' = 17,
        ' Note, PathFileIMG, Scheda and Schema01 appear in the grid only as a yes/no marker.
        ' loadData keeps their full text in the cell Value, so the text is still available to the
        ' view commands.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcNote), New TabHelper("Note", VariantType.String)) ' = 18,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrezzo), New TabHelper("Prezzo", VariantType.String)) ' = 19,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPathFileIMG), New TabHelper("PathFileIMG", VariantType.String)) ' = 20,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCertificazione), New TabHelper("Certificazione", VariantType.String)) ' = 21,
        ' FuoriProduzione is also read by name in loadData to choose the colour of every cell of
        ' its row, independently of its own grid position.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFuoriProduzione), New TabHelper("FuoriProduzione", VariantType.Integer)) ' = 22,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcNorme), New TabHelper("Norme", VariantType.String)) ' = 23,
        ' Ambienti is stored as an integer but displayed as a text that loadData builds together
        ' with AltroAmbiente.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcAmbienti), New TabHelper("Ambienti", VariantType.Integer)) ' = 24,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcAltroAmbiente), New TabHelper("AltroAmbiente", VariantType.String)) ' = 25,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcScheda), New TabHelper("Scheda", VariantType.String)) ' = 26,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCosto), New TabHelper("Costo", VariantType.String)) ' = 27,
        ' The Boolean Edit flags are passed into the correction-factor and EER dialogs in
        ' ViewExecuteCommand and written back with the numeric values they belong to.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditFattCorr), New TabHelper("EditFattCorr", VariantType.Boolean)) ' = 28,
        ' FattCorr00 has a higher enum value than its neighbours. That does not matter here,
        ' because the map is keyed by value and no method depends on the order of insertion.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr00), New TabHelper("FattCorr00", VariantType.Double)) ' = 70,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr01), New TabHelper("FattCorr01", VariantType.Double)) ' = 29,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr02), New TabHelper("FattCorr02", VariantType.Double)) ' = 30,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr03), New TabHelper("FattCorr03", VariantType.Double)) ' = 31,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr04), New TabHelper("FattCorr04", VariantType.Double)) ' = 32,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr05), New TabHelper("FattCorr05", VariantType.Double)) ' = 33,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr06), New TabHelper("FattCorr06", VariantType.Double)) ' = 34,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr07), New TabHelper("FattCorr07", VariantType.Double)) ' = 35,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr08), New TabHelper("FattCorr08", VariantType.Double)) ' = 36,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr09), New TabHelper("FattCorr09", VariantType.Double)) ' = 37,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCorr10), New TabHelper("FattCorr10", VariantType.Double)) ' = 38,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditAllFattCorr), New TabHelper("EditAllFattCorr", VariantType.Boolean)) ' = 39,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcFattCrMin), New TabHelper("FattCrMin", VariantType.Double)) ' = 40,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditFattCrMin), New TabHelper("EditFattCrMin", VariantType.Boolean)) ' = 41,
        ' The ten PrestEER columns map one-to-one onto indexes 0 to 9 of the EER dialog's PrestEER
        ' array, in the order they are listed here.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER100), New TabHelper("PrestEER100", VariantType.Double)) ' = 42,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER75), New TabHelper("PrestEER75", VariantType.Double)) ' = 43,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER50), New TabHelper("PrestEER50", VariantType.Double)) ' = 44,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER25), New TabHelper("PrestEER25", VariantType.Double)) ' = 45,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER20), New TabHelper("PrestEER20", VariantType.Double)) ' = 46,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER15), New TabHelper("PrestEER15", VariantType.Double)) ' = 47,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER10), New TabHelper("PrestEER10", VariantType.Double)) ' = 48,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER5), New TabHelper("PrestEER5", VariantType.Double)) ' = 49,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER2), New TabHelper("PrestEER2", VariantType.Double)) ' = 50,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPrestEER1), New TabHelper("PrestEER1", VariantType.Double)) ' = 51,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER20), New TabHelper("EditPrestEER20", VariantType.Boolean)) ' = 52,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER15), New TabHelper("EditPrestEER15", VariantType.Boolean)) ' = 53,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER10), New TabHelper("EditPrestEER10", VariantType.Boolean)) ' = 54,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER5), New TabHelper("EditPrestEER5", VariantType.Boolean)) ' = 55,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER2), New TabHelper("EditPrestEER2", VariantType.Boolean)) ' = 56,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPrestEER1), New TabHelper("EditPrestEER1", VariantType.Boolean)) ' = 57,
        ' MetodoCalcolo decides whether COP, GUE and Pu show a stored number or a range. Every
        ' method compares it with ePompeCaloreMetodoCalcolo.eAnalitico.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcMetodoCalcolo), New TabHelper("MetodoCalcolo", VariantType.Byte)) ' = 58,
        ' ShowInsertForm seeds TempSorgFredda and TempSorgCalda with 7 and 35, and the Pu editor
        ' rewrites both when it is confirmed.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempSorgFredda), New TabHelper("TempSorgFredda", VariantType.Double)) ' = 59,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempSorgCalda), New TabHelper("TempSorgCalda", VariantType.Double)) ' = 60,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCOP_average), New TabHelper("SCOP_average", VariantType.Double)) ' = 61,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCOP_warmer), New TabHelper("SCOP_warmer", VariantType.Double)) ' = 62,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCOP_colder), New TabHelper("SCOP_colder", VariantType.Double)) ' = 63,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSEER), New TabHelper("SEER", VariantType.Double)) ' = 64,
        ' CodPompa holds the key of a record picked from the Pompe archive in ViewExecuteCommand.
        ' It is the only field made read-only at the end of createHelper.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCodPompa), New TabHelper("CodPompa", VariantType.Long)) ' = 65,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcKv), New TabHelper("Kv", VariantType.Double)) ' = 66,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcDpKv), New TabHelper("DpKv", VariantType.Double)) ' = 67,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPortKv), New TabHelper("PortKv", VariantType.Double)) ' = 68,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTempGeneratore), New TabHelper("TempGeneratore", VariantType.Double)) ' = 69,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditPdes), New TabHelper("EditPdes", VariantType.Boolean)) ' = 71,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcPdes), New TabHelper("Pdes", VariantType.Double)) ' = 72,
        ' The DC, Cop, Copp, CR and fCOP coefficient groups, four values each, are edited only
        ' through the electric correction dialog, which receives and returns all of them together.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcDCa), New TabHelper("DC_a", VariantType.Double)) ' = 73,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcDCb), New TabHelper("DC_b", VariantType.Double)) ' = 74,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcDCc), New TabHelper("DC_c", VariantType.Double)) ' = 75,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcDCd), New TabHelper("DC_d", VariantType.Double)) ' = 76,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCopa), New TabHelper("Cop_a", VariantType.Double)) ' = 77,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCopb), New TabHelper("Cop_b", VariantType.Double)) ' = 78,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCopc), New TabHelper("Cop_c", VariantType.Double)) ' = 79,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCopd), New TabHelper("Cop_d", VariantType.Double)) ' = 80,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCoppa), New TabHelper("Copp_a", VariantType.Double)) ' = 81,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCoppb), New TabHelper("Copp_b", VariantType.Double)) ' = 82,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCoppc), New TabHelper("Copp_c", VariantType.Double)) ' = 83,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCoppd), New TabHelper("Copp_d", VariantType.Double)) ' = 84,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcEditCrFCop), New TabHelper("EditCrFCop", VariantType.Boolean)) ' = 85,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCra), New TabHelper("CR_a", VariantType.Double)) ' = 86,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCrb), New TabHelper("CR_b", VariantType.Double)) ' = 87,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCrc), New TabHelper("CR_c", VariantType.Double)) ' = 88,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcCrd), New TabHelper("CR_d", VariantType.Double)) ' = 89,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcfCOPa), New TabHelper("fCOP_a", VariantType.Double)) ' = 90,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcfCOPb), New TabHelper("fCOP_b", VariantType.Double)) ' = 91,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcfCOPc), New TabHelper("fCOP_c", VariantType.Double)) ' = 92,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcfCOPd), New TabHelper("fCOP_d", VariantType.Double)) ' = 93,
        ' TipoCalcCC selects the label on psCdElettr and psCcElettr. In loadData and
        ' UpdateFieldDisplayValue, 0 gives the 11300-4 label and any other value gives the 14825
        ' label.
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcTipoCalcCC), New TabHelper("TipoCalcCC", VariantType.Byte)) ' = 94
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCHEMA01), New TabHelper("Schema01", VariantType.String)) ' = 95,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCHEMA02), New TabHelper("Schema02", VariantType.String)) ' = 96,
        mobjCaratterizzazione.Add(CInt(eArcPompeCaloreTi.pcSCHEMA03), New TabHelper("Schema03", VariantType.String)) ' = 97,

        ' Must run after every Add above. It builds the grid columns from the map just filled, and
        ' the Position values read later by each method come from this step.
        createCols(eArcDB.PompeCalore, eArcTable.Elementi)

        ' modifiche per read only
        If DataBase.ArcReadOnly Then CampoReadOnly(eArcPompeCaloreTi.pcCodPompa, eDatoTabella.PosizioneRiga)

    End Sub

    ''' <summary>
    ''' Rebuilds the whole row set from the reader. Tuple and RowHeaderColumn are cleared first, so
    ''' a second call replaces rather than appends. RowHeaderColumn ends up with one header entry
    ''' plus one code per record; three records give four entries. With an empty reader only the
    ''' header entry remains and Tuple stays empty.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As DbDataReader)
        Dim objNewRow As Windows.Forms.DataGridViewRow
        Dim blnFuoriProduzione As Boolean = 0

        Tuple.Clear()
        RowHeaderColumn.Clear()

        ' The header label goes in first, so entry k+1 of RowHeaderColumn lines up with row k of
        ' Tuple.
        RowHeaderColumn.Add(My.Resources.strCod)

        While robjDBReader.Read

            ' Each row starts as a clone of the template, so it already has one cell per grid
            ' column of the expected cell type. The casts to UecTextDataGridViewCell below rely on
            ' this.
            objNewRow = CType(mobjRowTemplate.Clone, DataGridViewRow)
            ' The record code is read straight from the reader by name, independent of whether
            ' Codice has a grid position.
            RowHeaderColumn.Add(CheckString(robjDBReader("Codice")))

            ' Computed once per record and reused by SetCellColors for every cell of the row.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            Dim objCurrentItem As DictionaryEntry
            ' A Hashtable yields its entries in no guaranteed order. This is harmless here because
            ' each field writes only its own cell, and any other field it needs (AltroAmbiente,
            ' TipoCalcCC, MetodoCalcolo, Codice) is read straight from the reader by name.
            Dim ienum As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator

            Do While ienum.MoveNext
                objCurrentItem = CType(ienum.Current, DictionaryEntry)

                ' Fields with a negative Position have no grid cell and are skipped entirely,
                ' including colouring.
                If CType(objCurrentItem.Value, TabHelper).Position >= 0 Then

                    Select Case CType(objCurrentItem.Key, EcDitte.eArcPompeCaloreTi)

                        ' The display text combines Ambienti with AltroAmbiente, while Value keeps
                        ' only the Ambienti column converted by checkNull with its registered
                        ' type.
                        Case Is = eArcPompeCaloreTi.pcAmbienti

                            'Specifica per il campo Ambienti, che deve prenderne uno in lettura per inizializzare una stringa che non sarà memorizzata nel DB, per gli altri campi è sufficiente il testo normale
                            CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo)), _
                                                                                                                                                            CheckString(robjDBReader("AltroAmbiente")))

                            CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                        ' Value keeps the full text when there is some. A null column and an empty
                        ' string both produce DisplayValue No and an empty-string Value, so the
                        ' cell cannot tell them apart afterwards. Schema02 and Schema03 are not in
                        ' this list and fall to Case Else.
                        Case Is = eArcPompeCaloreTi.pcNote, _
                                  eArcPompeCaloreTi.pcPathFileIMG, _
                                  eArcPompeCaloreTi.pcScheda, _
                                  eArcPompeCaloreTi.pcSCHEMA01 'Elementi del DB di tipo testo
                            If Not (robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo) Is DBNull.Value) AndAlso _
                               Not robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        ' TipoCalcCC is read from the reader by name rather than from its cell, so
                        ' the label does not depend on the order in which the hashtable yields the
                        ' fields. Value still receives the stored number.
                        Case Is = eArcPompeCaloreTi.psCdElettr, _
                                  eArcPompeCaloreTi.psCcElettr 'Testo a seconda del tipo di calcolo (analitico oppure semplificato)

                            If checkInt(robjDBReader("TipoCalcCC")) = 0 Then
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI/TS 11300-4"
                            Else
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI EN 14825"
                            End If
                            objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                        ' A stored -1 is the marker that the endothermic and absorption editors
                        ' write in ViewExecuteCommand. It shows as Yes; any other value leaves
                        ' DisplayValue as Nothing.
                        Case Is = eArcPompeCaloreTi.psCdNonElettr
                            If checkDouble(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo)) = -1 Then
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
                            End If
                            objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                        ' In analytic mode the cell shows a range computed for this record's
                        ' Codice instead of the stored number. In any other mode DisplayValue is
                        ' set to Nothing. In both cases Value still receives the stored column.
                        Case Is = eArcPompeCaloreTi.pcCOP, _
                                  eArcPompeCaloreTi.pcGUE 'Prevede valori a seconda del metodo di calcolo

                            If checkInt(robjDBReader("MetodoCalcolo")) = ePompeCaloreMetodoCalcolo.eAnalitico Then
                                ' The range is read from the Valvano or the user archive
                                ' according to DataBase.Valvano.
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(checkInt(robjDBReader.Item("Codice")), IIf(DataBase.Valvano, EcDitte.eArcType.EC, EcDitte.eArcType.US))
                            Else
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
                            End If
                            objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                        ' Pu follows the same rule as COP and GUE, but its range comes from
                        ' GetPompaCalorePuRange.
                        Case Is = eArcPompeCaloreTi.pcPU 'Prevede valori a seconda del metodo di calcolo

                            If checkInt(robjDBReader("MetodoCalcolo")) = ePompeCaloreMetodoCalcolo.eAnalitico Then
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCalorePuRange(checkInt(robjDBReader.Item("Codice")), IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
                            Else
                                CType(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
                            End If
                            objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                        ' All remaining fields copy their column through checkNull with the
                        ' TipoCampo registered in createHelper, so the cell value type follows
                        ' that map.
                        Case Else
                            objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrentItem.Value, TabHelper).NomeCampo), CType(objCurrentItem.Value, TabHelper).TipoCampo)

                    End Select

                    ' Runs for every field with a position, after its value is set, so a row
                    ' marked out of production is coloured cell by cell.
                    SetCellColors(objNewRow.Cells(CType(objCurrentItem.Value, TabHelper).Position), blnFuoriProduzione)

                End If

            Loop

            ' Rows are added to Tuple in reader order, matching the order of their codes in
            ' RowHeaderColumn.
            Tuple.Add(objNewRow)

        End While

    End Sub


    ''' <summary>
    ''' Opens the detail dialog for the selected row and reports whether the record may have
    ''' changed. The key comes from the Codice cell located through infoTabella. The dialog runs in
    ''' one of two detail modes chosen by the DataBase flag. The method returns True only when the
    ''' user confirms and the archive is not read-only; cancelling, or confirming on a read-only
    ''' archive, returns False.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim intCodice As Integer
        Dim objHashDati As Hashtable
        Dim blnModified As Boolean = False


        intCodice = checkInt(vobjRow.Cells(CInt(infoTabella(eArcPompeCaloreTi.pcCodice, eDatoTabella.PosizioneRiga))).Value)

        ' Only the first element of the SelectDato result is used, so a record with this code must
        ' exist.
        objHashDati = SelectDato(intCodice)(0)

        Dim objDlg As New frmDettagliElemento(eArcDB.PompeCalore, mobjCaratterizzazione, objHashDati, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        If objDlg.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnModified = True
        End If
        ' Disposed after the result is read. ShowDetailsForm itself writes nothing back into
        ' vobjRow.
        objDlg.Dispose()

        Return blnModified

    End Function

    ''' <summary>
    ''' Creates a record in two phases. A placeholder is inserted with a fresh key, the group code
    ''' and default source temperatures, and then the insert dialog edits it. On OK the dialog
    ''' values replace the placeholder and the grid row is refreshed; on cancel the placeholder is
    ''' removed, so an abandoned insert leaves no record. If NuovaChiave is not positive, nothing is
    ''' inserted, no dialog opens and the result is False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean

        Dim objHashDati As New Hashtable
        Dim blnInserted As Boolean = False

        Dim intNuovaChiave As Integer
        intNuovaChiave = NuovaChiave

        If intNuovaChiave > 0 Then
            objHashDati(CInt(eArcPompeCaloreTi.pcCodice)) = intNuovaChiave
            ' The new element is attached to the group passed in by storing vintIDGruppo in
            ' Pagina.
            objHashDati(CInt(eArcPompeCaloreTi.pcPagina)) = vintIDGruppo
            ' Seeds TempSorgFredda with 7 and TempSorgCalda with 35, so a new record starts with
            ' both temperatures set before the dialog opens.
            objHashDati(CInt(eArcPompeCaloreTi.pcTempSorgFredda)) = 7
            objHashDati(CInt(eArcPompeCaloreTi.pcTempSorgCalda)) = 35
            ' Inserting before the dialog opens means the record already exists while it is
            ' edited. The later UpdateDato and RemoveDato both act on this row.
            InsertDato(objHashDati)

            Dim objDlg As New frmDettagliElemento(eArcDB.PompeCalore, mobjCaratterizzazione, objHashDati, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            If objDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A new Hashtable is built from the dialog's values, so the update works on its
                ' own shallow copy rather than on the dialog's collection.
                objHashDati = New Hashtable(objDlg.Valori)
                ' The criterion takes the form @code@=value, using the numeric value of pcCodice.
                ' If pcCodice is 0 and the key is 125, it reads @0@=125. The key comes from the
                ' dialog values, so it matches the placeholder as long as the dialog leaves Codice
                ' unchanged.
                UpdateDato(objHashDati, "@" & eArcPompeCaloreTi.pcCodice & "@=" & CheckString(objHashDati(CInt(eArcPompeCaloreTi.pcCodice))))
                ' vobjRow is passed ByRef, so the caller sees whatever row UpdateView leaves in
                ' it.
                UpdateView(vobjRow, objHashDati)

                blnInserted = True

            Else
                ' Removes the placeholder by the key still held in objHashDati, which on this path
                ' is the one assigned at the start.
                RemoveDato(CheckInt(objHashDati(CInt(eArcPompeCaloreTi.pcCodice))))
            End If
            objDlg.Dispose()

        End If
        Return blnInserted

    End Function

    ''' <summary>
    ''' Runs the per-column command for cell vintCampo of vobjROw. vobjGRuppiRow supplies the group
    ''' settings (pump type, hot source, mode, service) that several editors need. Most branches
    ''' show a dialog and write results into cells of vobjROw only on OK and only when the archive
    ''' is not read-only. The only direct database writes in this method are in the Pu branch.
    ''' Column codes without a Case do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        ' One-element array naming the archive that Selezione searches in the CodPompa branch.
        Dim objDatiArchivio(0) As EcDitte.eArcDB
        Dim strCriteri As String

        Select Case CType(vintCampo, eArcPompeCaloreTi)

            Case eArcPompeCaloreTi.pcAmbienti
                ' AltroAmbiente is read fresh from the table by the row's Codice, not from the
                ' grid, and passed as the criterion string of the rooms command.
                strCriteri = CheckString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & CheckInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodice)), TabHelper).Position).Value), 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcPompeCaloreTi.pcAltroAmbiente, vobjROw, strCriteri)

            Case eArcPompeCaloreTi.pcPathFileIMG
                ' The image command receives the name of the database's first table as its last
                ' argument.
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcPompeCaloreTi.pcAltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)

            Case eArcPompeCaloreTi.pcScheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw)

            Case eArcPompeCaloreTi.pcNote
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcPompeCaloreTi.pcAltroAmbiente, vobjROw)

            ' Lets the user pick a pump from the US archive and stores its key in CodPompa.
            Case eArcPompeCaloreTi.pcCodPompa

                'SE TIPO DI COMANDO è READONLY ESCI SUBITO
                If DataBase.ArcReadOnly Then Exit Sub

                objDatiArchivio(0) = eArcDB.Pompe
                ' If the current CodPompa text is numeric, it is prefixed with u to form the
                ' search code; 42 becomes u42. A non-numeric or empty cell leaves the search code
                ' empty.
                Dim strCodice As String = ""
                Dim strCodModello As String = CheckString(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position).Value)
                If IsNumeric(strCodModello) Then strCodice = "u" & strCodModello
                ' A return of 0 counts as a selection. The chosen record is then read from
                ' CurrentRecord; if CurrentRecord is Nothing, the cell is left unchanged.
                If Selezione(gfrmOwner, objDatiArchivio, -1, False, eArcType.US, strCodice, Nothing, Nothing, Nothing, Nothing) = 0 Then
                    If CurrentRecord IsNot Nothing Then
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodPompa)), TabHelper).Position).Value = CurrentRecord(CInt(eArcPompeTi.Chiave))
                    End If
                End If

            ' Opens the Kv dialog seeded with the stored pressure drop, flow and Kv. The units
            ' passed are daPa and kg/h, and K is passed as 2.
            Case eArcPompeCaloreTi.pcKv

                Dim Dp As Double = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDpKv)), TabHelper).Position).Value)
                Dim portata As Double = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPortKv)), TabHelper).Position).Value)
                Dim K As Double = 2
                Dim PortU As Double = 0

                ' Any exception while reading the Kv cell falls back to 0, so the dialog still
                ' opens.
                Try
                    PortU = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcKv)), TabHelper).Position).Value)
                Catch ex As Exception
                    PortU = 0
                End Try

                Dim objFrmK As New frmK(DataBase.ArcReadOnly, True, Dp, portata, K, PortU, eDpUM.daPa, ePortataUM.kg_h)

                ' Confirming on a read-only archive writes nothing, but the dialog is still
                ' disposed below.
                If objFrmK.ShowDialog = Windows.Forms.DialogResult.OK Then

                    If Not DataBase.ArcReadOnly Then

                        ' Kv receives the text box content as a string, while Dp and Portata come
                        ' from the dialog's properties.
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcKv)), TabHelper).Position).Value = objFrmK.txtK.Text
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDpKv)), TabHelper).Position).Value = objFrmK.Dp
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPortKv)), TabHelper).Position).Value = objFrmK.Portata

                    End If

                End If
                ' Disposed on every path of this branch, whether or not the user confirmed.
                objFrmK.Dispose()

            Case eArcPompeCaloreTi.pcSchema01 ' pcSchema01 = 95

                StandardViewCommands(eViewCommand.Schemi, eArcPompeCaloreTi.pcSchema01, -1, vobjROw)


            ' The three correction-factor columns share one editor per pump type, chosen by the
            ' group row. A type other than endothermic, absorption or electric opens nothing.
            Case eArcPompeCaloreTi.psCdElettr, eArcPompeCaloreTi.psCcElettr, eArcPompeCaloreTi.psCdNonElettr

                Dim objFrmCoeffCorrEndotermico As frmPompaCalFattCorrEndotermico
                ' Pump type, hot-source type and operating mode come from the group row through
                ' the group table's own position map, not from the element row.
                Dim eTipoPompa As eTipoPompaCalore11300 = CType(checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoPompaCalore, eDatoTabella.PosizioneRiga))).Value), eTipoPompaCalore11300)
                Dim eTipoSorgCalda As eTipoSorgenteEsternaInterna = CType(checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoSorgenteCalda, eDatoTabella.PosizioneRiga))).Value), eTipoSorgenteEsternaInterna)
                Dim eModFunz As eModFunzPompaCalore11300 = CType(checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.ModoFunzionamento, eDatoTabella.PosizioneRiga))).Value), eModFunzPompaCalore11300)

                Select Case eTipoPompa
                    ' The endothermic editor uses FattCrMin, EditFattCrMin and only FattCorr01 to
                    ' FattCorr04, which the form exposes as FattCd01 to FattCd04.
                    Case eTipoPompaCalore11300.eEndotermico

                        objFrmCoeffCorrEndotermico = New frmPompaCalFattCorrEndotermico(DataBase.ArcReadOnly)

                        objFrmCoeffCorrEndotermico.FattCrMin = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCrMin)), TabHelper).Position).Value)
                        objFrmCoeffCorrEndotermico.EditFattCrMin = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditFattCrMin)), TabHelper).Position).Value)
                        objFrmCoeffCorrEndotermico.FattCd01 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value)
                        objFrmCoeffCorrEndotermico.FattCd02 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value)
                        objFrmCoeffCorrEndotermico.FattCd03 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value)
                        objFrmCoeffCorrEndotermico.FattCd04 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value)

                        If objFrmCoeffCorrEndotermico.ShowDialog = Windows.Forms.DialogResult.OK Then

                            ' Checked after the dialog closes, so a read-only archive still shows
                            ' the values but skips every write-back below.
                            If DataBase.ArcReadOnly Then Exit Sub

                            ' The clicked cell is set to -1.0 with Yes as its label. loadData and
                            ' UpdateFieldDisplayValue turn the same -1 into Yes for psCdNonElettr.
                            CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).Value = -1.0
                            CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCrMin)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.FattCrMin
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditFattCrMin)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.EditFattCrMin
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.FattCd01
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.FattCd02
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.FattCd03
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value = objFrmCoeffCorrEndotermico.FattCd04

                        End If

                    ' The absorption editor receives the group's operating mode, Fmin, the ten
                    ' factors FattCorr01 to FattCorr10 and EditAllFattCorr.
                    Case eTipoPompaCalore11300.eAssorbimento

                        Dim objFrmCoeffCorrAssoluto As frmPompaCalFattCorrAssorbim

                        objFrmCoeffCorrAssoluto = New frmPompaCalFattCorrAssorbim(DataBase.ArcReadOnly)

                        objFrmCoeffCorrAssoluto.ModoFunz = eModFunz
                        objFrmCoeffCorrAssoluto.Fmin = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psFmin)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr01 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr02 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr03 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr04 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr05 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr05)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr06 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr06)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr07 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr07)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr08 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr08)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr09 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr09)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.FattCorr10 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr10)), TabHelper).Position).Value)
                        objFrmCoeffCorrAssoluto.EditAllFattCorr = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditAllFattCorr)), TabHelper).Position).Value)

                        If objFrmCoeffCorrAssoluto.ShowDialog = Windows.Forms.DialogResult.OK Then

                            If DataBase.ArcReadOnly Then Exit Sub

                            ' On OK the clicked cell is marked with -1.0 and Yes, then FattCorr01
                            ' to FattCorr10 and EditAllFattCorr are copied back. This branch does
                            ' not write Fmin or FattCorr00.
                            CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).Value = -1.0
                            CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr01
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr02
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr03
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr04
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr05)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr05
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr06)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr06
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr07)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr07
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr08)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr08
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr09)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr09
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr10)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.FattCorr10
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditAllFattCorr)), TabHelper).Position).Value = objFrmCoeffCorrAssoluto.EditAllFattCorr

                        End If

                    ' The electric editor receives the full set: pump type, hot source, mode,
                    ' Fmin, the clicked cell's own value as FattCorr, FattCorr00 to FattCorr10,
                    ' the calculation type and every coefficient group.
                    Case eTipoPompaCalore11300.eElettricoACx

                        Dim frmCorrElettrica As New frmPompaCalFattCorrElettrica(DataBase.ArcReadOnly)


                        frmCorrElettrica.TipoPompa = eTipoPompa
                        frmCorrElettrica.TipoSorgCalda = eTipoSorgCalda
                        frmCorrElettrica.ModoFunz = eModFunz

                        frmCorrElettrica.Fmin = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psFmin)), TabHelper).Position).Value)
                        ' FattCorr is read from whichever of the three columns was clicked, and on
                        ' OK it is written back to that same column.
                        frmCorrElettrica.FattCorr = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position).Value)
                        frmCorrElettrica.EditFattCorr = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditFattCorr)), TabHelper).Position).Value)

                        frmCorrElettrica.FattCorr00 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr00)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr01 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr02 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr03 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr04 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr05 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr05)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr06 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr06)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr07 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr07)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr08 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr08)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr09 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr09)), TabHelper).Position).Value)
                        frmCorrElettrica.FattCorr10 = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr10)), TabHelper).Position).Value)
                        frmCorrElettrica.EditAllFattCorr = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditAllFattCorr)), TabHelper).Position).Value)
                        frmCorrElettrica.TipoCalcolo = CInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTipoCalcCC)), TabHelper).Position).Value)

                        frmCorrElettrica.EditPdes = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPdes)), TabHelper).Position).Value)
                        frmCorrElettrica.Pdes = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPdes)), TabHelper).Position).Value)
                        frmCorrElettrica.DC_a = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCa)), TabHelper).Position).Value)
                        frmCorrElettrica.DC_b = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCb)), TabHelper).Position).Value)
                        frmCorrElettrica.DC_c = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCc)), TabHelper).Position).Value)
                        frmCorrElettrica.DC_d = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCd)), TabHelper).Position).Value)

                        frmCorrElettrica.Cop_a = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopa)), TabHelper).Position).Value)
                        frmCorrElettrica.Cop_b = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopb)), TabHelper).Position).Value)
                        frmCorrElettrica.Cop_c = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopc)), TabHelper).Position).Value)
                        frmCorrElettrica.Cop_d = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopd)), TabHelper).Position).Value)

                        frmCorrElettrica.Copp_a = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppa)), TabHelper).Position).Value)
                        frmCorrElettrica.Copp_b = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppb)), TabHelper).Position).Value)
                        frmCorrElettrica.Copp_c = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppc)), TabHelper).Position).Value)
                        frmCorrElettrica.Copp_d = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppd)), TabHelper).Position).Value)

                        frmCorrElettrica.EditCrFCop = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditCrFCop)), TabHelper).Position).Value)
                        frmCorrElettrica.CR_a = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCra)), TabHelper).Position).Value)
                        frmCorrElettrica.CR_b = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrb)), TabHelper).Position).Value)
                        frmCorrElettrica.CR_c = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrc)), TabHelper).Position).Value)
                        frmCorrElettrica.CR_d = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrd)), TabHelper).Position).Value)

                        frmCorrElettrica.fCOP_a = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPa)), TabHelper).Position).Value)
                        frmCorrElettrica.fCOP_b = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPb)), TabHelper).Position).Value)
                        frmCorrElettrica.fCOP_c = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPc)), TabHelper).Position).Value)
                        frmCorrElettrica.fCOP_d = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPd)), TabHelper).Position).Value)

                        If frmCorrElettrica.ShowDialog = Windows.Forms.DialogResult.OK Then

                            If DataBase.ArcReadOnly Then Exit Sub

                            ' Unlike the other two editors, the electric branch stores the
                            ' dialog's factor in the clicked cell instead of the -1 marker.
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position).Value = frmCorrElettrica.FattCorr

                            ' The label here is picked by testing TipoCalcolo against
                            ' eFattoriCorr, while loadData and UpdateFieldDisplayValue test
                            ' TipoCalcCC against 0. The labels agree after a reload only while
                            ' that enum member equals 0.
                            If frmCorrElettrica.TipoCalcolo = ePompeCaloreTipoCalcoloCoeffCorr.eFattoriCorr Then
                                CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI/TS 11300-4"
                            Else
                                CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI EN 14825"
                            End If

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditFattCorr)), TabHelper).Position).Value = frmCorrElettrica.EditFattCorr
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr00)), TabHelper).Position).Value = frmCorrElettrica.FattCorr00
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr01)), TabHelper).Position).Value = frmCorrElettrica.FattCorr01
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr02)), TabHelper).Position).Value = frmCorrElettrica.FattCorr02
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr03)), TabHelper).Position).Value = frmCorrElettrica.FattCorr03
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr04)), TabHelper).Position).Value = frmCorrElettrica.FattCorr04
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr05)), TabHelper).Position).Value = frmCorrElettrica.FattCorr05
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr06)), TabHelper).Position).Value = frmCorrElettrica.FattCorr06
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr07)), TabHelper).Position).Value = frmCorrElettrica.FattCorr07
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr08)), TabHelper).Position).Value = frmCorrElettrica.FattCorr08
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr09)), TabHelper).Position).Value = frmCorrElettrica.FattCorr09
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcFattCorr10)), TabHelper).Position).Value = frmCorrElettrica.FattCorr10
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditAllFattCorr)), TabHelper).Position).Value = frmCorrElettrica.EditAllFattCorr
                            ' TipoCalcCC is written back, so a later UpdateFieldDisplayValue or
                            ' reload uses the calculation type chosen in the dialog.
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTipoCalcCC)), TabHelper).Position).Value = frmCorrElettrica.TipoCalcolo

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPdes)), TabHelper).Position).Value = frmCorrElettrica.EditPdes
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPdes)), TabHelper).Position).Value = frmCorrElettrica.Pdes
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCa)), TabHelper).Position).Value = frmCorrElettrica.DC_a
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCb)), TabHelper).Position).Value = frmCorrElettrica.DC_b
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCc)), TabHelper).Position).Value = frmCorrElettrica.DC_c
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcDCd)), TabHelper).Position).Value = frmCorrElettrica.DC_d

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopa)), TabHelper).Position).Value = frmCorrElettrica.Cop_a
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopb)), TabHelper).Position).Value = frmCorrElettrica.Cop_b
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopc)), TabHelper).Position).Value = frmCorrElettrica.Cop_c
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCopd)), TabHelper).Position).Value = frmCorrElettrica.Cop_d

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppa)), TabHelper).Position).Value = frmCorrElettrica.Copp_a
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppb)), TabHelper).Position).Value = frmCorrElettrica.Copp_b
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppc)), TabHelper).Position).Value = frmCorrElettrica.Copp_c
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCoppd)), TabHelper).Position).Value = frmCorrElettrica.Copp_d

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditCrFCop)), TabHelper).Position).Value = frmCorrElettrica.EditCrFCop
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCra)), TabHelper).Position).Value = frmCorrElettrica.CR_a
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrb)), TabHelper).Position).Value = frmCorrElettrica.CR_b
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrc)), TabHelper).Position).Value = frmCorrElettrica.CR_c
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCrd)), TabHelper).Position).Value = frmCorrElettrica.CR_d

                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPa)), TabHelper).Position).Value = frmCorrElettrica.fCOP_a
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPb)), TabHelper).Position).Value = frmCorrElettrica.fCOP_b
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPc)), TabHelper).Position).Value = frmCorrElettrica.fCOP_c
                            vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcfCOPd)), TabHelper).Position).Value = frmCorrElettrica.fCOP_d

                        End If

                End Select

            ' The EER editor takes ten performance values. Indexes 0 to 3 are always editable,
            ' while 4 to 9 follow the stored EditPrestEER20 to EditPrestEER1 flags.
            Case eArcPompeCaloreTi.pcEER

                Dim objfrmPrestazionemEER As frmPompaCaloreEER

                objfrmPrestazionemEER = New frmPompaCaloreEER(DataBase.ArcReadOnly)
                ' TipoSorgenteInterna is taken from the group's TipoSorgenteCalda column.
                objfrmPrestazionemEER.TipoSorgenteInterna = CType(checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoSorgenteCalda, eDatoTabella.PosizioneRiga))).Value), eTipoSorgenteEsternaInterna)

                objfrmPrestazionemEER.PrestEER(0) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER100)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(1) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER75)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(2) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER50)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(3) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER25)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(4) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER20)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(5) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER15)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(6) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER10)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(7) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER5)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(8) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER2)), TabHelper).Position).Value)
                objfrmPrestazionemEER.PrestEER(9) = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER1)), TabHelper).Position).Value)

                objfrmPrestazionemEER.EditPrestEER(0) = True
                objfrmPrestazionemEER.EditPrestEER(1) = True
                objfrmPrestazionemEER.EditPrestEER(2) = True
                objfrmPrestazionemEER.EditPrestEER(3) = True
                objfrmPrestazionemEER.EditPrestEER(4) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER20)), TabHelper).Position).Value)
                objfrmPrestazionemEER.EditPrestEER(5) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER15)), TabHelper).Position).Value)
                objfrmPrestazionemEER.EditPrestEER(6) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER10)), TabHelper).Position).Value)
                objfrmPrestazionemEER.EditPrestEER(7) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER5)), TabHelper).Position).Value)
                objfrmPrestazionemEER.EditPrestEER(8) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER2)), TabHelper).Position).Value)
                objfrmPrestazionemEER.EditPrestEER(9) = CheckBool(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER1)), TabHelper).Position).Value)

                If objfrmPrestazionemEER.ShowDialog = Windows.Forms.DialogResult.OK Then

                    If DataBase.ArcReadOnly Then Exit Sub

                    ' EER itself is set to the first performance value, the same one stored as
                    ' PrestEER100.
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEER)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(0)

                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER100)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(0)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER75)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(1)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER50)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(2)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER25)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(3)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER20)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(4)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER15)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(5)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER10)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(6)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER5)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(7)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER2)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(8)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPrestEER1)), TabHelper).Position).Value = objfrmPrestazionemEER.PrestEER(9)

                    ' Only edit flags 4 to 9 are saved. The first four are forced True on every
                    ' opening and have no columns of their own.
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER20)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(4)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER15)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(5)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER10)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(6)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER5)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(7)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER2)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(8)
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcEditPrestEER1)), TabHelper).Position).Value = objfrmPrestazionemEER.EditPrestEER(9)

                End If

            ' One dialog edits COP or GUE, Pu, the cut-off temperatures, the source temperatures
            ' and, in analytic mode, the grid of detail values.
            Case eArcPompeCaloreTi.pcPU

                Dim objFrmCOP_GUE As New frmPompaCalCOP_GUE(DataBase.ArcReadOnly)

                objFrmCOP_GUE.TipoPompa = CType(checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoPompaCalore, eDatoTabella.PosizioneRiga))).Value), eTipoPompaCalore11300)
                objFrmCOP_GUE.TempSorgCaldaMinCutOff = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempCutOffMinCalda)), TabHelper).Position).Value)
                objFrmCOP_GUE.TempSorgCaldaMaxCutOff = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempCutOffMaxCalda)), TabHelper).Position).Value)
                objFrmCOP_GUE.TempSorgFreddaMinCutOff = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempCutOffMinFredda)), TabHelper).Position).Value)
                objFrmCOP_GUE.TempSorgFreddaMaxCutOff = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempCutOffMaxFredda)), TabHelper).Position).Value)

                objFrmCOP_GUE.TempGeneratore = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempGeneratore)), TabHelper).Position).Value)

                'Propone il metodo scelto dall'utente e che sta rivedendo
                '1 = analitico, 0 = semplificato
                objFrmCOP_GUE.MetodoAnalitico = CInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcMetodoCalcolo)), TabHelper).Position).Value) = ePompeCaloreMetodoCalcolo.eAnalitico

                ' Electric pumps edit the COP column and every other type edits GUE; the dialog
                ' label follows the same test.
                If checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoPompaCalore, eDatoTabella.PosizioneRiga))).Value) = eTipoPompaCalore11300.eElettricoACx Then
                    objFrmCOP_GUE.COP_GUE_Descr = My.Resources.strCOP
                    objFrmCOP_GUE.COP_GUE = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position).Value)
                Else
                    objFrmCOP_GUE.COP_GUE_Descr = My.Resources.strGUE
                    objFrmCOP_GUE.COP_GUE = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position).Value)
                End If

                ' Pu is loaded in both modes; in analytic mode the save step later replaces it
                ' with 0.
                objFrmCOP_GUE.Pu = CheckDouble(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position).Value)

                Dim srcTermStr As Integer
                ' The cold-source type from the group row is cast to eTipoSorgenteFredda11300 when
                ' the temperature arrays are computed.
                srcTermStr = checkInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoSorgenteFredda, eDatoTabella.PosizioneRiga))).Value)

                ' Only the two low bits of Servizio are kept. Servizio 6 gives Servizi 2, Servizio
                ' 5 gives 1, and Servizio 4 gives 0.
                objFrmCOP_GUE.Servizi = CheckInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.Servizio, eDatoTabella.PosizioneRiga))).Value) And 3

                Dim sorgCaldaGrp As eTipoSorgenteCalda11300

                ' Picks the hot-source setting. An external hot source always gives eAria20.
                ' Otherwise Servizi 2 gives eAcqua35, and Servizi 1 or 3 (bit 1 set) gives
                ' eAcqua45. With Servizi 0 and an internal source nothing matches, and
                ' sorgCaldaGrp keeps the enum's default value.
                If CheckInt(vobjGRuppiRow.Cells(CInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoSorgenteCalda, eDatoTabella.PosizioneRiga))).Value) = eTipoSorgenteEsternaInterna.eEsterna Then
                    sorgCaldaGrp = eTipoSorgenteCalda11300.eAria20
                ElseIf objFrmCOP_GUE.Servizi = 2 Then
                    sorgCaldaGrp = eTipoSorgenteCalda11300.eAcqua35
                ElseIf (objFrmCOP_GUE.Servizi And 1UI) <> 0 Then
                    sorgCaldaGrp = eTipoSorgenteCalda11300.eAcqua45
                End If

                ' Fills the form's cold and hot temperature arrays from the group settings. The
                ' lookup loops and the save step below are both sized from these arrays.
                GetTempFreddeCaldeCalcoloAnaliticoCOP_GUE(CType(srcTermStr, eTipoSorgenteFredda11300), sorgCaldaGrp, objFrmCOP_GUE.Servizi, objFrmCOP_GUE.Valoriθf, objFrmCOP_GUE.Valoriθc)

                ' The element's Codice is the page key of its detail rows. It is used for the
                ' lookup here and for the delete and inserts on save.
                Dim intCodiceFam As Integer = checkInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodice)), TabHelper).Position).Value)

                ' The archive type is chosen once and reused for the detail lookup and for the
                ' US-only rewrite after the dialog.
                Dim arcType As EcDitte.eArcType = IIf(DataBase.Valvano, eArcType.EC, eArcType.US)

                ' The detail lookup runs only when the stored method is analytic. In simplified
                ' mode the grid keeps whatever the form holds.
                If objFrmCOP_GUE.MetodoAnalitico Then
                    'uso metodo analitico

                    For i As Integer = 0 To 3
                        If objFrmCOP_GUE.Valoriθf.GetLength(0) > i Then
                            For j As Integer = 0 To 2
                                If objFrmCOP_GUE.Valoriθc.GetLength(0) > j Then
                                    ' Filters the detail table for this page and temperature pair.
                                    ' The temperatures go through SqlFormatField as Double, so the
                                    ' criterion uses the database number format; the match is then
                                    ' read from CurrentRecord.
                                    modArchivi.FiltraDati(eArcDB.PompeCalore, eArcTable.Dettagli, arcType, _
                                               String.Format("@{0}@={1} AND @{2}@={3} AND @{4}@={5}", _
                                                             CInt(eArcCondRifPompeCalore.IDPagina), intCodiceFam, _
                                                             CInt(eArcCondRifPompeCalore.TempSorgFredda), EcDataObj.SqlFormatField(objFrmCOP_GUE.Valoriθf(i), Microsoft.VisualBasic.VariantType.Double), _
                                                             CInt(eArcCondRifPompeCalore.TempSorgCalda), EcDataObj.SqlFormatField(objFrmCOP_GUE.Valoriθc(j), Microsoft.VisualBasic.VariantType.Double)), "")
                                    ' Grid entries are filled only when CurrentRecord is set after
                                    ' the filter.
                                    If CurrentRecord IsNot Nothing Then
                                        objFrmCOP_GUE.Item(i, j) = CheckDouble(CurrentRecord.Item(CInt(eArcCondRifPompeCalore.COP_GUE)))
                                        objFrmCOP_GUE.ValoriPu(i, j) = CheckDouble(CurrentRecord.Item(CInt(eArcCondRifPompeCalore.Pu)))
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If

                ' The stored source temperatures are passed to the dialog as integers.
                objFrmCOP_GUE.TempSorgFredda = CheckInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempSorgFredda)), TabHelper).Position).Value)
                objFrmCOP_GUE.TempSorgCalda = CheckInt(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempSorgCalda)), TabHelper).Position).Value)

                ' All writes below wait for OK, and a read-only archive exits before any of them.
                If objFrmCOP_GUE.ShowDialog = Windows.Forms.DialogResult.OK Then

                    If DataBase.ArcReadOnly Then Exit Sub

                    ' Detail rows are rewritten only for the US archive, and only when the
                    ' analytic option is checked in the dialog; the EC archive is never modified
                    ' here.
                    If arcType = eArcType.US AndAlso _
                        objFrmCOP_GUE.optCalcAnalit.Checked Then
                        'elimino da condrif3102 se ho effettuato una rimisurazione 
                        eseguiComandoSQL(String.Format("DELETE FROM [CONDRIF3102] WHERE Pagina={0}", intCodiceFam), USConnection)

                        ' If either temperature array is empty, nothing is inserted after the
                        ' delete and the page is left with no detail rows.
                        If objFrmCOP_GUE.Valoriθf.GetLength(0) > 0 _
                           AndAlso objFrmCOP_GUE.Valoriθc.GetLength(0) > 0 Then

                            ' These loops run over the full arrays, unlike the capped lookup
                            ' above, so every cold/hot pair gets a row. Two cold and three hot
                            ' values insert six rows.
                            For iT As Integer = 0 To objFrmCOP_GUE.Valoriθf.GetUpperBound(0)
                                For jT As Integer = 0 To objFrmCOP_GUE.Valoriθc.GetUpperBound(0)
                                    Dim objRigaCurva As Hashtable = New Hashtable
                                    ' Each row takes a fresh key from the US detail table's
                                    ' NuovaChiave, fetched once per insert.
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.ID)) = CType(CType(TabArchivi(checkArcType(eArcType.US, eArcDB.PompeCalore)), clsGenericArchive).TrovaTabella(eArcTable.Dettagli), clsTabCondRifPompeCalore).NuovaChiave
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.IDPagina)) = intCodiceFam
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.TempSorgFredda)) = objFrmCOP_GUE.Valoriθf(iT)
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.TempSorgCalda)) = objFrmCOP_GUE.Valoriθc(jT)
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.COP_GUE)) = objFrmCOP_GUE.Item(iT, jT)
                                    objRigaCurva(CInt(eArcCondRifPompeCalore.Pu)) = objFrmCOP_GUE.ValoriPu(iT, jT)
                                    modArchivi.InsertDato(eArcDB.PompeCalore, eArcTable.Dettagli, objRigaCurva)
                                Next
                            Next
                        End If
                    End If

                    ' MetodoCalcolo is saved from the dialog's choice, so the next loadData or
                    ' UpdateFieldDisplayValue applies the matching display rule.
                    If objFrmCOP_GUE.MetodoAnalitico Then
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcMetodoCalcolo)), TabHelper).Position).Value = ePompeCaloreMetodoCalcolo.eAnalitico
                    Else
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcMetodoCalcolo)), TabHelper).Position).Value = ePompeCaloreMetodoCalcolo.eSemplificato
                    End If

                    ' In analytic mode COP and GUE are both zeroed and both show the range from
                    ' the detail rows. In simplified mode both receive the single COP_GUE value
                    ' and lose their label, whichever of the two the dialog was editing.
                    If objFrmCOP_GUE.MetodoAnalitico Then

                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position).Value = 0.0
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position).Value = 0.0

                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(intCodiceFam, IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(intCodiceFam, IIf(DataBase.Valvano, eArcType.EC, eArcType.US))

                    Else
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position).Value = objFrmCOP_GUE.COP_GUE
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position).Value = objFrmCOP_GUE.COP_GUE

                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing

                    End If

                    ' Pu follows the same rule: zero plus a range in analytic mode, or the dialog
                    ' value with no label otherwise.
                    If objFrmCOP_GUE.MetodoAnalitico Then
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position).Value = 0.0
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCalorePuRange(intCodiceFam, IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
                    Else
                        vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position).Value = objFrmCOP_GUE.Pu
                        CType(vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
                    End If

                    ' The chosen source temperatures are written back in both modes.
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempSorgFredda)), TabHelper).Position).Value = objFrmCOP_GUE.TempSorgFredda
                    vobjROw.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTempSorgCalda)), TabHelper).Position).Value = objFrmCOP_GUE.TempSorgCalda

                End If

        End Select

    End Sub


    ''' <summary>
    ''' Recomputes the derived labels of the row from its current cells with the same rules loadData
    ''' applies to reader values. The standard label comes from TipoCalcCC, Yes marks a
    ''' psCdNonElettr of -1, and COP, GUE and Pu show ranges in analytic mode.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)

        'Specifiche per campi di codice
        If CheckInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcTipoCalcCC)), TabHelper).Position).Value) = 0 Then
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCcElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI/TS 11300-4"
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCdElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI/TS 11300-4"
        Else
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCcElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI EN 14825"
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCdElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = "UNI EN 14825"
        End If

        ' Anything other than exactly -1 clears the label.
        If CheckDouble(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCdNonElettr)), TabHelper).Position).Value) = -1 Then
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCdNonElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
        Else
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.psCdNonElettr)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
        End If

        ' Ranges are looked up by the row's Codice in the archive type picked by the DataBase
        ' flag. In any other mode all three labels are cleared.
        If CheckInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcMetodoCalcolo)), TabHelper).Position).Value) = ePompeCaloreMetodoCalcolo.eAnalitico Then
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(checkInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodice)), TabHelper).Position).Value), IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCaloreCOP_GUERange(checkInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodice)), TabHelper).Position).Value), IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = GetPompaCalorePuRange(CheckInt(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCodice)), TabHelper).Position).Value), IIf(DataBase.Valvano, eArcType.EC, eArcType.US))
        Else
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcCop)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcGUE)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
            CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(CInt(eArcPompeCaloreTi.pcPU)), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Accepts every value for every field code.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Sets the visibility of the listed performance columns from the group row's service bits,
    ''' pump type, operating mode and hot-source type. Columns not listed keep their current
    ''' visibility.
    ''' </summary>
    Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As Windows.Forms.DataGridViewRow, ByVal vgrdElementi As Windows.Forms.DataGridView)
        ' Group values are read through the group table's position map, with CheckInt applied to
        ' the position as well as to the value.
        Dim intServizi As Integer = CheckInt(vobjRowGruppo.Cells(CheckInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.Servizio, eDatoTabella.PosizioneRiga))).Value)
        Dim eTipo As modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300 = CType(CheckInt(vobjRowGruppo.Cells(CheckInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoPompaCalore, eDatoTabella.PosizioneRiga))).Value), modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300)
        Dim eModFunz As modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300 = CType(CheckInt(vobjRowGruppo.Cells(CheckInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.ModoFunzionamento, eDatoTabella.PosizioneRiga))).Value), modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300)
        Dim eTipoSorgCalda As modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna = CType(CheckInt(vobjRowGruppo.Cells(CheckInt(DataBase.TabGruppi.infoTabella(eArcPompeCaloreTg.TipoSorgenteCalda, eDatoTabella.PosizioneRiga))).Value), modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna)

        ' Each column's position comes from infoTabella, and the rule for it from
        ' IsElemColumnVisible, so adding a column here needs a matching Case there.
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcTempCutOffMinFredda, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcTempCutOffMinFredda, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcTempCutOffMaxFredda, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcTempCutOffMaxFredda, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcTempCutOffMinCalda, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcTempCutOffMinCalda, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcTempCutOffMaxCalda, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcTempCutOffMaxCalda, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcCop, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcCop, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcGUE, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcGUE, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcPU, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcPU, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcEER, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcEER, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcPotFrig, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcPotFrig, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcPotElettrAuxRisc, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcPotElettrAuxRisc, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcPotElettrAuxRaffr, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcPotElettrAuxRaffr, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.psFmin, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.psFmin, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.psCdElettr, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.psCdElettr, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.psCcElettr, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.psCcElettr, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.psCdNonElettr, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.psCdNonElettr, intServizi, eTipo, eModFunz, eTipoSorgCalda)

        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcSCOP_average, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcSCOP_average, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcSCOP_warmer, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcSCOP_warmer, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcSCOP_colder, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcSCOP_colder, intServizi, eTipo, eModFunz, eTipoSorgCalda)
        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcSEER, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcSEER, intServizi, eTipo, eModFunz, eTipoSorgCalda)

        vgrdElementi.Columns(CInt(infoTabella(eArcPompeCaloreTi.pcTempGeneratore, eDatoTabella.PosizioneRiga))).Visible = IsElemColumnVisible(eArcPompeCaloreTi.pcTempGeneratore, intServizi, eTipo, eModFunz, eTipoSorgCalda)
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an instance. Service bits 1 and 2 both count as heating
    ''' and bit 4 as cooling. intServizi 5 sets both, 2 sets heating only, and 4 sets cooling only.
    ''' Any column the Select does not handle is visible.
    ''' </summary>
    Friend Shared Function IsElemColumnVisible(ByVal elemCol As EcDitte.eArcPompeCaloreTi, _
                                               ByVal intServizi As Integer, ByVal eTipo As modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300, _
                                               ByVal eModFunz As modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300, _
                                               ByVal eTipoSorgCalda As modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna) As Boolean

        ' Either heating bit is enough; intServizi 1, 2 and 3 all give hasRisc True.
        Dim hasRisc As Boolean = (intServizi And 1) = 1 OrElse (intServizi And 2) = 2
        Dim hasRaffr As Boolean = (intServizi And 4) = 4
        Dim isElettr As Boolean = eTipo = modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.eElettricoACx
        Dim isEndotermico As Boolean = eTipo = modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.eEndotermico
        Dim isAssorb As Boolean = eTipo = modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.eAssorbimento

        'eModFunz per testare la visibilita del Pel Sta
        Dim bIsReversibile As Boolean = If(eModFunz = modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300.eReversibile AndAlso Not isEndotermico, True, False)

        ' True when the hot source is eEsterna. psCdElettr needs it True and psCcElettr needs it
        ' False, so an electric pump with heating shows exactly one of the two columns.
        Dim bIsSorgCaldaAcqua As Boolean = If(eTipoSorgCalda = modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna.eEsterna, True, False)

        Select Case elemCol
            Case eArcPompeCaloreTi.pcTempCutOffMinFredda
                IsElemColumnVisible = hasRisc
            Case eArcPompeCaloreTi.pcTempCutOffMaxFredda
                IsElemColumnVisible = hasRisc 'Visibile se presente riscaldamento
            Case eArcPompeCaloreTi.pcTempCutOffMinCalda
                IsElemColumnVisible = hasRisc 'Visibile se presente riscaldamento
            Case eArcPompeCaloreTi.pcTempCutOffMaxCalda
                IsElemColumnVisible = hasRisc 'Visibile se presente riscaldamento
            ' With heating, COP and GUE split on pump type: electric pumps show COP and every
            ' other type shows GUE.
            Case eArcPompeCaloreTi.pcCOP
                IsElemColumnVisible = If(hasRisc, isElettr, False) 'Visibile se presente riscaldamento e se macchina è elettrica
            Case eArcPompeCaloreTi.pcGUE
                IsElemColumnVisible = hasRisc AndAlso Not isElettr
            Case eArcPompeCaloreTi.pcPU
                IsElemColumnVisible = hasRisc 'Visibile se presente riscaldamento
            Case eArcPompeCaloreTi.pcEER
                IsElemColumnVisible = hasRaffr 'Visibile se presente raffrescamento
            Case eArcPompeCaloreTi.pcPotFrig
                IsElemColumnVisible = hasRaffr 'Visibile se presente raffrescamento
            Case eArcPompeCaloreTi.pcPotElettrAuxRisc
                IsElemColumnVisible = hasRisc 'Visibile se presente riscaldamento
            Case eArcPompeCaloreTi.pcPotElettrAuxRaffr
                IsElemColumnVisible = hasRaffr 'Visibile se presente raffrescamento
            ' Fmin depends only on the mode flag computed above: reversible and not endothermic.
            Case eArcPompeCaloreTi.psFmin
                IsElemColumnVisible = bIsReversibile
            Case eArcPompeCaloreTi.psCdElettr
                ' True only with heating, an electric pump and an external hot source; if any of
                ' the three is missing, the result is False.
                IsElemColumnVisible = If((Not hasRisc) OrElse Not isElettr, False, bIsSorgCaldaAcqua) 'Visibile se presente solo riscaldamento con sorgente esterna ed è elettrica
            Case eArcPompeCaloreTi.psCcElettr
                IsElemColumnVisible = hasRisc AndAlso isElettr AndAlso Not bIsSorgCaldaAcqua 'Visibile se presente riscaldamento ed è elettrica e solo con sorgente interna
            ' The non-electric column shows for endothermic and absorption pumps with heating
            ' alike.
            Case eArcPompeCaloreTi.psCdNonElettr
                IsElemColumnVisible = hasRisc AndAlso Not isElettr
            ' The three SCOP columns share one rule: heating and an electric pump.
            Case eArcPompeCaloreTi.pcSCOP_average, eArcPompeCaloreTi.pcSCOP_warmer, eArcPompeCaloreTi.pcSCOP_colder
                IsElemColumnVisible = If(hasRisc, isElettr, False) 'Visibile se presente riscaldamento e se macchina è elettrica
            Case eArcPompeCaloreTi.pcSEER
                IsElemColumnVisible = If(hasRaffr, isElettr, False) 'Visibile se presente raffrescamento e se macchina è elettrica
            ' The generator temperature shows only for absorption pumps with heating.
            Case eArcPompeCaloreTi.pcTempGeneratore
                IsElemColumnVisible = hasRisc AndAlso isAssorb
            ' Any other code returns True.
            Case Else
                IsElemColumnVisible = True
        End Select

    End Function

End Class
End Namespace

' Shows the structure elements of the structures archive in a grid and opens the forms that edit
' them. createHelper registers each field code with a column name and a type in
' mobjCaratterizzazione. That map then drives loadData, which turns each reader row into a grid
' row, and it drives the detail and command methods, which find cells by field code through
' infoTabella. ShowInsertForm stores a stub record before its form opens and removes it on cancel.
' ViewExecuteCommand opens the stratigraphy or sound-insulation forms and writes their results to
' the row cells, the ConStratigrafia field and the band table. SetColumnsVisibility and the shared
' IsElemColumnVisible hide columns that do not fit the family and usage flags of the selected
' group.
Imports Valvano.ECGrid
Imports Valvano.Stratigrafia
Imports Valvano.Stratigrafia.CalcoliStratigrafia
Imports Valvano.Stratigrafia.TipiStratigrafia
Imports Valvano.EcDitte
Imports Valvano.EcDitte.EcDitta
Imports Valvano.ECUtility


Namespace EcArch
''' <summary>
''' Grid table for the structure elements archive (InputElementi in Strutture). Cells are addressed
''' through the field codes registered in createHelper.
''' </summary>
Friend Class clsTabElementiStrutture
    Inherits clsGenericElementsTable

    ' Key field (Codice) of the structures; modStratigrafia also filters the layer rows and the
    ' panels by this field number, which is 0 (Codice) in those tables as well.
    Friend Const iKeyP As Integer = eArcStrutTi.Codice

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The base receives the structures database and its Elementi table, the same pair that
        ' createHelper later hands to createCols; the last argument is passed as an empty string.
        MyBase.New(eArcDB.Strutture, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

    'metodo che crea la collection di dati che poi popola la grid
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' The map is emptied first so the method can run again, because Add on a key that is
        ' already present fails for a dictionary. Each key below is a field code (0 is Codice, and
        ' 12 is ProvDati, which ShowInsertForm fills as Dato(12)), paired with a column name and
        ' the VariantType of its value.
        mobjCaratterizzazione.Clear()

        ' inserisce gli elementi della classe
        mobjCaratterizzazione.Add(8, New TabHelper("C", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(14, New TabHelper("Certificazione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(11, New TabHelper("CI", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(0, New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(21, New TabHelper("ConStratigrafia", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(9, New TabHelper("Ctr", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(2, New TabHelper("Descr", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(16, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(15, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(10, New TabHelper("IsolCalpestio", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(23, New TabHelper("LWIndiceUnico", VariantType.Byte, False, False, False))
        mobjCaratterizzazione.Add(5, New TabHelper("MassaSup", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(17, New TabHelper("Norme", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(13, New TabHelper("Note", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(1, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(6, New TabHelper("Permeanza", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(7, New TabHelper("PotFonoIsol", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(12, New TabHelper("ProvDati", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(22, New TabHelper("RWIndiceUnico", VariantType.Byte, False, False, False))
        mobjCaratterizzazione.Add(4, New TabHelper("Spessore", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(20, New TabHelper("Tipo", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(3, New TabHelper("UPotenza", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(19, New TabHelper("UPavimento", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(18, New TabHelper("USoffitto", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(24, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(25, New TabHelper("Costo", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(27, New TabHelper("Modello", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(26, New TabHelper("Serie", VariantType.String, False, False, False))

        ' inserisce i dati editabili
        mobjCaratterizzazione.Add(32, New TabHelper("Applicazione", VariantType.Integer, False, False, False))
        ' ViewExecuteCommand reads these two Boolean flags into the sound-insulation form as
        ' EditRw and EditLw and writes them back to the row after OK. Applicazione, just above,
        ' decides the form's blnApplicaRw argument there.
        mobjCaratterizzazione.Add(30, New TabHelper("EditPotFonoIsol", VariantType.Boolean, False, False, False))
        mobjCaratterizzazione.Add(31, New TabHelper("EditIsolCalpestio", VariantType.Boolean, False, False, False))

        ' This runs only after every entry is registered, for the same database and table pair the
        ' constructor passed to the base.
        createCols(eArcDB.Strutture, eArcTable.Elementi)
    End Sub

    'carica i dati nella griglia
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        Dim objNewRow As DataGridViewRow
        Dim objCurrent As DictionaryEntry
        Dim blnFuoriProduzione As Boolean = False

        ' Tuple and RowHeaderColumn are rebuilt on every load, so rows from an earlier load never
        ' survive. The header list starts with the strCod caption and then gets one Codice string
        ' per record, so it always holds one entry more than Tuple.
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)

        Do While robjDBReader.Read
            'setta la prima colonna alla chiave
            objNewRow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))
            ' The out-of-production flag is computed once per record and reused by SetCellColors
            ' for every cell of the row.
            blnFuoriProduzione = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            For Each objCurrent In Me.mobjCaratterizzazione
                ' Entries with a negative Position have no grid cell and are skipped. Each cell is
                ' addressed by Position, so the order in which the dictionary is walked does not
                ' matter.
                If CType(objCurrent.Value, TabHelper).Position >= 0 Then

                    Select Case CType(objCurrent.Key, eArcStrutTi)

                        ' These text fields are only flagged in the grid. A non-empty value shows
                        ' strSi and keeps the full text as the cell value. DBNull or an empty
                        ' string shows strNo with an empty value. For example, a stored image path
                        ' displays strSi while the path itself stays in Value.
                        Case eArcStrutTi.NoteTec, eArcStrutTi.PathFileIMG, eArcStrutTi.Scheda

                            If Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso
                                Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then

                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)

                            Else

                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        ' The ProvDati value goes to SelectedValue instead of Value, after passing
                        ' through checkNull with the field type registered in createHelper.
                        Case eArcStrutTi.ProvDati

                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), _
                                                                                                                  CType(objCurrent.Value, TabHelper).TipoCampo)
                        Case eArcStrutTi.Tipo

                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), _
                                                                                                                  CType(objCurrent.Value, TabHelper).TipoCampo)

                            'imposto a capo utile a ricevere l'evento di value changed per fare la related list
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).RaiseValueChangedOnTextChanged = True

                        ' A stored 1 displays strAcusticaIndiceUnico and any other value displays
                        ' strAcusticaInFrequenza, while the raw value is kept in Value.
                        ' UpdateFieldDisplayValue applies the same mapping.
                        Case eArcStrutTi.RWIndiceUnico, eArcStrutTi.LWIndiceUnico

                            'occhio che gestisce anche la lw
                            If checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)) = 1 Then
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
                            Else
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
                            End If
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)

                        Case Else

                            ' Every other field is stored in Value after checkNull with the type
                            ' registered in createHelper.
                            objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), _
                                                                                                           CType(objCurrent.Value, TabHelper).TipoCampo)
                    End Select

                    ' Every shown cell gets the row's out-of-production colouring, whichever
                    ' branch filled it.
                    SetCellColors(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), blnFuoriProduzione)
                End If
            Next objCurrent

            ' Rows are only collected in Tuple; this method itself puts nothing into a grid.
            Tuple.Add(objNewRow)
        Loop
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, _
                ByVal vobjGridElementi As DataGridView) As Boolean
        Dim intKey As Integer
        Dim Dato As Hashtable
        Dim objForm As frmDettagliElemento
        Dim blnRetValue As Boolean = False

        ' The key comes from the row's Codice cell, located through infoTabella. SelectDato
        ' returns the matching records, and only the first of them is passed to the form as Dato.
        intKey = checkInt(vobjRow.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value)
        Dato = SelectDato(intKey).Item(0)

        'form di dettaglio
        objForm = New frmDettagliElemento(eArcDB.Strutture, mobjCaratterizzazione, Dato, IIf(DataBase.Valvano = True, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)

        ' The result is True only when the user confirms and the archive is writable. With a
        ' read-only archive, OK still returns False, and the form is disposed in either case.
        If objForm.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnRetValue = True
        End If
        objForm.Dispose()

        Return blnRetValue
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, _
            ByVal vobjGridElementi As DataGridView) As Boolean

        Dim objForm As frmDettagliElemento
        Dim Dato As New Hashtable
        Dim RetValue As Boolean = False
        Dim intnuovaChiave As Integer

        'inizializza il record riutilizzando un eventuale precedente
        intnuovaChiave = NuovaChiave

        ' A key of zero or below creates nothing: no form opens and the method returns False.
        If intnuovaChiave > 0 Then
            ' This must come before InsertDato, so the stub never finds layers or bands already
            ' stored under its key.
            InitCurrentRecord(intnuovaChiave)
            ' The stub holds only the key (field 0), the owning group (field 1) and ProvDati
            ' (field 12), set to eProvenienzaDati.Altro; the form supplies every other field.
            Dato(0) = intnuovaChiave
            Dato(1) = vintIDGruppo
            Dato(12) = eProvenienzaDati.Altro

            ' The group record is selected with filter text such as "@0@=5" for group 5, in the EC
            ' archive when Valvano is set and in the US archive otherwise.
            modArchivi.FiltraDati(eArcDB.Strutture, eArcTable.Gruppi, IIf(DataBase.Valvano = True, eArcType.EC, eArcType.US), "@" & 0 & "@=" & vintIDGruppo, "")

            checkInt(modArchivi.CurrentRecord(3))

            ' The stub is inserted before the form opens, so the form works on a record that
            ' already exists.
            InsertDato(Dato)

            'form di dettaglio
            objForm = New frmDettagliElemento(eArcDB.Strutture, mobjCaratterizzazione, Dato, eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            If objForm.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The form's values are copied into a new Hashtable and saved with a filter on
                ' field 0 (for key 42, "@0@=42"), then shown in vobjRow.
                Dato = New Hashtable(objForm.Valori)
                UpdateDato(Dato, "@" & 0 & "@=" & checkString(Dato(0)))
                UpdateView(vobjRow, Dato)
                RetValue = True
            Else

                ' Cancelling deletes the stub, so an aborted insert leaves no element behind; the
                ' rows removed by InitCurrentRecord stay removed.
                RemoveDato(checkInt(Dato(0)))
            End If
            objForm.Dispose()
        End If

        Return RetValue
    End Function

    ''' <summary>
    ''' A new key can be the one of a deleted structure (RefreshKey hands out the page's highest key
    ''' + 1 again), and deleting a structure leaves its layers and sound bands behind: those stored
    ''' under the key are removed, so the new record does not take them over.
    ''' </summary>
    Private Sub InitCurrentRecord(ByVal vintChiave As Integer)
        Dim objStrati As IGenericTable = DataBase.TrovaTabella(eArcTable.Dettagli)
        Dim objFrequenze As IGenericTable = DataBase.TrovaTabella(eArcTable.Archivio)

        ' Layer rows are matched on the field named by iKeyElemStrutturaEXT and band rows on
        ' fldPagina, and both deletes run on DataBase.DBConnection.
        eliminaElemento(vintChiave, objStrati.Name, DataBase.DBConnection, objStrati.infoTabella(clsTabDettagliStrutture.iKeyElemStrutturaEXT, eDatoTabella.NomeCampo))
        eliminaElemento(vintChiave, objFrequenze.Name, DataBase.DBConnection, objFrequenze.infoTabella(eArcTabFrequenzeStrutture.fldPagina, eDatoTabella.NomeCampo))
    End Sub

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, _
                Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        Dim objForm As frmStratigrafia
        Dim arcType As eArcType = -1
        Dim intElement As Integer = -1
        Dim strFilter As String = String.Empty

        ' The Valvano flag picks the EC or the US archive type, which is passed to the layer and
        ' sound forms below.
        If DataBase.Valvano = True Then
            arcType = eArcType.EC
        Else
            arcType = eArcType.US
        End If

        ' selezione delle pagine da visualizzare
        Select Case CType(vintCampo, eArcStrutTi)
            ' Only the image, notes, thickness, sound-insulation and sheet fields have a command;
            ' any other field code falls through with no effect. The image command is the only one
            ' that also receives the Gruppi table name.
            Case eArcStrutTi.PathFileIMG

                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjROw, DataBase.TrovaTabella(eArcTable.Gruppi).Name, "", Nothing, -100)

            Case eArcStrutTi.NoteTec

                StandardViewCommands(eViewCommand.Note, vintCampo, -1, vobjROw, "", "", Nothing, -100)

            Case eArcStrutTi.Spessore

                ' The row Tag carries the structure family. The form receives it here, and it also
                ' selects the transmittance columns and TpTrasm below.
                objForm = New frmStratigrafia(vobjROw.Tag)
                ' The query reads like "SELECT <ConStratigrafia field> from <table> where <Codice
                ' field>=42" and returns the element's stratigraphy flag.
                strFilter = "SELECT " & checkString(infoTabella(eArcStrutTi.ConStratigrafia, eDatoTabella.NomeCampo)) & " from " & Me.Name & " where " & _
                    checkString(infoTabella(eArcStrutTi.Codice, eDatoTabella.NomeCampo)) & "=" & CStr(checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value))

                ' The Valvano archive reads through ECConnection and the user archive through
                ' USConnection, matching the Std and Prj split above.
                intElement = checkInt(SqlFieldEx(IIf(DataBase.Valvano = True, ECConnection, USConnection), strFilter))

                With objForm
                    .ReadOnly = DataBase.ArcReadOnly
                    ' A ConStratigrafia of 0 or below opens the form with known data only, and a
                    ' positive value opens it on the layers. For example, a stored 1 gives
                    ' DatiNoti False.
                    .DatiNoti = (intElement <= 0)
                    .Preferiti = False

                    .Spessore = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.Spessore, eDatoTabella.PosizioneRiga)).Value)
                    .MassaSuperficiale = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.MassaSup, eDatoTabella.PosizioneRiga)).Value)

                    ' Solette read the ceiling transmittance USoffitto; every other family reads
                    ' UPotenza.
                    If CType(vobjROw.Tag, eFamStrutture) = eFamStrutture.Solette Then
                        .Trasmittanza = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.USoffitto, eDatoTabella.PosizioneRiga)).Value)
                    Else
                        .Trasmittanza = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.UPotenza, eDatoTabella.PosizioneRiga)).Value)
                    End If


                    .Permeanza = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.Permeanza, eDatoTabella.PosizioneRiga)).Value)

                    ' viene disabilitata a priori la tipologia di trasmittanza in base al tipo di struttura
                    Dim intMetodo As Integer = checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Tipo, eDatoTabella.PosizioneRiga)).Value)

                    ' Walls, frames and elements map Tipo 1, 2 and 3 to Laterizio, Vuoto_Td and
                    ' Vuoto_Ta. Solette always get Solaio. Any other Tipo, or any family other
                    ' than these four, leaves TpTrasm unset here.
                    Select Case CType(vobjROw.Tag, eFamStrutture)
                        Case eFamStrutture.Pareti, eFamStrutture.Infissi, eFamStrutture.Elementi

                            Select Case intMetodo
                                Case eMetodoTrasmittanza.NTCParete
                                    .TpTrasm = eTipoTrasm.Laterizio
                                Case eMetodoTrasmittanza.NTCVuotoTd
                                    .TpTrasm = eTipoTrasm.Vuoto_Td
                                Case eMetodoTrasmittanza.VuotoTa
                                    .TpTrasm = eTipoTrasm.Vuoto_Ta
                            End Select

                        Case eFamStrutture.Solette
                            .TpTrasm = eTipoTrasm.Solaio
                    End Select


                    ' Layers are loaded for the element's key from the EC or US archive chosen
                    ' above.
                    .Strati = creaListaStrati(checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value), arcType)

                    ' Changes are kept only on OK with a writable archive; otherwise the row and
                    ' the archive are left as they were.
                    If .ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
                        ' se è aperta una griglia con indicata la tabella di spessore, massa e potenza
                        ' allora invia i dati altrimenti è segno che la struttura è modificata da qui
                        ' e non sapendo se è stata cambiata la tabella viene semplicemente aggiornato in grid
                        ' e nell'archivio
                        If vobjGRuppiRow IsNot Nothing Then
                            ' This is the column position of the family field in the groups grid,
                            ' used to read the family that salvaListaStrati receives from
                            ' vobjGRuppiRow.
                            Dim intFamiglia As Integer = DataBase.TabGruppi.infoTabella(eArcStrutTg.Tipo, eDatoTabella.PosizioneRiga)

                            salvaListaStrati(checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value), _
                                        .Spessore, arcType, .Strati, _
                                        CType(DataBase.TrovaTabella(eArcTable.Dettagli), clsTabDettagliStrutture), _
                                        CType(vobjGRuppiRow.Cells(intFamiglia).Value, eFamStrutture))
                        End If

                        ' The form results go back into the row cells. Of the cells set below,
                        ' only ConStratigrafia is saved here, through UpdateDato.
                        vobjROw.Cells(infoTabella(eArcStrutTi.Spessore, eDatoTabella.PosizioneRiga)).Value = .Spessore
                        vobjROw.Cells(infoTabella(eArcStrutTi.MassaSup, eDatoTabella.PosizioneRiga)).Value = .MassaSuperficiale
                        If CType(vobjROw.Tag, eFamStrutture) = eFamStrutture.Solette Then
                            ' Solette write the single transmittance to both the ceiling and the
                            ' floor column.
                            vobjROw.Cells(infoTabella(eArcStrutTi.USoffitto, eDatoTabella.PosizioneRiga)).Value = .Trasmittanza
                            vobjROw.Cells(infoTabella(eArcStrutTi.UPavimento, eDatoTabella.PosizioneRiga)).Value = .Trasmittanza
                        Else
                            vobjROw.Cells(infoTabella(eArcStrutTi.UPotenza, eDatoTabella.PosizioneRiga)).Value = .Trasmittanza
                        End If
                        vobjROw.Cells(infoTabella(eArcStrutTi.Permeanza, eDatoTabella.PosizioneRiga)).Value = .Permeanza

                        ' The flag is stored as 1 when the form ends in layer mode and as 0 when
                        ' it ends with known data. This is the inverse of the DatiNoti test above,
                        ' so the next opening starts in the same mode.
                        intElement = IIf(.DatiNoti = False, 1, 0)
                        vobjROw.Cells(infoTabella(eArcStrutTi.ConStratigrafia, eDatoTabella.PosizioneRiga)).Value = intElement
                        Dim datoConStrat As New Hashtable
                        datoConStrat.Add(CInt(eArcStrutTi.ConStratigrafia), intElement)
                        ' Only the ConStratigrafia field is written, filtered on the element key
                        ' as "@0@=<code>".
                        UpdateDato(datoConStrat, "@" & 0 & "@=" & checkString(vobjROw.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value))
                    End If

                End With
                objForm.Dispose()

            Case eArcStrutTi.PotFonoIsol, eArcStrutTi.IsolCalpestio

                Dim objFormFono As frmPotFonoisolante
                Dim intCodElemento As Integer = checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Codice, eDatoTabella.PosizioneRiga)).Value)
                ' PotFonoIsol opens the form for eRw and IsolCalpestio opens it for eLw. For
                ' element 42, the filter below reads "@<fldPagina code>@=42 AND @<fldTipoCalcolo
                ' code>@=<type code>", so the eRw and eLw band rows of one element never match
                ' each other.
                Dim TipoFrequenza As eStruttureFreqCalc = IIf(vintCampo = eArcStrutTi.PotFonoIsol, eStruttureFreqCalc.eRw, eStruttureFreqCalc.eLw)

                ' se c'è indice unico si cancellano tutte le eventuali frequenze precedentemente inserite
                Dim strFiltro As String = String.Format("@{0}@={1} AND @{2}@={3}", CInt(eArcTabFrequenzeStrutture.fldPagina), intCodElemento, CInt(eArcTabFrequenzeStrutture.fldTipoCalcolo), CInt(TipoFrequenza))

                Dim blnApplicaRw As Boolean = False

                ' Any nonzero Applicazione value turns blnApplicaRw on; only 0 leaves it off.
                If checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.Applicazione, eDatoTabella.PosizioneRiga)).Value) = 0 Then
                    blnApplicaRw = False
                Else
                    blnApplicaRw = True
                End If

                objFormFono = New frmPotFonoisolante(intCodElemento, eArcDB.Strutture, arcType, TipoFrequenza, blnApplicaRw)

                ' The eRw path loads the RW index flag, value, edit flag, C and Ctr, and the eLw
                ' path loads the LW flag, value, edit flag and CI. A stored 1 means a single
                ' index.
                If TipoFrequenza = eStruttureFreqCalc.eRw Then
                    objFormFono.IndiceUnico = checkBool(IIf(checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.RWIndiceUnico, eDatoTabella.PosizioneRiga)).Value) = 1, True, False))
                    objFormFono.Rw = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.PotFonoIsol, eDatoTabella.PosizioneRiga)).Value)
                    objFormFono.EditRw = checkBool(vobjROw.Cells(infoTabella(eArcStrutTi.EditPotFonoIsol, eDatoTabella.PosizioneRiga)).Value)
                    objFormFono.C = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.C, eDatoTabella.PosizioneRiga)).Value)
                    objFormFono.Ctr = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.Ctr, eDatoTabella.PosizioneRiga)).Value)
                Else
                    objFormFono.IndiceUnico = checkBool(IIf(checkInt(vobjROw.Cells(infoTabella(eArcStrutTi.LWIndiceUnico, eDatoTabella.PosizioneRiga)).Value) = 1, True, False))
                    objFormFono.Lw = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.IsolCalpestio, eDatoTabella.PosizioneRiga)).Value)
                    objFormFono.EditLw = checkBool(vobjROw.Cells(infoTabella(eArcStrutTi.EditIsolCalpestio, eDatoTabella.PosizioneRiga)).Value)
                    objFormFono.CI = checkDouble(vobjROw.Cells(infoTabella(eArcStrutTi.CI, eDatoTabella.PosizioneRiga)).Value)
                End If


                ' AndAlso skips the archive check when the form is cancelled. On OK with a
                ' writable archive, the row cells take the form results, with the index flag
                ' stored back as 1 or 0.
                If objFormFono.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not DataBase.ArcReadOnly Then
                    If TipoFrequenza = eStruttureFreqCalc.eRw Then
                        vobjROw.Cells(infoTabella(eArcStrutTi.PotFonoIsol, eDatoTabella.PosizioneRiga)).Value = objFormFono.Rw
                        vobjROw.Cells(infoTabella(eArcStrutTi.EditPotFonoIsol, eDatoTabella.PosizioneRiga)).Value = objFormFono.EditRw
                        vobjROw.Cells(infoTabella(eArcStrutTi.C, eDatoTabella.PosizioneRiga)).Value = objFormFono.C
                        vobjROw.Cells(infoTabella(eArcStrutTi.Ctr, eDatoTabella.PosizioneRiga)).Value = objFormFono.Ctr
                        vobjROw.Cells(infoTabella(eArcStrutTi.RWIndiceUnico, eDatoTabella.PosizioneRiga)).Value = IIf(objFormFono.IndiceUnico = True, 1, 0)
                    Else
                        vobjROw.Cells(infoTabella(eArcStrutTi.IsolCalpestio, eDatoTabella.PosizioneRiga)).Value = objFormFono.Lw
                        vobjROw.Cells(infoTabella(eArcStrutTi.EditIsolCalpestio, eDatoTabella.PosizioneRiga)).Value = objFormFono.EditLw
                        vobjROw.Cells(infoTabella(eArcStrutTi.CI, eDatoTabella.PosizioneRiga)).Value = objFormFono.CI
                        vobjROw.Cells(infoTabella(eArcStrutTi.LWIndiceUnico, eDatoTabella.PosizioneRiga)).Value = IIf(objFormFono.IndiceUnico = True, 1, 0)
                    End If

                    Dim ClFrequenze As clsTabFrequenzeStrutture = CType(DataBase.TrovaTabella(eArcTable.Archivio), clsTabFrequenzeStrutture)

                    ' The element's band rows of this type; the list is empty when it has none.
                    Dim lstFrequenze As List(Of Hashtable) = If(ClFrequenze.FiltraDati(strFiltro, ""), New List(Of Hashtable))

                    ' A single index replaces the band values. Every band row matching the filter
                    ' is deleted one by one.
                    If objFormFono.IndiceUnico = True Then
                        For Each objFrequenza As Hashtable In lstFrequenze
                            ClFrequenze.RemoveDato(checkInt(objFrequenza(0)))
                        Next
                    Else
                        ' The 16 form values R(0) to R(15) fill the bands from v100 to v3150 in
                        ' that order. The same hashtable serves both the insert and the update
                        ' below.
                        Dim datoFreq As New Hashtable()

                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v100), objFormFono.R(0))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v125), objFormFono.R(1))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v160), objFormFono.R(2))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v200), objFormFono.R(3))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v250), objFormFono.R(4))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v315), objFormFono.R(5))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v400), objFormFono.R(6))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v500), objFormFono.R(7))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v630), objFormFono.R(8))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v800), objFormFono.R(9))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v1000), objFormFono.R(10))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v1250), objFormFono.R(11))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v1600), objFormFono.R(12))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v2000), objFormFono.R(13))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v2500), objFormFono.R(14))
                        datoFreq.Add(CInt(eArcTabFrequenzeStrutture.v3150), objFormFono.R(15))

                        ' When no row matches yet, the key, the element and the calculation type
                        ' are added, so the new row matches strFiltro the next time.
                        If lstFrequenze.Count = 0 Then
                            ' se la frequenza è nuova
                            ' inserisce i campi mancanti a livello di aggiornamento dato
                            datoFreq.Add(CInt(eArcTabFrequenzeStrutture.fldCodice), ClFrequenze.NuovaChiave)
                            datoFreq.Add(CInt(eArcTabFrequenzeStrutture.fldPagina), intCodElemento)
                            datoFreq.Add(CInt(eArcTabFrequenzeStrutture.fldTipoCalcolo), CInt(TipoFrequenza))

                            ClFrequenze.InsertDato(datoFreq)

                        Else
                            ' Existing rows are updated through strFiltro with the band values
                            ' alone, without the key, element or type fields.
                            ClFrequenze.UpdateDato(datoFreq, strFiltro)

                        End If
                    End If
                End If
                objFormFono.Dispose()

            Case eArcStrutTi.Scheda

                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "", "", Nothing, -100)

        End Select
    End Sub

    ''' <summary>
    ''' The value is stored in mintFamiglia, which holds -1 until this property is set.
    ''' </summary>
    Public WriteOnly Property FamigliaStrutturaCorrente() As Integer
        Set(ByVal value As Integer)
            mintFamiglia = value
        End Set
    End Property
    ' variabile che tiene comodo in talune situazioni di tipicità legate a famiglie
    Private mintFamiglia As Integer = -1

    'setta il display value. Sovrascrivibile per aggiungere ulteriori particolari
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, _
        ByVal objCurrent As DictionaryEntry)

        ' Only the RW and LW index fields are handled, with the same mapping as loadData: a value
        ' of 1 displays strAcusticaIndiceUnico and any other value displays
        ' strAcusticaInFrequenza. The cell is found through the Position registered for the key in
        ' createHelper, and other keys are left unchanged.
        If checkInt(objCurrent.Key) = eArcStrutTi.RWIndiceUnico OrElse checkInt(objCurrent.Key) = eArcStrutTi.LWIndiceUnico Then
            If checkInt(objCurrent.Value) = 1 Then
                CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaIndiceUnico
            Else
                CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strAcusticaInFrequenza
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the columns visibility of the element grid,
    ''' because some elements aren't visible depending on the element type
    ''' </summary>
    Friend Overrides Sub SetColumnsVisibility(ByVal vobjRowGruppo As DataGridViewRow, ByVal vgrdElementi As DataGridView)

        Dim grdElementi As DataGridView = vgrdElementi
        Dim objClTabGruppi As clsGenericTable = DirectCast(DataBase.TrovaTabella(eArcTable.Gruppi), clsGenericTable)
        Dim objClTabDettaglio As clsGenericElementsTable = DirectCast(DataBase.TrovaTabella(eArcTable.Elementi), clsGenericElementsTable)
        ' The family comes from the group row's Tipo column and the usage flags from its Cat
        ' column, both located through the Gruppi table's infoTabella.
        Dim tipoStrutt As eFamStrutture = CType(vobjRowGruppo.Cells(objClTabGruppi.infoTabella(eArcStrutTg.Tipo, eDatoTabella.PosizioneRiga)).Value, eFamStrutture)
        Dim impieghi As Integer = CInt(vobjRowGruppo.Cells(objClTabGruppi.infoTabella(eArcStrutTg.Cat, eDatoTabella.PosizioneRiga)).Value)

        ' With no grid nothing changes. Column positions come from the Elementi table that
        ' DataBase returns.
        If grdElementi IsNot Nothing Then
            With objClTabDettaglio
                ' Each listed column is shown or hidden by IsElemColumnVisible; columns not passed
                ' here keep their current visibility.
                Dim setColVisibility As Action(Of eArcStrutTi) = Sub(elemCol As eArcStrutTi) grdElementi.Columns(.infoTabella(elemCol, eDatoTabella.PosizioneRiga)).Visible = IsElemColumnVisible(elemCol, impieghi, tipoStrutt)

                setColVisibility(eArcStrutTi.UPotenza)
                setColVisibility(eArcStrutTi.USoffitto)
                setColVisibility(eArcStrutTi.UPavimento)
                setColVisibility(eArcStrutTi.Applicazione)
                setColVisibility(eArcStrutTi.PotFonoIsol)
                setColVisibility(eArcStrutTi.RWIndiceUnico)
                setColVisibility(eArcStrutTi.C)
                setColVisibility(eArcStrutTi.Ctr)
                setColVisibility(eArcStrutTi.IsolCalpestio)
                setColVisibility(eArcStrutTi.LWIndiceUnico)
                setColVisibility(eArcStrutTi.CI)
                setColVisibility(eArcStrutTi.ProvDati)

            End With
        End If

    End Sub

#Region "Metodi pubblici statici"

    ''' <summary>
    ''' Returns true whether the specified elemCol column is visible checking data value and type of structure
    ''' </summary>
    Friend Shared Function IsElemColumnVisible(elemCol As eArcStrutTi, ByVal intImpieghi As Integer, ByVal eTipoStrutt As eFamStrutture) As Boolean

        ' Solette count both as IsSoletta and, together with Pavimenti, as isPavimento.
        Dim IsSoletta = (eTipoStrutt = eFamStrutture.Solette)
        ' The usage value is a bit set, so any combination that contains eCalcoloAcustico enables
        ' the acoustic columns.
        Dim appAcustica As Boolean = CBool(intImpieghi And eStruttImpiego.eCalcoloAcustico)
        Dim isPavimento = (eTipoStrutt = eFamStrutture.Pavimenti OrElse eTipoStrutt = eFamStrutture.Solette)

        ' For example, a Solette group with the acoustic flag hides UPotenza and shows USoffitto,
        ' UPavimento and every acoustic column, the Lw ones included. A Pareti group without the
        ' flag shows only UPotenza among these twelve columns.
        Select Case elemCol
            Case eArcStrutTi.UPotenza
                Return Not (IsSoletta)

            Case eArcStrutTi.USoffitto
                Return IsSoletta

            Case eArcStrutTi.UPavimento
                Return IsSoletta

            Case eArcStrutTi.Applicazione
                Return appAcustica

            Case eArcStrutTi.PotFonoIsol
                Return appAcustica

            Case eArcStrutTi.RWIndiceUnico
                Return appAcustica

            Case eArcStrutTi.C
                Return appAcustica

            Case eArcStrutTi.Ctr
                Return appAcustica

            Case eArcStrutTi.IsolCalpestio
                Return appAcustica And isPavimento

            Case eArcStrutTi.LWIndiceUnico
                Return appAcustica And isPavimento

            Case eArcStrutTi.CI
                Return appAcustica And isPavimento

            Case eArcStrutTi.ProvDati
                Return appAcustica

        End Select

        ' Any column not listed above is always visible.
        Return True
    End Function

#End Region

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Dim blnRet As Boolean

        Select Case vintcodiceCampo
            ' verifica la corretta scelta della struttura
            Case eArcStrutTi.Tipo, eArcStrutTi.Applicazione

                ' Tipo and Applicazione fail only when the value is Nothing. Any other object,
                ' zero included, passes, and so does every other field code.
                If vobjValore Is Nothing Then
                    blnRet = False
                Else
                    blnRet = True
                End If

            Case Else
                blnRet = True
        End Select

        Return blnRet
    End Function
End Class
    ''' <summary>
    ''' Values of the element field Tipo (combo strComboDesc_23_1_20): the transmittance method.
    ''' </summary>
    Friend Enum eMetodoTrasmittanza
        ''' <summary>
        ''' ViewExecuteCommand maps these three values to a transmittance type only for walls,
        ''' frames and elements; any other Tipo value maps to none.
        ''' </summary>
        NTCParete = 1
        NTCVuotoTd = 2
        VuotoTa = 3
    End Enum

End Namespace

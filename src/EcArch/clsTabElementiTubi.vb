Imports Valvano

Namespace EcArch
Friend Class clsTabElementiTubi
    Inherits clsGenericElementsTable

#Region "Costruttori"

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(EcDitte.eArcDB.Tubi, EcDitte.eArcTable.Elementi, robjArchivio, _
                   vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub


#End Region

#Region "Interfaccia IGenericTable"


    ''' <summary>
    ''' Metodo per la generazione dell'helper
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets createHelper run again without stacking entries.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False)) '  Stringa che contiene il nome di un determinato ambiente
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False)) 'Memorizza gli ambienti in cui tale elemento puo essere collocato
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Certificazione, New TabHelper("Certificazione", VariantType.String, False, False, False)) 'Stringa che contiene eventuali certificazioni posseduta dal materiale
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Codice, New TabHelper("Codice", VariantType.Long, False, False, False)) 'Chiave Principale della Tabella
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.CodIsol, New TabHelper("CodIsol", VariantType.Long, False, False, False)) 'Chiave esterna verso la tabella degli isolanti
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.DiamEst, New TabHelper("DiamEst", VariantType.Single, False, False, False)) 'Diametro Esterno del Tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.DiamInt, New TabHelper("DiamInt", VariantType.Single, False, False, False)) 'Diametro Interno del tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.DiamNom, New TabHelper("DiamNom", VariantType.String, False, False, False)) 'Memorizza sia il diametro del tubo che la serie a cui appartiene
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False)) 'Memorizza il path dell'immagine collegata al tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.MassaLin, New TabHelper("MassaLin", VariantType.Single, False, False, False)) 'Massa Lineare(in funzione della metro lineare)
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False)) 'Memorizza le norme a cui il materiale e' conforme
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Note, New TabHelper("Note", VariantType.String, False, False, False)) 'Memorizza le note inserite sul tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False)) 'Memorizza la pagina del cataloghi in cui tale tubo e' stato inserito
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False)) 'Memorizza il prezzo di un tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.SpessIsol, New TabHelper("SpessIsol", VariantType.Single, False, False, False)) 'Spessore dell'isolante
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Spessore, New TabHelper("Spessore", VariantType.Single, False, False, False)) 'Spessore della parete del tubo: Maggiore  e' lo spessore minore e' la portata
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.VolumeLin, New TabHelper("VolumeLin", VariantType.Single, False, False, False)) 'Volume Lineare. E' il contenuto d'acqua del tubo in funzione della lunghezza(definito sulla base della metrolineare)
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.RMinCurv, New TabHelper("RMinCurv", VariantType.Short, False, False, False)) 'R min di curvatura. dato espresso come multipli del diametro (i.e. 6 significa 6 * D) dove D e' il diametro del tubo
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))  'Scheda del prodotto da caricare nel caso di archivio tubi utente
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False)) 'Costo del prodotto, memorizzato nei databases utente
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False)) 'Modello del prodotto, memorizzato nei databases utente
        mobjCaratterizzazione.Add(EcDitte.eArcTubiTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False)) 'Serie del prodotto, memorizzato nei databases utente

        createCols(EcDitte.eArcDB.Tubi, EcDitte.eArcTable.Elementi)
        ' When the archive is read-only, the insulation code and thickness cells are also locked,
        ' so the cell commands below cannot change them.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcTubiTi.CodIsol, eDatoTabella.PosizioneRiga)
            CampoReadOnly(EcDitte.eArcTubiTi.SpessIsol, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    ''' <summary>
    ''' Metodo per il caricamento della tabella in memoria.
    ''' </summary>
    ''' <param name="robjDBReader">DataReader che fornisce i dati dei tubi</param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)

        Dim aobjDGVRow As DataGridViewRow
        Dim mblnFuoriProd As Boolean = False
        Dim msngMassaLin As Single = 0 'Massa Lineare. Serve a popolare il campo Massa

        'inizializzazione della struttura che conterra' tutti i record della tabella
        'inizializzazione della struttura che conterra' il codice dei tubi
        Me.Tuple.Clear()
        ' The first header entry is the code label. One more entry is added per record, so header
        ' entry i+1 belongs to Tuple row i.
        Me.RowHeaderColumn.Clear()
        Me.RowHeaderColumn.Add(My.Resources.Resources.strCod)

        ' DirectCast yields Nothing when TrovaTabella finds no groups table. The mass lookup is
        ' then skipped, msngMassaLin stays 0, and the linear mass column is computed from 0.
        Dim mobjGruppiTbl As clsTabGruppiTubi = DirectCast(DataBase.TrovaTabella(EcDitte.eArcTable.Gruppi), clsTabGruppiTubi)

        'SCORRIMENTO Del DataReader
        While robjDBReader.Read

            ' Each record gets its own clone of the template, so rows never share cell objects.
            aobjDGVRow = DirectCast(Me.mobjRowTemplate.Clone, DataGridViewRow)
            ' The group's linear mass is looked up only while msngMassaLin is still 0. Once a
            ' query returns a nonzero value, every later row reuses it. A group whose stored mass
            ' is 0 is queried again for each row.
            If (mobjGruppiTbl IsNot Nothing) AndAlso (msngMassaLin = 0) Then
                Dim strSQL As String
                strSQL = "SELECT " & _
                     checkString(mobjGruppiTbl.infoTabella(EcDitte.eArcTubiTg.MassaVolumetrica, eDatoTabella.NomeCampo)) & _
                         " FROM " & mobjGruppiTbl.Name & _
                         " WHERE " & checkString(mobjGruppiTbl.infoTabella(EcDitte.eArcTubiTg.Pag, eDatoTabella.NomeCampo)) & _
                         "=" & checkInt(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.Pagina, eDatoTabella.NomeCampo)))).ToString

                ' The query goes to ECConnection when DataBase.Valvano is set and to USConnection
                ' otherwise. The null or non-numeric result is turned into a Single by
                ' checkSingle.
                msngMassaLin = checkSingle(SqlFieldEx(IIf(DataBase.Valvano, ECConnection, USConnection), strSQL, 0, VariantType.Single))
            End If
            Me.RowHeaderColumn.Add(checkString(robjDBReader.Item("Codice")))

            ' The out-of-production flag is read once per record and applied to every visible
            ' cell's colours below.
            mblnFuoriProd = CheckFuoriProduzione(checkInt(robjDBReader.Item("FuoriProduzione")))

            'INIZIO DEL CICLO DI CARICAMENTO DEI CAMPI DELLA RIGA
            For Each lookup In mobjCaratterizzazione
                Dim lookupEntry As DictionaryEntry = CType(lookup, DictionaryEntry)
                ' Only fields with a non-negative Position have a cell in the row template. Fields
                ' without a cell are skipped here.
                If CType(lookupEntry.Value, TabHelper).Position >= 0 Then
                    Select Case CType(lookupEntry.Key, EcDitte.eArcTubiTi)
                        Case EcDitte.eArcTubiTi.Ambienti
                            ' The displayed text is built from the Ambienti integer plus the
                            ' AltroAmbiente string, while Value on the next line keeps the raw
                            ' integer.
                            CType(aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrAmbienti(checkInt(robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo)), checkString(robjDBReader.Item("AltroAmbiente")))
                            aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo), CType(lookupEntry.Value, TabHelper).TipoCampo)
                        Case EcDitte.eArcTubiTi.PathFileIMG, EcDitte.eArcTubiTi.Note, EcDitte.eArcTubiTi.Scheda
                            ' A null or empty field shows "No" and stores an empty string. Any
                            ' other value shows "Yes" and keeps the raw value, so the grid shows
                            ' only whether something is present.
                            If Not (robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo) Is DBNull.Value) AndAlso Not (robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty)) Then
                                CType(aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.Resources.strSi
                                aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo)
                            Else
                                CType(aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.Resources.strNo
                                aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case EcDitte.eArcTubiTi.Spessore
                            ' Wall thickness is always derived from DiamEst and DiamInt at load,
                            ' so whatever is stored in the Spessore column is not shown.
                            aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = calcSpessTubo(checkSingle(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.DiamEst, eDatoTabella.NomeCampo)))), checkSingle(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.DiamInt, eDatoTabella.NomeCampo)))))
                        Case EcDitte.eArcTubiTi.VolumeLin
                            ' Linear volume is derived from DiamInt only, not read from VolumeLin.
                            aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = calcVolLinTubo(checkSingle(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.DiamInt, eDatoTabella.NomeCampo)))))
                        Case EcDitte.eArcTubiTi.MassaLin
                            ' Linear mass combines the group's mass value with both diameters, so
                            ' it changes when the group value or either diameter changes.
                            aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = calcMassaLinTubo(msngMassaLin, checkSingle(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.DiamEst, eDatoTabella.NomeCampo)))), checkSingle(robjDBReader.Item(CStr(Me.infoTabella(EcDitte.eArcTubiTi.DiamInt, eDatoTabella.NomeCampo)))))
                        Case Else
                            aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(lookupEntry.Value, TabHelper).NomeCampo), CType(lookupEntry.Value, TabHelper).TipoCampo)
                    End Select

                    SetCellColors(aobjDGVRow.Cells(CType(lookupEntry.Value, TabHelper).Position), mblnFuoriProd)
                End If

            Next

            'AGGIUNTA DEL RECORD A Records
            Me.Tuple.Add(aobjDGVRow)

        End While

    End Sub

    ''' <summary>
    ''' Metodo che apre la form di dettaglio per la visualizzazione delle informazioni relative ad un tubo
    ''' </summary>
    ''' <param name="vobjRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        ' This holds the pipe's own Codice taken from the row, which is the key passed to
        ' SelectDato.
        Dim mCodGruppo As Integer = checkInt(vobjRow.Cells(CInt(Me.infoTabella(EcDitte.eArcTubiTi.Codice, eDatoTabella.PosizioneRiga))).Value) 'Variabili che memorizza la chiave del tubo
        Dim objFrmDettaglio As frmDettagliElemento          'Form di Dettaglio dell'elemento
        Dim marrDati As Hashtable                           'aggregato dei dati caratteristici del tubo
        Dim blnmodificato As Boolean = False                'Utilizzato per sapere se il click sul bottone ok equivale ad aver modificato un dato
        Dim msngMassaLin As Single

        'CARICAMENTO dei dati di un solo elemento che verranno passati al costruttore della form di dettaglio
        marrDati = SelectDato(mCodGruppo)(0)

        If Not vobjGRuppiRow Is Nothing Then
            msngMassaLin = checkSingle(vobjGRuppiRow.Cells(CInt(Me.infoTabella(EcDitte.eArcTubiTg.MassaVolumetrica, eDatoTabella.PosizioneRiga))).Value)
        End If

        'CREAZIONE dell'oggetto form di dettaglio: Alla form vengono passati l'helper e l'aggregato dei dati caratteristici del tubo
        objFrmDettaglio = New frmDettagliElemento(EcDitte.eArcDB.Tubi, Me.mobjCaratterizzazione, marrDati, IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vintIDDitta, vobjGridElementi)
        ' The result is True only when the dialog returns OK and the archive is writable. The
        ' dialog is shown in both cases.
        If objFrmDettaglio.ShowDialog = Windows.Forms.DialogResult.OK And (Not DataBase.ArcReadOnly) Then
            blnmodificato = True
        End If
        objFrmDettaglio.Dispose()

        Return blnmodificato
    End Function

    ''' <summary>
    ''' Metodo che gestisce inserisce un nuovo record della tabella degli elementi Tubi
    ''' </summary>
    ''' <returns>True se l'inserimento ha avunto successo. False in tutti gli altri casi.</returns>
    ''' <remarks>ATTENZIONE:conviene verificare che se possibile l'inserimento se la chiave immessa e' valida e rientra negli intervalli fissati</remarks>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
        Dim mobjFrmDettaglio As frmDettagliElemento
        Dim marrDati As Hashtable = New clsMappaCampi
        Dim mblnmodificato As Boolean = False
        Dim lngCodice As Integer
        Dim msngMassaLin As Single

        ' A key of 0 or less skips the dialog entirely, and the method returns False.
        lngCodice = Me.NuovaChiave

        If lngCodice > 0 Then
            marrDati(EcDitte.eArcTubiTi.Codice) = lngCodice
            marrDati(EcDitte.eArcTubiTi.Pagina) = vintIDGruppo

            If Not vobjGRuppiRow Is Nothing Then
                msngMassaLin = checkSingle(vobjGRuppiRow.Cells(CInt(Me.infoTabella(EcDitte.eArcTubiTg.MassaVolumetrica, eDatoTabella.PosizioneRiga))).Value)
            End If

            mobjFrmDettaglio = New frmDettagliElemento(EcDitte.eArcDB.Tubi, Me.mobjCaratterizzazione, marrDati, _
                                                       eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)
            If mobjFrmDettaglio.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The form's values are copied into a new table before the same data is inserted
                ' and then pushed into the grid row.
                marrDati = New Hashtable(mobjFrmDettaglio.Valori)

                Me.InsertDato(marrDati)
                Me.UpdateView(vobjRow, marrDati)
                mblnmodificato = True
            End If
            mobjFrmDettaglio.Dispose()
        End If
        Return mblnmodificato
    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
        Dim mobjFrmSpessori As frmSpessoreIsolanti      'Permette la selezione dello spessore dell'Isolante
        Dim mlngCodIsol As Integer = -1
        Dim mobjClsArchivioIsolanti As clsGenericArchive
        Dim mobjDatabase As EcDitte.eArcType = EcDitte.eArcType.US
        Dim arrDB(0) As EcDitte.eArcDB
        Dim mstrFiltro As String
        ' The insulation archive is looked up in TabArchivi under 5 plus this offset. That gives
        ' key 105 for DatiTecnici and key 5 for Campioni when DataBase.Valvano is set.
        Dim msngAdder As Integer = 100

        arrDB(0) = EcDitte.eArcDB.Isolanti
        If DataBase.Valvano Then
            mobjDatabase = EcDitte.eArcType.EC
            msngAdder = 0
        End If

        Select Case CType(vintCampo, EcDitte.eArcTubiTi)
            Case EcDitte.eArcTubiTi.Ambienti
                ' AltroAmbiente is read from the database by the row's Codice rather than from the
                ' grid, and is passed as the filter for the rooms command.
                mstrFiltro = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Me.Name & " where codice=" & checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(EcDitte.eArcTubiTi.Codice), TabHelper).Position).Value).ToString, 0, VariantType.String))
                MyBase.StandardViewCommands(eViewCommand.Ambienti, vintCampo, EcDitte.eArcTubiTi.AltroAmbiente, vobjROw, mstrFiltro)
            Case EcDitte.eArcTubiTi.PathFileIMG
                ' The groups table name is passed as the extra argument for the image path
                ' command.
                MyBase.StandardViewCommands(eViewCommand.IMG, vintCampo, EcDitte.eArcTubiTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(EcDitte.eArcTable.Gruppi).Name)
            Case EcDitte.eArcTubiTi.Note
                MyBase.StandardViewCommands(eViewCommand.Note, vintCampo, EcDitte.eArcTubiTi.AltroAmbiente, vobjROw, "")
            Case EcDitte.eArcTubiTi.CodIsol
                Dim mstrFiltroSQL As String = ""
                Dim mvarCampo As String = checkString(vobjROw.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value)
                ' Only a numeric current value becomes a filter, prefixed with "e" or "u" for the
                ' insulation archive of this catalogue. Otherwise the selection opens unfiltered.
                If IsNumeric(mvarCampo) Then
                    mstrFiltroSQL = IIf(DataBase.Valvano, "e", "u") & mvarCampo
                End If

                ' The cell is updated only when Selezione returns 0 and a current record exists.
                ' Otherwise the value is left unchanged.
                If Selezione(gfrmOwner, arrDB, -1, False, mobjDatabase, mstrFiltroSQL) = 0 Then
                    If CurrentRecord Is Nothing Then Exit Sub
                    vobjROw.Cells(CType(mobjCaratterizzazione(EcDitte.eArcTubiTi.CodIsol), TabHelper).Position).Value = CurrentRecord.Item(EcDitte.eArcIsolTi.Codice)
                End If

            Case EcDitte.eArcTubiTi.SpessIsol
                mlngCodIsol = checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(EcDitte.eArcTubiTi.CodIsol), TabHelper).Position).Value)

                ' Without an insulation code above 0 there is nothing to choose a thickness from,
                ' so the command does nothing.
                If mlngCodIsol > 0 Then

                    ' The insulation archive is opened only if it is not already registered, so an
                    ' archive that is already open is reused.
                    If Not TabArchivi.ContainsKey(5 + msngAdder) Then
                        ApriArchivio(EcDitte.eArcDB.Isolanti, mobjDatabase, eCodFinestra.Gestione, Me.AllReadOnly)

                    End If

                    mobjClsArchivioIsolanti = CType(TabArchivi.Item(5 + msngAdder), clsGenericArchive)

                    ' A free-thickness insulation uses a free-entry dialog when the archive is
                    ' writable. Exit Sub keeps the list dialog from opening afterwards. In a
                    ' read-only archive the list dialog is shown instead.
                    If Not DataBase.ArcReadOnly AndAlso IsSpessoreIsolanteLibero(mlngCodIsol) Then
                        Dim frmSpessLib As New frmSpessoreLibero(checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value))
                        If (frmSpessLib.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                            vobjROw.Cells(CType(mobjCaratterizzazione(EcDitte.eArcTubiTi.SpessIsol), TabHelper).Position).Value = frmSpessLib.Spessore
                        End If
                        frmSpessLib.Dispose()
                        Exit Sub
                    End If

                    ' The current thickness is passed in as the starting value. The cell changes
                    ' only on OK.
                    mobjFrmSpessori = New frmSpessoreIsolanti(mlngCodIsol, CType(mobjClsArchivioIsolanti.TrovaTabella(EcDitte.eArcTable.Dettagli), clsTabSpessoriIsolanti), False, IIf(DataBase.Valvano, ECConnection, USConnection), checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(vintCampo), TabHelper).Position).Value))

                    If mobjFrmSpessori.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        vobjROw.Cells(CType(mobjCaratterizzazione(EcDitte.eArcTubiTi.SpessIsol), TabHelper).Position).Value = mobjFrmSpessori.SpessoreSelezionato
                    End If
                    mobjFrmSpessori.Dispose()

                End If
            Case EcDitte.eArcTubiTi.Scheda
                MyBase.StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw, "")

        End Select

    End Sub

    ''' <summary>
    ''' Every value is accepted for every field.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function

#End Region


End Class
End Namespace

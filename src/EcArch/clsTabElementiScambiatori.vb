' Maps one archive table of elements into grid rows and opens the forms and dialogs used to view,
' insert and edit its records. createHelper fills the field map, keyed by eArcScambTi, with each
' database column name and type, then builds the columns. loadData walks a DbDataReader and turns
' every record into a row cloned from the template, using the map's positions and types. The
' details and insert forms get that same map, and ViewExecuteCommand runs per-column actions on a
' row. loadData and the forms read mobjCaratterizzazione, so createHelper has to run before them.
#Region " Imports "

Imports System.Data.Common
Imports Valvano.EC
Imports Valvano.EcDitte
Imports Valvano.ECGrid

#End Region

Namespace EcArch

    ''' <summary>
    ''' Element table whose rows come from the reader in loadData and whose field layout is fixed by
    ''' createHelper; data changes go through the base class's SelectDato, InsertDato and
    ''' UpdateView.
    ''' </summary>
    Friend Class clsTabElementiScambiatori
        Inherits clsGenericElementsTable

        ''' <summary>
        ''' Fixes the database (eArcDB.Scambiatori) and table kind (eArcTable.Elementi) that this
        ''' instance addresses, so callers supply only the archive, window type and read-only flag.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, vobjTipoFinestra As modConstants.eCodFinestra, vblnAllReadOnly As Boolean)

            MyBase.New(eArcDB.Scambiatori, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly)

        End Sub

        ''' <summary>
        ''' Crea gli helper per mappare la struttura della tabella 
        ''' </summary>
        Public Overrides Sub createHelper(vobjTipoFinestra As modConstants.eCodFinestra)

            ' Emptying the map first lets createHelper run again, because Add on a key already in
            ' the map would throw.
            mobjCaratterizzazione.Clear()

            ' Each TabHelper pairs a database column name with the VariantType that checkNull
            ' later uses to convert the raw value; the key is the enum member that the rest of the
            ' class uses to find the column.
            mobjCaratterizzazione.Add(eArcScambTi.AltroAmbiente, New TabHelper("AltroAmbiente", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Ambienti, New TabHelper("Ambienti", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.AttacchiPrimario, New TabHelper("AttacchiPrimario", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.AttacchiSecondario, New TabHelper("AttacchiSecondario", VariantType.String, False, False, False))
            ' Several keys map to columns with other names (CertificazomeEN to "Certificazione",
            ' FileImmagine to "PathFileIMG", K to "Kv", NPag to "Pagina"), so SQL and reader
            ' lookups must use NomeCampo and not the enum name.
            mobjCaratterizzazione.Add(eArcScambTi.CertificazomeEN, New TabHelper("Certificazione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Codice, New TabHelper("Codice", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.FuoriProduzione, New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.FileImmagine, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.K, New TabHelper("Kv", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Norme, New TabHelper("Norme", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Note, New TabHelper("Note", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.NPag, New TabHelper("Pagina", VariantType.Long, False, False, False)) 'Numero della pagina 
            mobjCaratterizzazione.Add(eArcScambTi.NPiastre, New TabHelper("NPiastre", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.PNom, New TabHelper("PotNominale", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.PressMax, New TabHelper("PressMax", VariantType.Double, False, False, False))
            ' Prezzo and Costo are stored as strings, so the grid shows them as text without
            ' numeric conversion.
            mobjCaratterizzazione.Add(eArcScambTi.Prezzo, New TabHelper("Prezzo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.TemperaturaMax, New TabHelper("TempMax", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.TiPrimario, New TabHelper("TiPrimario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.TiSecondario, New TabHelper("TiSecondario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.TuPrimario, New TabHelper("TuPrimario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.TuSecondario, New TabHelper("TuSecondario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.VolumePrimario, New TabHelper("VolumePrimario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.VolumeSecondario, New TabHelper("VolumeSecondario", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Serie, New TabHelper("Serie", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Costo, New TabHelper("Costo", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.DpKv, New TabHelper("DpKv", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.PortKv, New TabHelper("PortKv", VariantType.Double, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(eArcScambTi.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))
            '--------------------------------------------------------
            'CREA LE COLONNE
            createCols(eArcDB.Scambiatori, 1)

        End Sub

        ''' <summary>
        ''' Carica i dati da db per mapparli ad oggetti
        ''' </summary>
        ''' <param name="robjDBReader"></param>
        ''' <remarks></remarks>
        Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
            Dim objNewRow As DataGridViewRow
            Dim blnFuoriProduzione As Boolean = False

            ' Clearing the rows first makes each load replace the previous contents rather than
            ' append to them.
            Tuple.Clear()

            'Re-imposta l'intestazzione dei dati
            RowHeaderColumn.Clear()
            ' The header list starts with the code caption, then one code is added per record in
            ' read order, so record i sits at index i+1. With an empty reader, only the caption
            ' remains.
            RowHeaderColumn.Add(My.Resources.strCod)

            With robjDBReader

                ' For each record, the out-of-production flag is computed once and passed to
                ' SetCellColors for every cell of that row.
                Do While .Read

                    ' Cloning the template gives each record its own row with the template's cell
                    ' layout, so filling one row never touches another.
                    objNewRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)

                    'Codice dell'oggetto
                    RowHeaderColumn.Add(modUtility.checkString(.Item("Codice")))

                    'Carica i valori
                    blnFuoriProduzione = CheckFuoriProduzione(modUtility.checkInt(.Item("FuoriProduzione")))

                    'Scorre le colonne
                    For Each POItem As DictionaryEntry In mobjCaratterizzazione

                        'Scorre le colonne
                        'aggiunge i valori caratteristici (Potenza mobjRowTemplate (valori del prodotto)
                        If DirectCast(POItem.Value, TabHelper).Position >= 0 Then

                            ' Only fields whose TabHelper has a non-negative Position reach this
                            ' point; any others get no cell value and no colouring. For Ambienti
                            ' the user sees the text built by creaStrAmbienti from the integer and
                            ' the AltroAmbiente column, while Value keeps the raw converted
                            ' integer.
                            Select Case CType(POItem.Key, eArcScambTi)

                                Case eArcScambTi.Ambienti

                                    DirectCast(objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue =
                                        modUtility.creaStrAmbienti(modUtility.checkInt(robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo)), _
                                        modUtility.checkString(.Item("AltroAmbiente")))

                                    'valore associato alla cella
                                    objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position).Value =
                                        modUtility.checkNull(robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo),
                                        DirectCast(POItem.Value, TabHelper).TipoCampo)

                                ' These four fields are shown only as yes or no. A non-null,
                                ' non-empty value such as a note "abc" shows strSi and keeps "abc"
                                ' in Value. DBNull or "" shows strNo and stores String.Empty.
                                ' Schema02 and Schema03 are not in this list, so they fall to Case
                                ' Else.
                                Case eArcScambTi.FileImmagine, eArcScambTi.Note, eArcScambTi.Scheda, eArcScambTi.Schema01
                                    If robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value _
                                    AndAlso Not robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then

                                        DirectCast(objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi

                                        objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position).Value =
                                            robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo)

                                    Else
                                        DirectCast(objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                        objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position).Value = String.Empty

                                    End If

                                ' Every other field stores the reader value converted by checkNull
                                ' to the field's type, and no DisplayValue is set.
                                Case Else

                                    objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position).Value =
                                        modUtility.checkNull(robjDBReader(DirectCast(POItem.Value, TabHelper).NomeCampo),
                                        DirectCast(POItem.Value, TabHelper).TipoCampo)

                            End Select

                            'cambia i colori se necessario
                            SetCellColors(objNewRow.Cells(DirectCast(POItem.Value, TabHelper).Position), blnFuoriProduzione)

                        End If

                    Next

                    ' The row is added only after all its cells are filled and coloured.
                    Tuple.Add(objNewRow)

                Loop

            End With

        End Sub

        Public Overrides Function ShowDetailsForm(vobjRow As DataGridViewRow, _
                                                  vintIDDitta As Integer, _
                                                  vobjGRuppiRow As DataGridViewRow, _
                                                  vobjGridElementi As DataGridView) As Boolean

            ' The record key is read from the cell at the position that infoTabella gives for row
            ' position and converted with checkInt.
            Dim intKeyValue As Integer = modUtility.checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
            Dim blnReturn As Boolean = False
            Dim vTuple As List(Of Hashtable)
            Dim hshValori As Hashtable

            'Prende solo la prima riga (non dovrebbe servirci a nulla
            vTuple = SelectDato(intKeyValue)
            ' Only the first record returned for the key goes to the form.
            hshValori = vTuple(0)

            ' The detail mode depends on DataBase.Valvano. The edit form gets the same field map
            ' used to build the grid.
            Dim frmDettagli As New frmDettagliElemento(eArcDB.Scambiatori,
                                                       mobjCaratterizzazione,
                                                       hshValori,
                                                       IIf(DataBase.Valvano, _
                                                           eTipoDettaglio.DettagliValvano, _
                                                           eTipoDettaglio.DettagliUtente),
                                                       vintIDDitta,
                                                       vobjGridElementi)
            ' The method saves nothing itself. True only tells the caller that the user confirmed
            ' and the archive is writable; the dialog is shown even when the archive is read-only.
            If (frmDettagli.ShowDialog() = Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
                'Esegue l'aggiornamento su File
                blnReturn = True
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            frmDettagli.Dispose()

            Return blnReturn

        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow, _
                                                 vintIDGruppo As Integer, _
                                                 vintIDDitta As Integer, _
                                                 vobjGRuppiRow As DataGridViewRow, _
                                                 vobjGridElementi As DataGridView) As Boolean

            Dim frmDettagli As frmDettagliElemento
            ' The values start as a clsMappaCampi, which is assignable to Hashtable, and are keyed
            ' by eArcScambTi like the field map.
            Dim hshValori As Hashtable = New clsMappaCampi
            Dim blnReturn As Boolean = False
            Dim intNewCode As Integer

            'prende una nuova chiave per il nuovo prodotto
            intNewCode = NuovaChiave

            ' A key of zero or less means no new code was obtained: no form opens and the method
            ' returns False.
            If intNewCode > 0 Then

                ' The new code and the group id are preset, so the group id passed in is stored in
                ' the "Pagina" column.
                hshValori(eArcScambTi.Codice) = intNewCode
                hshValori(eArcScambTi.NPag) = vintIDGruppo

                'Apre la form di inserimento 

                'L'ID serve per controllare la presenza di codici duplicati
                frmDettagli = New frmDettagliElemento(eArcDB.Scambiatori,
                                                      mobjCaratterizzazione,
                                                      hshValori,
                                                      eTipoDettaglio.Inserimento,
                                                      vintIDDitta,
                                                      vobjGridElementi)

                ' On OK, the form's values are copied into a new Hashtable, inserted, and then
                ' used to refresh the caller's row. The insert runs before the view update, so the
                ' row shows what was written.
                If frmDettagli.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    'Prende gli ultimi dati immessi
                    hshValori = New Hashtable(frmDettagli.Valori)

                    'Evento di insert
                    InsertDato(hshValori)

                    UpdateView(vobjRow, hshValori)

                    blnReturn = True
                End If
                frmDettagli.Dispose()
            End If

            Return blnReturn

        End Function

        Public Overrides Sub ViewExecuteCommand(vintCampo As Integer,
                                                vobjROw As DataGridViewRow,
                                                vobjGRuppiRow As DataGridViewRow,
                                                Optional GruppiTbl As IGenericTable = Nothing,
                                                Optional ElementsGrid As UecDataGridView = Nothing)

            ' Any field code not listed below does nothing.
            Dim CodeFld As eArcScambTi = CType(vintCampo, eArcScambTi)
            Dim str As String

            Select Case CodeFld

                Case eArcScambTi.Ambienti
                    ' The row's code is read from its Codice cell and turned into an integer
                    ' before being appended. For example, code 15 gives "select AltroAmbiente from
                    ' " & Name & " where codice=15", and the text read back goes to the Ambienti
                    ' command.
                    str = modUtility.checkString(modDBManagement.SqlFieldEx(DataBase.DBConnection, _
                                                                            "select AltroAmbiente from " & Name & _
                                                                            " where codice=" & CStr(modUtility.checkInt(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.Codice), TabHelper).Position).Value))))
                    'Utilizza la risorsa popolata nella proprietà DataSource di DataGridViewComboBoxCell
                    StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcScambTi.AltroAmbiente, vobjROw, str)
                ' The image command gets the name of the table found for eArcTable.Gruppi as its
                ' extra argument.
                Case eArcScambTi.FileImmagine

                    'Utilizza la tabella della risorsa
                    StandardViewCommands(eViewCommand.IMG, vintCampo, eArcScambTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(eArcTable.Gruppi).Name)
                ' Note, like Ambienti and FileImmagine, passes eArcScambTi.AltroAmbiente as the
                ' third argument; Scheda and Schema01 pass -1.
                Case eArcScambTi.Note
                    'Utilizza la risorsa popolata nella proprietà DataSource di DataGridViewComboBoxCell
                    StandardViewCommands(eViewCommand.Note, vintCampo, eArcScambTi.AltroAmbiente, vobjROw, "")

                ' The K dialog starts from the row's current Dp, flow and K values; any of them
                ' that fails to convert starts at 0.
                Case eArcScambTi.K
                    Dim dpKv As Double = 0
                    Dim portKv As Double = 0
                    Dim kType As Double = 2
                    Dim K As Double = 0
                    Dim frmScambK As frmK

                    Try
                        dpKv = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.DpKv), TabHelper).Position).Value)
                    Catch ex As Exception
                        dpKv = 0
                    End Try

                    Try
                        portKv = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.PortKv), TabHelper).Position).Value)
                    Catch ex As Exception
                        portKv = 0
                    End Try

                    'Vengono passati i valori  di  Dp e  portata sopra descritta
                    'inoltre viene indicato dalle UM che siamo in (Pa e  kg/h)
                    'vengono passati anche i valori per il calcolo e che arrivano dalla corretta 'equazione
                    Try
                        K = checkDouble(vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.K), TabHelper).Position).Value)
                    Catch ex As Exception
                        K = 0
                    End Try
                    ' The dialog opens read-only when either the archive or this table is
                    ' read-only, and its units are set by eDpUM.daPa and ePortataUM.kg_h.
                    frmScambK = New frmK(DataBase.ArcReadOnly Or Me.AllReadOnly, True, dpKv, portKv, kType, K, eDpUM.daPa, ePortataUM.kg_h)

                    ' The row is changed only on OK when neither flag is set. K is written as the
                    ' text box's text, while Dp and flow come from the dialog's DP and Portata
                    ' properties.
                    If frmScambK.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not (DataBase.ArcReadOnly Or Me.AllReadOnly) Then
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.K), TabHelper).Position).Value = frmScambK.txtK.Text
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.DpKv), TabHelper).Position).Value = frmScambK.DP
                        vobjROw.Cells(DirectCast(mobjCaratterizzazione.Item(eArcScambTi.PortKv), TabHelper).Position).Value = frmScambK.Portata
                    End If
                    ' The dialog is disposed whatever the outcome, since ShowDialog does not
                    ' dispose it.
                    frmScambK.Dispose()

                Case eArcScambTi.Scheda
                    StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjROw)

                ' Only Schema01 has a command; Schema02 and Schema03 fall through and do nothing.
                Case eArcScambTi.Schema01
                    StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjROw)

            End Select
        End Sub

        ''' <summary>
        ''' Every value is accepted for every field, so a cell edit is never rejected here.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            'NON EFFETTUA CONTROLLI
            Return True
        End Function

    End Class
End Namespace

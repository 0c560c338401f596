' Exposes the Idranti archive's Elementi table as a grid-backed list with a field map and detail
' and insert dialogs. createHelper fills mobjCaratterizzazione with one TabHelper per column,
' keyed by the integer value of its eArcIdrantiTi member. loadData, ShowDetailsForm and
' ViewExecuteCommand all read that map to find a field's column name, type and grid position.
' loadData turns each reader record into a grid row, with readable text for some fields.
' ShowInsertForm seeds a new key and group, and only writes the record after the user confirms the
' dialog.
Imports EcArch
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Imports System.Data.Common
Namespace EcArch
''' <summary>
''' Elements table for the Idranti archive; it overrides field mapping, grid loading, the detail and
''' insert dialogs, and per-cell commands.
''' </summary>
Friend Class clsTabElementiIdranti
    Inherits clsGenericElementsTable

    ''' <summary>
    ''' Binds this instance to the Idranti database and its Elementi table; the archive, window type
    ''' and read-only flag go to the base constructor unchanged.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Idranti, eArcTable.Elementi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "")
    End Sub

    ''' <summary>
    ''' Rebuilds the field map from scratch; the Clear comes first because Add rejects a key that is
    ''' already present, so a second call would otherwise fail. vbString is the same value as
    ''' VariantType.String, so both spellings give a string field.
    ''' </summary>
    Public Overloads Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        mobjCaratterizzazione.Clear()
        ' AltroAmbiente has no special display of its own, but loadData reads it by name to build
        ' the Ambienti text, and ViewExecuteCommand queries it for the Ambienti command.
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.AltroAmbiente),
                         New TabHelper("AltroAmbiente", vbString, False, False, False))
        ' Stored as an integer, but loadData shows it as text built by creaStrAmbienti.
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Ambienti),
                         New TabHelper("Ambienti", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Certificazione),
                         New TabHelper("Certificazione", vbString, False, False, False))
        ' Codice is the primary key; the detail form, the insert form and the Ambienti command all
        ' locate the record through this entry's position.
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Codice),
                            New TabHelper("Codice", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.DiamBocc),
                         New TabHelper("DiamBocc", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.DiamManic),
                         New TabHelper("DiamManic", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.DN),
                        New TabHelper("DN", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.FuoriProduzione),
                         New TabHelper("FuoriProduzione", VariantType.Integer, False, False, False))
        ' PathFileIMG, Note and Scheda are shown in the grid only as a yes/no marker; the full
        ' content stays in the cell Value.
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.PathFileIMG),
                         New TabHelper("PathFileIMG", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.LunghManic),
                        New TabHelper("LunghManic", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Modello),
                        New TabHelper("Modello", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Norme),
                         New TabHelper("Norme", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Note),
                        New TabHelper("Note", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.AttacchiIdr),
                         New TabHelper("AttacchiIdr", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.AttacchiMotoPom),
                         New TabHelper("AttacchiMotoPom", VariantType.Integer, False, False, False))
        ' Pagina receives the group id when a new record is created in ShowInsertForm.
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Pagina),
                         New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.PortNom),
                         New TabHelper("PortNom", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.PressAttIdr),
                        New TabHelper("PressAttIdr", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.PressBocc),
                         New TabHelper("PressBocc", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.PressAttManic),
                         New TabHelper("PressAttManic", VariantType.Double, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Prezzo),
                        New TabHelper("Prezzo", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Scheda),
                            New TabHelper("Scheda", vbString, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Costo),
                        New TabHelper("Costo", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Descrizione),
                        New TabHelper("Descrizione", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.Serie),
                        New TabHelper("Serie", vbString, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.FattK),
                        New TabHelper("FattK", VariantType.Double, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.KVIdr),
                        New TabHelper("KVIdr", VariantType.Single, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.KvMan),
                        New TabHelper("KvMan", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.KLancia),
                        New TabHelper("KLancia", VariantType.Single, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcIdrantiTi.DNLancia),
                        New TabHelper("DNLancia", vbString, False, False, False))
        ' Runs last, once every field is in the map.
        createCols(eArcDB.Idranti, eArcTable.Elementi)
    End Sub

    ''' <summary>
    ''' Replaces the grid content with the reader's records. RowHeaderColumn starts with the strCod
    ''' caption and then gets one Codice per record, so 3 records give 4 header entries and 3 rows
    ''' in Tuple.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objDGrow As DataGridViewRow
        Dim blnFP As Boolean = False
        Tuple.Clear()
        RowHeaderColumn.Clear()
        RowHeaderColumn.Add(My.Resources.strCod)
        'carica le righe estraendo i dati dal dbdatareader e inserendoli nel datagridview
        While robjDBReader.Read
            ' Each record starts from its own copy of the template row, so rows never share cell
            ' objects.
            objDGrow = mobjRowTemplate.Clone
            RowHeaderColumn.Add(checkString(robjDBReader("Codice")))

            ' The out-of-production state is worked out once per record, and then every mapped
            ' cell of that row is coloured with it.
            blnFP = CheckFuoriProduzione(checkInt(robjDBReader("FuoriProduzione")))

            'setta i valori delle caratterizzazioni
            'estraendoli dalla reader dataset
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                Dim objCampo As TabHelper
                objCampo = CType(objCurrent.Value, TabHelper)
                ' A negative position means the field has no column in this grid. Such a field is
                ' skipped entirely, including colouring.
                If CInt(objCampo.Position) >= 0 Then
                    Select Case CType(objCurrent.Key, eArcIdrantiTi)
                        Case eArcIdrantiTi.Ambienti
                            ' The display text merges the Ambienti integer with the AltroAmbiente
                            ' string, while Value keeps the converted integer, so later code still
                            ' sees the stored code.
                            CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = _
                            creaStrAmbienti(checkInt(robjDBReader(objCampo.NomeCampo)), _
                                            checkString(robjDBReader("AltroAmbiente")))
                            CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = _
                                                    checkNull(robjDBReader(objCampo.NomeCampo), objCampo.TipoCampo)
                        Case eArcIdrantiTi.PathFileIMG, eArcIdrantiTi.Note, eArcIdrantiTi.Scheda
                            ' DBNull and empty text are both treated as absent. A Note of "abc"
                            ' displays strSi and keeps "abc" as Value; a null Note displays strNo
                            ' with an empty Value.
                            If Not robjDBReader(objCampo.NomeCampo) Is System.DBNull.Value AndAlso
                            Not robjDBReader(objCampo.NomeCampo).ToString.Equals(String.Empty) Then

                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = robjDBReader(objCampo.NomeCampo)
                            Else
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objDGrow.Cells(CInt(objCampo.Position)), UecTextDataGridViewCell).Value = String.Empty
                            End If
                        Case Else
                            ' Every other field stores its reader value converted by checkNull to
                            ' the type declared in its TabHelper.
                            objDGrow.Cells(CInt(objCampo.Position)).Value = checkNull(robjDBReader(objCampo.NomeCampo), objCampo.TipoCampo)
                    End Select
                    ' imposta il colore di sfondo della cella
                    SetCellColors(objDGrow.Cells(CInt(objCampo.Position)), blnFP)
                End If

            Next


            'aggiuni alla relazione il valore della chiave primaria
            Tuple.Add(objDGrow)
        End While
    End Sub

    ''' <summary>
    ''' Reads Codice from the row's key cell and loads that record with SelectDato, taking the first
    ''' result. It opens the form in Valvano-detail mode when DataBase.Valvano is set, otherwise in
    ''' user-detail mode. Because the test uses And rather than AndAlso, the dialog always runs; the
    ''' result is True only for OK on a writable archive.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As DataGridView) As Boolean
        Dim objDettagli As frmDettagliElemento
        Dim hshValori As Hashtable
        Dim intChiaveprimaria As Integer
        Dim blnRowInserita As Boolean = False

        'recupera la chiave primaria nn è necessario effettuare controlli
        intChiaveprimaria = checkInt(vobjRow.Cells(CInt(infoTabella(eArcIdrantiTi.Codice, eDatoTabella.PosizioneRiga))).Value)
        'recupera i dati della caratteristica indicata nella griglia dalla struttura DATI
        hshValori = SelectDato(intChiaveprimaria)(0)
        'crea il form di dettagli
        objDettagli = New frmDettagliElemento(eArcDB.Idranti, mobjCaratterizzazione, hshValori, _
                                                CInt(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente)), _
                                                vintIDDitta, vobjGridElementi)
        'mette in visualizazzione il form
        If (objDettagli.ShowDialog = Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            blnRowInserita = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        objDettagli.Dispose()

        Return blnRowInserita
    End Function

    ''' <summary>
    ''' Creates a record through the insert dialog. A key of zero or less from NuovaChiave skips
    ''' everything and returns False. Otherwise Codice and Pagina are pre-filled, and nothing is
    ''' written unless the user confirms with OK.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, _
                                                ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                                ByVal vobjGridElementi As DataGridView) As Boolean
        Dim hshValori As Hashtable = New Hashtable
        Dim objDettagli As frmDettagliElemento
        Dim intNuovaChiave As Integer
        Dim blnRowInserita As Boolean = False

        intNuovaChiave = NuovaChiave
        If intNuovaChiave > 0 Then
            'crea l'hash table con il valore di default
            hshValori(CInt(eArcIdrantiTi.Codice)) = intNuovaChiave
            hshValori(CInt(eArcIdrantiTi.Pagina)) = vintIDGruppo


            'crea il form di dettagli per inserire il valore
            objDettagli = New frmDettagliElemento(eArcDB.Idranti, mobjCaratterizzazione, hshValori, _
                                                eTipoDettaglio.Inserimento, vintIDDitta, vobjGridElementi)

            'mette in visualizazzione il form
            If objDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then

                'Hashtable temporanea per l'inserimento nella dt del valore modificato
                'altrimenti la richiamata nn funziona perchè passo l'hasH per riferimento
                hshValori = New Hashtable(objDettagli.Valori)

                'se c'è una tabella secondaria va inserito prima ad essa
                'il record
                'aggiorna lavista
                InsertDato(hshValori)
                ' The grid row is refreshed from the same copied values that were just inserted,
                ' so the view matches what was stored.
                UpdateView(vobjRow, hshValori)
                blnRowInserita = True
            End If
            objDettagli.Dispose()
        End If
        ' True only when a key was obtained and the dialog ended with OK.
        Return blnRowInserita
    End Function
    ''' <summary>
    ''' Procedura richiamata per gestire l'apertura di relazioni
    ''' Impostando i dati per gli Id e quindi eseguendo un OpenRelation
    ''' </summary>
    ''' <param name="vintCampo"></param>
    ''' <param name="vobjROw"></param>
    ''' <param name="GruppiTbl"></param>
    ''' <param name="ElementsGrid"></param>
    ''' <remarks></remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, _
                                           ByVal vobjGRuppiRow As DataGridViewRow, _
                                           Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        ' Holds the value handed to StandardViewCommands; only the Ambienti branch fills it from
        ' the database.
        Dim strValore As String


        ' Fields without a case here, such as Codice or Prezzo, trigger no command.
        Select Case CType(vintCampo, eArcIdrantiTi)

            Case eArcIdrantiTi.Ambienti
                ' Reads AltroAmbiente from this table for the record whose codice is the integer
                ' in the row's Codice cell; for key 12 the query ends with "where codice=12".
                strValore = checkString(SqlFieldEx(DataBase.DBConnection, "select AltroAmbiente from " & Name & " where codice=" & _
                                                 CStr(checkInt(vobjROw.Cells(CType(mobjCaratterizzazione(CInt(eArcIdrantiTi.Codice)), TabHelper).Position).Value)), _
                                                 0, VariantType.String))
                StandardViewCommands(eViewCommand.Ambienti, vintCampo, eArcIdrantiTi.AltroAmbiente, vobjROw, strValore)
            ' The image command gets the name of the first table found by TrovaTabella(0) instead
            ' of a field value.
            Case eArcIdrantiTi.PathFileIMG
                'recupera il nome della tabella primaria
                StandardViewCommands(eViewCommand.IMG, vintCampo, eArcIdrantiTi.AltroAmbiente, vobjROw, DataBase.TrovaTabella(0).Name)
            ' Note and Scheda pass no value; StandardViewCommands works from the row and the field
            ' code.
            Case eArcIdrantiTi.Note
                StandardViewCommands(eViewCommand.Note, vintCampo, eArcIdrantiTi.AltroAmbiente, vobjROw, "")
            Case eArcIdrantiTi.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, eArcIdrantiTi.AltroAmbiente, vobjROw, String.Empty)
        End Select
    End Sub
    ''' <summary>
    ''' Accepts every value for every field.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

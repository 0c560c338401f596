Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Valvano.EcDitte

''' <summary>
''' The archive window (frmArchiviNew) as a host opens it through clsEcArch, used as a user does:
''' a row chosen in the grids, ribbon buttons pressed, the details dialogs filled and confirmed.
''' </summary>
Public Class WindowTests

    ''' <summary>Types a value in the row of a details dialog's grid that describes the field.</summary>
    Private Shared Sub Scrivi(ByVal objForm As Form, ByVal strCampo As String, ByVal strValore As String)
        ' Controls.Find also searches nested containers. First throws if the dialog has no grdDati
        ' grid, and the row lookup throws if no row's colDesc equals strCampo, so a misspelt field
        ' name fails the test at once.
        Dim dgv As DataGridView = DirectCast(objForm.Controls.Find("grdDati", True).First(), DataGridView)
        ' The value is written as text into the colVal cell of the row whose colDesc matches.
        dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells("colDesc").Value) = strCampo).Cells("colVal").Value = strValore
    End Sub

    ''' <summary>
    ''' The archive window opened in selection mode hands back the element picked, which stays
    ''' readable afterwards as the current record.
    ''' </summary>
    <Fact>
    Public Sub Selezione_HandsBackTheElementChosenInTheWindow()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       ' Row 202 is chosen in the element grid, and OK ends
                                                       ' the window with that selection.
                                                       Dialogs.ScegliRiga(f, "dgvElementi", "202")
                                                       Dialogs.Premi(f.btnOK)
                                                   End Sub)
        ' The calls on objArch are late bound through COM, as a host's would be, so the results
        ' are cast or compared as Object.
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        Dim astrVuoti() As String = {"", ""}
        ' Radiators and pumps are both offered, with radiators shown first. The same empty array
        ' is passed for all four string arrays, and the test expects 0 after OK.
        Assert.Equal(0, objArch.Selezione(0, New Integer() {eArcDB.Radiatori, eArcDB.Pompe}, eArcDB.Radiatori, False, eArcType.EC, "", astrVuoti, astrVuoti, astrVuoti, astrVuoti))
        ' After Selezione the chosen element remains the current record, so its code and type are
        ' read through the same object.
        Assert.Equal(202, CInt(objArch.GetCurrentRecordValue(eArcRadiatTi.Codice)))
        Assert.Equal("Tubo 3/1000", objArch.GetCurrentRecordValue(eArcRadiatTi.Tipo))
        ' Field 0 of the current group is 2, the group that element 202 belongs to.
        Assert.Equal(2, CInt(objArch.GetCurrentGroupValue(0)))
    End Sub

    ' A new element gets the next key of its group (page 1 holds 101) and is written to the user archive.
    <Fact>
    Public Sub Gestione_InsertsAnElementInTheUserArchive()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       ' The details dialog's handler is queued inside the
                                                       ' window's handler, before the create button that
                                                       ' raises the dialog.
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d)
                                                                                                          Scrivi(d, "Tipo", "Prova 750")
                                                                                                          Scrivi(d, "Descrizione", "Elemento Prova 750")
                                                                                                          Dialogs.Click(d, "cmdOK")
                                                                                                      End Sub)
                                                       ' Selecting group 1 first decides the page the new
                                                       ' element goes on and the next key it receives.
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "1")
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        ' Gestione with eArcType.US opens the window on the user archive, which is where the new
        ' element is written.
        objArch.Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.US)

        ' Field 1 holds the type typed in the dialog. The row is found by it rather than by the
        ' code under test.
        Assert.True(objArch.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@1@ = 'Prova 750'", ""))
        Assert.Equal(102, CInt(objArch.GetCurrentRecordValue(eArcRadiatTi.Codice)))
        Assert.Equal(1, CInt(objArch.GetCurrentRecordValue(eArcRadiatTi.Pagina)))
        Assert.Equal("Elemento Prova 750", objArch.GetCurrentRecordValue(eArcRadiatTi.Descrizione))
        ' Code 102 is removed again so that later tests creating an element in group 1 find the
        ' same next key.
        EcArch.modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Elementi, 102)
    End Sub

    ' A small element is stored before its dialog opens, with the data origin the dialog requires;
    ' on OK the stored row is updated (by its code) with what was typed.
    <Fact>
    Public Sub Gestione_StoresASmallElementAndUpdatesItOnOK()
        Assert.NotNull(TestData.RunFolder)
        ' Group 1 of the small elements is created in the user archive, so the window has a group
        ' to add the element to.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Piccoli_Elementi, eArcTable.Gruppi, New Hashtable From {{0, 1}, {-1, 1}, {2, "Serramenti prova"}}))
        Dim lstMessaggi As New List(Of String)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d)
                                                                                                          Scrivi(d, "Descrizione", "Cassonetto prova")
                                                                                                          ' The messages raised by OK are collected. If OK was
                                                                                                          ' refused, the dialog is still visible and is
                                                                                                          ' cancelled, so the window can close and the
                                                                                                          ' empty-message check reports the failure instead of
                                                                                                          ' the test hanging.
                                                                                                          lstMessaggi = Dialogs.MessaggiDurante(Sub() Dialogs.Click(d, "cmdOK"))
                                                                                                          If d.Visible Then Dialogs.Click(d, "cmdAnnulla")
                                                                                                      End Sub)
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "1")
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        objArch.Gestione(0, New Integer() {eArcDB.Piccoli_Elementi}, New String() {""}, New String() {""}, eArcType.US)

        Assert.Empty(lstMessaggi)
        ' Field 1 of a small element holds its group. The row found under group 1 must carry the
        ' description typed in the dialog.
        Assert.True(objArch.FiltraDati(eArcDB.Piccoli_Elementi, eArcTable.Elementi, eArcType.US, "@1@ = 1", ""))
        Assert.Equal("Cassonetto prova", objArch.GetCurrentRecordValue(eArcPiccoliElementiTi.Descrizione))
        ' Group 1 is removed once the checks are done.
        EcArch.modArchivi.RemoveDato(eArcDB.Piccoli_Elementi, eArcTable.Gruppi, 1)
    End Sub

    ' Confirming the Rw dialog with a single index deletes the element's own band rows, and only those.
    <Fact>
    Public Sub Gestione_SingleRwIndexDeletesOnlyTheElementsBandRows()
        Assert.NotNull(TestData.RunFolder)
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Piccoli_Elementi, eArcTable.Gruppi, New Hashtable From {{0, 2}, {-1, 1}, {2, "Serramenti Rw"}}))
        For Each intElem As Integer In {201, 202}
            ' Elements 201 and 202 are created with fields 8 and 9 set to 0.
            Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Piccoli_Elementi, eArcTable.Elementi, New Hashtable From {{0, intElem}, {1, 2}, {2, "Cassonetto " & intElem}, {8, 0}, {9, 0}}))
            ' Each element gets one band row whose fields 0 and 1 both hold its own code. The
            ' checks below filter on field 1 to tell the two elements' rows apart.
            Dim objBande As New Hashtable From {{0, intElem}, {1, intElem}}
            ' All sixteen band fields, 3 to 18, are set to 40.
            For intBanda As Integer = 3 To 18 : objBande(intBanda) = 40.0 : Next
            Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Piccoli_Elementi, eArcTable.Dettagli, objBande))
        Next
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmPotFonoisolante)(Sub(d)
                                                                                                         ' IndiceUnico is set before OK, so the dialog is
                                                                                                         ' confirmed with a single Rw index.
                                                                                                         d.IndiceUnico = True
                                                                                                         Dialogs.Click(d, "cmdOK")
                                                                                                     End Sub)
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "2")
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi
                                                       ' The row of element 201 is looked up through its
                                                       ' code cell, so the test does not assume the order
                                                       ' of the two rows in the grid.
                                                       Dim intRiga As Integer = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(Dialogs.Cella(dgv, r.Index, eArcPiccoliElementiTi.Codice).Value) = "201").Index
                                                       ' The command of that row's Rw cell opens the dialog
                                                       ' registered above.
                                                       Dialogs.Comando(dgv, intRiga, eArcPiccoliElementiTi.Rw)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Piccoli_Elementi}, New String() {""}, New String() {""}, eArcType.US)

        ' Both filter results are captured and group 2 is removed before asserting, so the cleanup
        ' runs even when an assertion fails.
        Dim blnBande201 As Boolean = EcArch.modArchivi.FiltraDati(eArcDB.Piccoli_Elementi, eArcTable.Dettagli, eArcType.US, "@1@=201", "")
        Dim blnBande202 As Boolean = EcArch.modArchivi.FiltraDati(eArcDB.Piccoli_Elementi, eArcTable.Dettagli, eArcType.US, "@1@=202", "")
        EcArch.modArchivi.RemoveDato(eArcDB.Piccoli_Elementi, eArcTable.Gruppi, 2)
        Assert.False(blnBande201)
        ' Element 202's band rows must still exist, which shows the deletion was limited to
        ' element 201.
        Assert.True(blnBande202)
    End Sub

    ' The note command of a heat exchanger row opens the element's note, not its other-room text.
    <Fact>
    Public Sub Gestione_NoteCommandOfAHeatExchangerShowsItsNote()
        Assert.NotNull(TestData.RunFolder)
        ' The note and the other-room fields get different texts, so the text the dialog shows
        ' tells which of the two the command opened.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Scambiatori, eArcTable.Gruppi, New Hashtable From {{0, 1}, {-1, 1}, {CInt(eArcScambTg.Serie), "Piastre"}}))
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Scambiatori, eArcTable.Elementi, New Hashtable From {{0, 101}, {CInt(eArcScambTi.NPag), 1}, {CInt(eArcScambTi.Modello), "SP 20"},
                                                                                                          {CInt(eArcScambTi.Note), "Guarnizioni in EPDM"}, {CInt(eArcScambTi.AltroAmbiente), "Sottotetto"}}))
        Dim strNota As String = Nothing
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmNote)(Sub(d)
                                                                                                ' The note text is read while the dialog is open,
                                                                                                ' and then Cancel closes it without writing anything
                                                                                                ' back.
                                                                                                strNota = d.rtbNote.Text
                                                                                                Dialogs.Click(d, "cmdAnnulla")
                                                                                            End Sub)
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "1")
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi
                                                       ' Row 0 is the only element in group 1, and the
                                                       ' command is on its Note column.
                                                       Dialogs.Comando(dgv, 0, eArcScambTi.Note)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Scambiatori}, New String() {""}, New String() {""}, eArcType.US)
        ' The cleanup comes before the assertion, so group 1 is removed even if the note is wrong.
        EcArch.modArchivi.RemoveDato(eArcDB.Scambiatori, eArcTable.Gruppi, 1)
        Assert.Equal("Guarnizioni in EPDM", strNota)
    End Sub

    ' A group needs its manufacturer: OK without one is refused with a message and nothing is written.
    <Fact>
    Public Sub Gestione_RefusesAGroupWithoutManufacturer()
        Assert.NotNull(TestData.RunFolder)
        Dim lstMessaggi As New List(Of String)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliGruppo)(Sub(d)
                                                                                                        ' Only the model is filled in and the firm is left
                                                                                                        ' empty. The message raised by OK is collected, and
                                                                                                        ' the dialog, which stays open, is then cancelled.
                                                                                                        Scrivi(d, "Modello", "Serie senza ditta")
                                                                                                        lstMessaggi = Dialogs.MessaggiDurante(Sub() Dialogs.Click(d, "cmdOK"))
                                                                                                        Dialogs.Click(d, "cmdAnnulla")
                                                                                                    End Sub)
                                                       ' The create-group button opens the group details
                                                       ' dialog registered above.
                                                       Dialogs.Premi(f.btnCreaGruppo)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        objArch.Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.US)

        ' This is an exact one-item comparison: an extra message or different wording fails the
        ' test.
        Assert.Equal({"Selezionare la ditta del gruppo."}, lstMessaggi)
        ' Field 2 of a group holds its model, and no group with the typed model may exist.
        Assert.False(objArch.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.US, "@2@ = 'Serie senza ditta'", ""))
    End Sub

    ' A library group's data sheet comes from the media server: HEAD for its time and size, GET into
    ' EC_IMG\<firm> with the server's time, and the view tracked with archive, firm and group.
    <Fact>
    Public Sub Scheda_DownloadsTheGroupDataSheetFromTheMediaServer()
        ' Reading TestData.Server also builds the run folder, because that property reads
        ' RunFolder first. The server was started on BinFolder's MediaServer folder, and strRemoto
        ' points into that same folder.
        Dim objServer As MediaServer = TestData.Server
        Dim strRemoto As String = Path.Combine(TestData.BinFolder, "MediaServer", "EC_IMG", "2", "Tubo.pdf")
        ' The download is expected under EC_IMG of the run folder's data, at the same sub-path as
        ' on the server.
        Dim strLocale As String = Path.Combine(TestData.RunFolder, "EcArchDitte", "EC_ARCH", "EC_IMG", "2", "Tubo.pdf")
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvGruppi
                                                       ' The group row is found by any cell equal to the
                                                       ' series description, so the test does not depend on
                                                       ' which column shows it.
                                                       Dim objRiga As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) Convert.ToString(c.Value) = "Radiatori tubolari in acciaio serie Tubo"))
                                                       ' The command is wrapped in MessaggiDurante, so a
                                                       ' message it raises does not block the test. The
                                                       ' returned list is not checked.
                                                       Dialogs.MessaggiDurante(Sub() Dialogs.Comando(dgv, objRiga.Index, eArcRadiatTg.Scheda))
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.EC)

        ' Equal bytes show the server's file was fetched.
        Assert.Equal(File.ReadAllBytes(strRemoto), File.ReadAllBytes(strLocale))
        ' The times are compared as "R" text, which keeps whole seconds only. This shows the local
        ' file was stamped with the server's time rather than the time of the download.
        Assert.Equal(File.GetLastWriteTimeUtc(strRemoto).ToString("R"), File.GetLastWriteTimeUtc(strLocale).ToString("R"))
        ' The tracking request is awaited by polling every 100 ms for up to 10 s, since it can
        ' reach the server after the window has closed. The assertion after the loop reports the
        ' failure if it never came.
        Dim objAttesa As Stopwatch = Stopwatch.StartNew()
        Do Until objServer.Richieste.Any(Function(r) r.StartsWith("GET /trk.php?") AndAlso r.EndsWith("&act=sch&ida=7&idd=2&idg=2")) OrElse objAttesa.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(100)
        Loop
        Assert.Contains(objServer.Richieste, Function(r) r.StartsWith("GET /trk.php?") AndAlso r.EndsWith("&act=sch&ida=7&idd=2&idg=2"))
        ' Both the HEAD and the GET for the sheet must appear in the server's request log.
        Assert.Contains("HEAD /EC_IMG/2/Tubo.pdf", objServer.Richieste)
        Assert.Contains("GET /EC_IMG/2/Tubo.pdf", objServer.Richieste)
    End Sub

    ' A group's firm comes only from its drop-down list: chosen there (then a key pressed), the group
    ' is stored with it and takes an element (the sample's user archive holds group 1, so it is 2).
    <Fact>
    Public Sub Gestione_CreatesAGroupWithTheFirmChosenFromTheList()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliGruppo)(Sub(d)
                                                                                                        Scrivi(d, "Modello", "Serie dalla lista")
                                                                                                        ' The firm is set only through the list: the button
                                                                                                        ' inside txtDitta opens it, an item is chosen, and
                                                                                                        ' Tab is sent to the field.
                                                                                                        Dim txtDitta As Control = d.Controls.Find("txtDitta", True).First()
                                                                                                        txtDitta.Controls.OfType(Of Button)().First().PerformClick()
                                                                                                        Dialogs.ScegliDallaLista("Ditta utente di prova")
                                                                                                        Dialogs.Tasto(txtDitta, Keys.Tab)
                                                                                                        ' OK is pressed through a further handler registered
                                                                                                        ' for the same dialog type rather than clicked
                                                                                                        ' directly here.
                                                                                                        Dialogs.WhenShown(Of EcArch.frmDettagliGruppo)(Sub(d2) Dialogs.Click(d2, "cmdOK"))
                                                                                                    End Sub)
                                                       Dialogs.Premi(f.btnCreaGruppo)
                                                       ' The element dialog's handler is registered before
                                                       ' the new group is selected and an element is
                                                       ' created in it.
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d)
                                                                                                          Scrivi(d, "Tipo", "Lista 500")
                                                                                                          Dialogs.Click(d, "cmdOK")
                                                                                                      End Sub)
                                                       ' Selecting the new group makes the element go on
                                                       ' that group's page.
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "2")
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        objArch.Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.US)

        Assert.True(objArch.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.US, "@2@ = 'Serie dalla lista'", ""))
        Assert.Equal("Ditta utente di prova", objArch.GetCurrentRecordValue(eArcRadiatTg.Ditta))
        ' The group's page is read before the next FiltraDati, because that call moves the current
        ' record to the element.
        Dim intPagina As Integer = CInt(objArch.GetCurrentRecordValue(eArcRadiatTg.Pagina))
        Assert.True(objArch.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@1@ = 'Lista 500'", ""))
        ' The element's page must equal the page of the group it was created in.
        Assert.Equal(intPagina, CInt(objArch.GetCurrentRecordValue(eArcRadiatTi.Pagina)))
    End Sub

    ' A pump's motor is chosen from the list of its cell (then a key pressed); the row stored before
    ' the dialog opened is updated with it and no blank one is left.
    <Fact>
    Public Sub Gestione_CreatesAPumpWithTheMotorChosenFromTheList()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d)
                                                                                                          Scrivi(d, "Modello", "Pompa dalla lista")
                                                                                                          Dim dgv As DataGridView = DirectCast(d.Controls.Find("grdDati", True).First(), DataGridView)
                                                                                                          ' The motor row of the details grid is found where
                                                                                                          ' colCodice equals eArcPompeTi.Motore. The command
                                                                                                          ' of that cell opens the list from which Trifase is
                                                                                                          ' picked.
                                                                                                          Dialogs.Comando(dgv, dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CInt(r.Cells("colCodice").Value) = eArcPompeTi.Motore).Index, eArcPompeTi.Motore)
                                                                                                          Dialogs.ScegliDallaLista("Trifase")
                                                                                                          Dialogs.Tasto(dgv, Keys.Tab)
                                                                                                          Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d2) Dialogs.Click(d2, "cmdOK"))
                                                                                                      End Sub)
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "1")
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        objArch.Gestione(0, New Integer() {eArcDB.Pompe}, New String() {""}, New String() {""}, eArcType.US)

        Assert.True(objArch.FiltraDati(eArcDB.Pompe, eArcTable.Elementi, eArcType.US, "@1@ = 'Pompa dalla lista'", ""))
        ' Motore holds 2, the code of the item picked, not its text.
        Assert.Equal(2, CInt(objArch.GetCurrentRecordValue(eArcPompeTi.Motore)))
        ' A row with an empty field 1 would be a blank pump row, and none may be found.
        Assert.False(objArch.FiltraDati(eArcDB.Pompe, eArcTable.Elementi, eArcType.US, "@1@ IS NULL", ""))
    End Sub

    ' A new structure can get the key of a deleted one, whose layers stay behind (its sound bands go
    ' with it, by the archive's integrity rules): the new record starts without them (group 9: its
    ' first key is 901).
    <Fact>
    Public Sub Gestione_NewStructureDoesNotTakeOverTheLayersLeftUnderItsKey()
        Assert.NotNull(TestData.RunFolder)
        ' Group 9 and a layer row keyed to 901 are stored without any element 901. Together they
        ' reproduce layers left behind by a deleted structure.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Strutture, eArcTable.Gruppi, New Hashtable From {{0, 9}, {-1, 1}, {2, "Pareti prova"}, {3, 1}}))
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Strutture, eArcTable.Dettagli, New Hashtable From {{0, 901}, {1, 1}, {3, "Strato rimasto"}}))
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       ' The details dialog is cancelled, so whatever
                                                       ' removes the stray layer row happens when the
                                                       ' element is created, not on OK.
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d) Dialogs.Click(d, "cmdAnnulla"))
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "9")
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        objArch.Gestione(0, New Integer() {eArcDB.Strutture}, New String() {""}, New String() {""}, eArcType.US)

        ' No layer row may remain under key 901 once the new element has taken that key.
        Assert.False(objArch.FiltraDati(eArcDB.Strutture, eArcTable.Dettagli, eArcType.US, "@0@ = 901", ""))
        EcArch.modArchivi.RemoveDato(eArcDB.Strutture, eArcTable.Gruppi, 9)
    End Sub

    ''' <summary>
    ''' Reads field intCampo of the grid's first row as a Double. The tests that use it have one
    ''' element in their group, so row 0 is that element.
    ''' </summary>
    Private Shared Function Valore(ByVal dgv As DataGridView, ByVal intCampo As Integer) As Double
        Return CDbl(Dialogs.Cella(dgv, 0, intCampo).Value)
    End Function

    ' Window 201 (copied as 9201), 80 x 140 cm, frame given as glass area 0.72 m2 and edge 3.6 m, Uf 1.4, panes 4 + 4 mm
    ' (lambda 1.0), cavity 0.173, psi 0.06 (EN ISO 10077-1): Ug = 1 / (0.13 + 2 x 0.004 + 0.173 + 0.04)
    ' = 2.849, Uw = (0.72 x 2.849 + 0.40 x 1.4 + 3.6 x 0.06) / 1.12 = 2.52; the row shows what is saved.
    <Fact>
    Public Sub Finestra_ShowsAndSavesTheGlassAreaAndUwOfItsTools()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.CopiaInUtente(eArcDB.Finestre, 2, 201)
        ' adblRiga collects glass area, Uw and Ug, read from the row before the window closes.
        Dim adblRiga(2) As Double
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi
                                                       Dialogs.WhenShown(Of EcArch.frmTelaioFinestra)(Sub(d)
                                                                                                          ' TextD sets the numeric value of these fields,
                                                                                                          ' giving the glass area and edge length directly to
                                                                                                          ' the frame dialog.
                                                                                                          d.txtAgf_i.TextD = 0.72
                                                                                                          d.txtLgf_i.TextD = 3.6
                                                                                                          Dialogs.Click(d, "cmdOK")
                                                                                                      End Sub)
                                                       ' The glass-area cell's command opens the frame
                                                       ' dialog queued above. The transmittance dialog's
                                                       ' handler is registered only after that command
                                                       ' returns, so each handler meets its own dialog.
                                                       Dialogs.Comando(dgv, 0, eArcFinestreTi.dblAreaVetro)
                                                       Dialogs.WhenShown(Of EcArch.frmTrasmFinestra)(Sub(d)
                                                                                                         ' Known values are turned off, so Ug and Uw are
                                                                                                         ' computed from the panes, cavity and psi typed
                                                                                                         ' next.
                                                                                                         d.chkNoti.Checked = False
                                                                                                         d.txtUf_i.TextD = 1.4
                                                                                                         d.optDoppio_i.Checked = True
                                                                                                         d.txtSp1_i.TextD = 4
                                                                                                         d.txtSp2_i.TextD = 4
                                                                                                         d.txtLambda1_i.TextD = 1.0
                                                                                                         d.txtLambda2_i.TextD = 1.0
                                                                                                         d.txtRsInt12_i.TextD = 0.173
                                                                                                         d.txtUdist_i.TextD = 0.06
                                                                                                         Dialogs.Click(d, "cmdOK")
                                                                                                     End Sub)
                                                       Dialogs.Comando(dgv, 0, eArcFinestreTi.dblUw)
                                                       ' The values are read from the row while the window
                                                       ' is open, to be compared afterwards with what is
                                                       ' stored.
                                                       adblRiga = {Valore(dgv, eArcFinestreTi.dblAreaVetro), Valore(dgv, eArcFinestreTi.dblUw), Valore(dgv, eArcFinestreTi.dblUg)}
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Finestre}, New String() {""}, New String() {""}, eArcType.US)
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Finestre, eArcTable.Elementi, eArcType.US, "@0@=9201", ""))
        Dim adblSalvati() As Double = {CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcFinestreTi.dblAreaVetro))), CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcFinestreTi.dblUw))), CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcFinestreTi.dblUg)))}
        ' Group 9 is removed before the assertions, so the cleanup runs whatever they find.
        EcArch.modArchivi.RemoveDato(eArcDB.Finestre, eArcTable.Gruppi, 9)
        Assert.Equal(0.72, adblRiga(0), 3)
        Assert.Equal(2.52, adblRiga(1), 2)
        Assert.Equal(2.849, adblRiga(2), 3)
        ' Exact equality means the row must show the very values stored, not a rounding of them.
        Assert.Equal(adblRiga, adblSalvati)
    End Sub

    ' A wall of 200 mm (lambda 2.0), 50 mm (0.04) and 10 mm (0.5): its middle layer set to 100 mm gives
    ' U = 1 / (0.13 + 0.1 + 2.5 + 0.02 + 0.04) = 0.358 and 310 mm, in the dialog, the row and the archive.
    <Fact>
    Public Sub Stratigrafia_RecomputesUWhenALayerChanges()
        Assert.NotNull(TestData.RunFolder)
        ' Copied without a target group, the structure lands as 9101 in group 9, the key that the
        ' layers below and the later filter use.
        Dialogs.CopiaInUtente(eArcDB.Strutture, 1, 101)
        Dim astrStrati(,) As Object = {{200, 2.0}, {50, 0.04}, {10, 0.5}}
        For i As Integer = 0 To 2
            ' Each layer is tied to element 9101 through field 0 and ordered by field 1, with its
            ' thickness in field 4 and lambda in field 5.
            Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Strutture, eArcTable.Dettagli, New Hashtable From {{-1, 9100 + i}, {0, 9101}, {1, i + 1}, {2, "e30" & i}, {3, "Strato " & i}, _
                                                                                                                {4, astrStrati(i, 0)}, {5, astrStrati(i, 1)}, {15, "P02"}, {16, 3}}))
        Next
        Dim adblDialogo(1) As Double, adblRiga(1) As Double
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi
                                                       Dialogs.WhenShown(Of EcArch.frmStratigrafia)(Sub(d)
                                                                                                        Dim grd As DataGridView = DirectCast(d.Controls.Find("grdStrati", True).First(), DataGridView)
                                                                                                        ' The middle layer is edited through BeginEdit, the
                                                                                                        ' editing control and EndEdit, as a user's edit
                                                                                                        ' would be, rather than by setting the cell's value.
                                                                                                        grd.CurrentCell = grd.Rows(1).Cells("colSpessore")
                                                                                                        grd.BeginEdit(True)
                                                                                                        grd.EditingControl.Text = "100"
                                                                                                        grd.EndEdit()
                                                                                                        ' Transmittanza and Spessore are read before OK,
                                                                                                        ' while the dialog still holds the recomputed
                                                                                                        ' values.
                                                                                                        adblDialogo = {d.Trasmittanza, d.Spessore}
                                                                                                        Dialogs.Click(d, "OK_Button")
                                                                                                    End Sub)
                                                       ' The thickness cell's command opens the layers
                                                       ' dialog. After it closes, U and thickness are read
                                                       ' from row 0.
                                                       Dialogs.Comando(dgv, 0, eArcStrutTi.Spessore)
                                                       adblRiga = {Valore(dgv, eArcStrutTi.UPotenza), Valore(dgv, eArcStrutTi.Spessore)}
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Strutture}, New String() {""}, New String() {""}, eArcType.US)
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Strutture, eArcTable.Elementi, eArcType.US, "@0@=9101", ""))
        Dim adblSalvati() As Double = {CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcStrutTi.UPotenza))), CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcStrutTi.Spessore)))}
        EcArch.modArchivi.RemoveDato(eArcDB.Strutture, eArcTable.Gruppi, 9)
        ' The same two checks run on the dialog's values, the row's values and the stored values.
        ' The thickness is 200 + 100 + 10 = 310 mm.
        For Each adblValori As Double() In {adblDialogo, adblRiga, adblSalvati}
            Assert.Equal(0.358, adblValori(0), 3)
            Assert.Equal(310.0, adblValori(1), 1)
        Next
    End Sub

    ' A radiator's rooms and other-room text, chosen in its details dialog, land in their own fields.
    <Fact>
    Public Sub DettagliElemento_SavesTheRoomsAndTheOtherRoomOfARadiator()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliElemento)(Sub(d)
                                                                                                            ' The rooms dialog opens from the button inside
                                                                                                            ' txtAmbienti, so its handler is registered inside
                                                                                                            ' the element dialog's handler, before that click.
                                                                                                            Dialogs.WhenShown(Of EcArch.frmAmbienti)(Sub(a)
                                                                                                                                                         ' Only the first room is checked; its code is what
                                                                                                                                                         ' the Ambienti field must hold afterwards.
                                                                                                                                                         a.clbAmbienti.SetItemChecked(0, True)
                                                                                                                                                         a.uecAltro.Text = "Sottotetto"
                                                                                                                                                         Dialogs.Click(a, "cmdOK")
                                                                                                                                                     End Sub)
                                                                                                            d.txtAmbienti.Controls.OfType(Of Button)().First().PerformClick()
                                                                                                            Dialogs.Click(d, "cmdOK")
                                                                                                        End Sub)
                                                       ' Element 101 is chosen and its details opened,
                                                       ' which edits an existing element rather than
                                                       ' creating one.
                                                       Dialogs.ScegliRiga(f, "dgvElementi", "101")
                                                       Dialogs.Premi(f.btnDettagliElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.US)
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@0@=101", ""))
        ' Ambienti stores the code of the checked room, and both sides are compared as integers.
        Assert.Equal(CInt(EcArch.eCodAmbienti.CentraleTermica), CInt(EcArch.modArchivi.CurrentRecord(CInt(eArcRadiatTi.Ambienti))))
        Assert.Equal("Sottotetto", EcArch.modArchivi.CurrentRecord(CInt(eArcRadiatTi.AltroAmbiente)))
    End Sub

End Class

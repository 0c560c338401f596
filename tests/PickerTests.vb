Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Valvano.EcDitte

''' <summary>
''' The pickers a host calls (clsEcArch / modArchivi), each answered as a user would: inputs entered,
''' a row chosen, OK pressed; each test checks what the entry point hands back. Then the dialogs of
''' the archive window whose answer a job saves or prints.
''' </summary>
Public Class PickerTests

    <Fact>
    Public Sub ScegliPompa_GivesTheChosenPump()
        ' Reading RunFolder builds the per-process copy of the data folder on first use and points
        ' the ECARCH_* environment variables and EcArch.ini at it. Each test reads it before its
        ' first EcArch call, so no call reaches the build's own data folder.
        Assert.NotNull(TestData.RunFolder)
        ' The handler is registered before the entry point is called because the picker is modal.
        ' The call below does not return until the handler has pressed OK or Cancel, so the answer
        ' has to be arranged first.
        Dialogs.WhenShown(Of EcArch.frmSceltaPompaBase)(Sub(f)
                                                            ' The row is found by the text of its code column
                                                            ' rather than by its position, so the grid's order
                                                            ' does not matter. The code 102 picked here is the
                                                            ' value the ByRef argument must bring back.
                                                            Dialogs.ScegliRiga(f, "dgvPompe", "102", "colCodice")
                                                            Dialogs.Click(f, "cmdOK")
                                                        End Sub)
        Dim intPompa As Integer
        ' The chosen pump comes back through the ByRef argument intPompa, and the test expects 0
        ' as the return value after OK. The duty 720 and 1000 must list pump 102, or the row could
        ' not be picked.
        Assert.Equal(0, New EcArch.clsEcArch().ScegliPompa(0, eArcType.EC, 720, 1000, intPompa))
        Assert.Equal(102, intPompa)
    End Sub

    ' 3000 kg/h at 5000 daPa: of the three-speed pumps only the TV 32-80's speed 3 serves it, 8000 - 0.000222 *
    ' 3000^2 = 6002 daPa (TV 25-50 has no curve to 3000 kg/h, TV 32-70 gives 3886); the electronic AE 25-40 and
    ' AE 25-60 are taken to deliver the head asked.
    <Fact>
    Public Sub ScegliPompa_ListsOnlyThePumpsThatServeTheDuty()
        Assert.NotNull(TestData.RunFolder)
        Dim lstPompe As New List(Of String)
        ' The rows are copied out inside the handler, while the dialog is still open. Each entry
        ' joins the model cell and the result cell with one space, which is the form the expected
        ' strings below use.
        Dialogs.WhenShown(Of EcArch.frmSceltaPompaBase)(Sub(f)
                                                            lstPompe.AddRange(f.dgvPompe.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0} {1}", r.Cells("colModello").Value, r.Cells("colEsito").Value)))
                                                            ' Cancel closes the picker without a choice. Only
                                                            ' the rows it listed are checked here.
                                                            Dialogs.Click(f, "cmdAnnulla")
                                                        End Sub)
        ' The literal 0 in the pump argument means any code handed back is discarded. The duty of
        ' 3000 and 5000 is the one worked out in the comment above.
        Call New EcArch.clsEcArch().ScegliPompa(0, eArcType.EC, 3000, 5000, 0)
        ' Assert.Equal compares the array with the list item by item and in order. The grid's
        ' order, the number of rows and the two-decimal text of the result cell are therefore all
        ' part of the check.
        Assert.Equal({"AE 25-40 Elettronica - 5000.00", "AE 25-60 Elettronica - 5000.00", "TV 32-80 3 - 6002.00"}, lstPompe)
    End Sub

    <Fact>
    Public Sub ScegliPompaExEx_SelectsThePumpChosenForBothCircuits()
        Assert.NotNull(TestData.RunFolder)
        ' The two-circuit entry point shows frmSceltaPompa, so the handler is registered for that
        ' type and not for the single-duty picker's form.
        Dialogs.WhenShown(Of EcArch.frmSceltaPompa)(Sub(f)
                                                        Dialogs.ScegliRiga(f, "dgvPompe", "101", "colCodice")
                                                        Dialogs.Click(f, "cmdOK")
                                                    End Sub)
        ' Unfavourable circuit 12 kg/min at 0.2 bar, favourable 9.6 kg/min at 0.16 bar.
        Dim dblDatiCurve(,) As Double = {{0, 12, 0.2, 0, 0, 0}, {0, 9.6, 0.16, 0, 0, 0}}
        ' ScegliPompaExEx returns a Long, hence the 0L. Nothing is passed as the first argument,
        ' and the two rows of dblDatiCurve carry the two circuits.
        Assert.Equal(0L, EcArch.modArchivi.ScegliPompaExEx(Nothing, eArcType.EC, dblDatiCurve))
        ' No pump code is handed back through the arguments here. The choice is read instead from
        ' the current pump record through a new clsEcArch. Any instance sees the record the picker
        ' left current, because EcArch keeps its open archives in shared state.
        Assert.Equal(101, Convert.ToInt32(New EcArch.clsEcArch().GetCurrentRecordValue(eArcPompeTi.Chiave)))
    End Sub

    ' Searched in both archives, the host is also told which one the chosen model belongs to.
    <Fact>
    Public Sub ScegliGeneratore_GivesTheChosenModelAndItsArchive()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaGeneratore)(Sub(f)
                                                             ' Picking by model name gives code 201, which is
                                                             ' checked below together with the archive the model
                                                             ' belongs to.
                                                             Dialogs.ScegliRiga(f, "dgvElementi", "Gamma B 70", "colModello")
                                                             Dialogs.Click(f, "cmdOK")
                                                         End Sub)
        ' intArc starts as None, so the later check proves the picker wrote the archive of the
        ' chosen model rather than leaving the value that was passed in.
        Dim intArc As Integer = eArcType.None
        Dim intGen As Integer
        ' intArc and intGen are both filled by reference. The remaining numbers only shape the
        ' list, and Gamma B 70 must be among its rows for the pick to succeed.
        Assert.Equal(0, New EcArch.clsEcArch().ScegliGeneratore(0, intArc, intGen, 30, 1300, 1000, 1))
        Assert.Equal(201, intGen)
        ' eArcType.EC is converted with CInt so that both arguments of Assert.Equal are Integers,
        ' matching intArc.
        Assert.Equal(CInt(eArcType.EC), intArc)
    End Sub

    ''' <summary>
    ''' The same pattern applies to chillers: a model is picked by name, and its code comes back
    ''' through the third argument.
    ''' </summary>
    <Fact>
    Public Sub ScegliRefrigeratore_GivesTheChosenModel()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaRefrigeratore)(Sub(f)
                                                                Dialogs.ScegliRiga(f, "dgvElementi", "WW 90", "colModello")
                                                                Dialogs.Click(f, "cmdOK")
                                                            End Sub)
        Dim intRefr As Integer
        ' Model WW 90 is picked by name, and its code 202 must come back in intRefr.
        Assert.Equal(0, New EcArch.clsEcArch().ScegliRefrigeratore(0, eArcType.EC, intRefr, 45, 7700, 2000))
        Assert.Equal(202, intRefr)
    End Sub

    ''' <summary>
    ''' The heat pump picker hands back two values: the model and the cold-source temperature set in
    ''' the dialog.
    ''' </summary>
    <Fact>
    Public Sub ScegliPompaCalore_GivesTheChosenModelAndColdSourceTemperature()
        Assert.NotNull(TestData.RunFolder)
        Dim lstModelli As New List(Of String)
        Dialogs.WhenShown(Of EcArch.frmSceltaPompaCalore)(Sub(f)
                                                              ' The temperature is changed before the grid is
                                                              ' read, so the list captured next is the one
                                                              ' recomputed for 2 C. The same value is what the
                                                              ' ByRef temperature argument must return.
                                                              f.nudTempSorgFredda.Value = 2
                                                              ' The model names are captured before a row is
                                                              ' chosen. At that point the grid shows every model
                                                              ' that serves the duty at the new temperature.
                                                              lstModelli.AddRange(f.dgvElementi.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells("colModello").Value)))
                                                              Dialogs.ScegliRiga(f, "dgvElementi", "HP 12", "colModello")
                                                              Dialogs.Click(f, "cmdOK")
                                                          End Sub)
        Dim intPdc As Integer
        ' The starting value 7 differs from the 2 set in the dialog. This shows that the argument
        ' is overwritten with the dialog's temperature rather than kept.
        Dim intTempFredda As Integer = 7
        ' The value 9 is the heating output asked, the figure the HP 08 falls short of at 2 C. The
        ' remaining numbers are further duty data that this test does not vary.
        Assert.Equal(0, New EcArch.clsEcArch().ScegliPompaCalore(0, eArcType.EC, intPdc, intTempFredda, EcArch.modConstants.ePompeCaloreServizio.eRiscaldamento, 9, 1500, 2000, 35, 1))
        Assert.Equal(102, intPdc)
        Assert.Equal(2, intTempFredda)
        ' At 2 C the HP 08 gives 6.97 kW, less than the 9 kW asked.
        Assert.DoesNotContain("HP 08", lstModelli)
    End Sub

    ''' <summary>
    ''' The insulation picker returns both the code of the chosen thickness and its value.
    ''' </summary>
    <Fact>
    Public Sub SelezioneSpessIsol_GivesTheChosenThickness()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSpessoreIsolanti)(Sub(f)
                                                             ' Items.IndexOf compares items with Equals, so the
                                                             ' Double 13.0 matches only an item stored as a
                                                             ' Double of that value. With no match the index is
                                                             ' -1, which leaves the ListBox with nothing selected
                                                             ' when OK is pressed.
                                                             f.lstSpessori.SelectedIndex = f.lstSpessori.Items.IndexOf(13.0)
                                                             Dialogs.Click(f, "cmdOK")
                                                         End Sub)
        Dim intCodSpess As Integer
        Dim dblSpess As Double
        ' Component 101 is the one whose thicknesses are listed. Code 2 and 13 mm must come back
        ' through the two ByRef arguments.
        Assert.Equal(0, New EcArch.clsEcArch().SelezioneSpessIsol(0, eArcType.EC, 101, intCodSpess, dblSpess))
        Assert.Equal(2, intCodSpess)
        Assert.Equal(13.0, dblSpess)
    End Sub

    ''' <summary>
    ''' This picker only shows the picture of a component; the test reads what the form displays
    ''' instead of a returned value.
    ''' </summary>
    <Fact>
    Public Sub MostraImmagineComponente_ShowsTheSeriesPicture()
        ' The Aria radiators (group 1 of maker 1) name Aria.png, which the data folder ships in EC_IMG\1.
        Assert.NotNull(TestData.RunFolder)
        Dim blnImmagine As Boolean
        Dim strNome As String = ""
        Dialogs.WhenShown(Of EcArch.frmIMG)(Sub(f)
                                                ' The picture and its name are read while the form
                                                ' is still open, because after OK the test holds no
                                                ' reference to the form.
                                                blnImmagine = f.picIMG.Image IsNot Nothing
                                                strNome = f.uecIMGName.Text
                                                Dialogs.Click(f, "cmdOK")
                                            End Sub)
        ' The component is named by archive, database and code, here radiator 101. The existing
        ' comment explains why its picture is Aria.png.
        Assert.Equal(0, New EcArch.clsEcArch().MostraImmagineComponente(0, eArcType.EC, eArcDB.Radiatori, 101))
        Assert.Equal("Aria.png", strNome)
        Assert.True(blnImmagine)
    End Sub

    ''' <summary>
    ''' The Kv calculator hands back the flow and pressure drop typed in the dialog, together with
    ''' the Kv computed from them.
    ''' </summary>
    <Fact>
    Public Sub CalcolaKv_GivesTheKvOfFlowAndPressureDrop()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmK)(Sub(f)
                                              ' The inputs are typed as text, and Calcola is
                                              ' pressed before OK, so the values handed back are
                                              ' the ones the dialog computed from these fields.
                                              f.txtPortata.Text = "1000"
                                              f.txtDP.Text = "1000"
                                              Dialogs.Click(f, "cmdCalcola")
                                              Dialogs.Click(f, "cmdOK")
                                          End Sub)
        Dim dblPortata, dblDp, dblKv As Double
        ' Flow, pressure drop and Kv all come back through the ByRef arguments, and the test
        ' expects 0 as the return value.
        Assert.Equal(0, New EcArch.clsEcArch().CalcolaKv(0, dblPortata, dblDp, dblKv, 0))
        ' 1000 kg/h = 1 m3/h of water, 1000 daPa = 0.1 bar: Kv = 1 / sqrt(0.1) = 3.162 m3/h.
        Assert.Equal(3.162, dblKv, 3)
        ' Exact equality is safe here because 1000 parses to an exactly representable Double.
        Assert.Equal(1000.0, dblPortata)
        Assert.Equal(1000.0, dblDp)
    End Sub

    ''' <summary>
    ''' The valve dialog computes a Kv and a setting position from flow and pressure drop. The test
    ''' reads both from the form rather than from the entry point's arguments.
    ''' </summary>
    <Fact>
    Public Sub OpenRegolazioneValv_ShowsThePositionForFlowAndPressureDrop()
        Assert.NotNull(TestData.RunFolder)
        Dim dblKv As Double
        Dim strPosizione As String = ""
        Dialogs.WhenShown(Of EcArch.frmRegolazioneValv)(Sub(f)
                                                            f.txtG.Text = "375"
                                                            f.txtDp.Text = "2500"
                                                            Dialogs.Click(f, "cmdCalcola")
                                                            ' KvRegol and PosRegol are read after Calcola and
                                                            ' before OK, so they hold the dialog's own result
                                                            ' for 375 kg/h and 2500 daPa.
                                                            dblKv = f.KvRegol
                                                            strPosizione = f.PosRegol
                                                            Dialogs.Click(f, "cmdOK")
                                                        End Sub)
        ' The call opens valve 101 of the library archive. The zeros and the empty string fill the
        ' remaining arguments, which this test does not check.
        Assert.Equal(0, New EcArch.clsEcArch().OpenRegolazioneValv(0, eArcType.EC, 101, 0, 0, 0, 0, 0, ""))
        ' 375 kg/h at 0.25 bar: Kv 0.75, between setting 1 (Kv 0.45) and 2 (Kv 1.05) of the BIL 15.
        Assert.Equal(0.75, dblKv, 3)
        ' Kv 0.75 lies at (0.75 - 0.45) / (1.05 - 0.45) = 0.5 of the way from setting 1 to setting
        ' 2, hence 1.50. The expected text is built with String.Format, so its decimal separator
        ' follows the current culture.
        Assert.Equal(String.Format("{0:F2}", 1.5), strPosizione)
    End Sub

    ' The dialogs that the archive window's commands open, where the job rests on what they hand back.

    ' The print dialog's group range: only the groups in those rows of the grid reach the report.
    <Fact>
    Public Sub StampaDati_PrintsTheGroupsChosenInTheDialog()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       ' The print dialog's handler is registered inside
                                                       ' the window's handler, just before the button that
                                                       ' opens it. It therefore waits for a dialog raised
                                                       ' from within the archive window that is already
                                                       ' open.
                                                       Dialogs.WhenShown(Of EcArch.frmStampa)(Sub(d)
                                                                                                  ' Choosing the range option and setting both bounds
                                                                                                  ' to 2 limits the report to the single grid row 2.
                                                                                                  d.optIntervallo.Checked = True
                                                                                                  d.nudDa.Value = 2
                                                                                                  d.nudA.Value = 2
                                                                                                  Dialogs.Click(d, "cmdOK")
                                                                                              End Sub)
                                                       Dialogs.Premi(f.btnStampa)
                                                       ' The report opens in windows titled with the .rtf
                                                       ' file name, and these are closed before exit.
                                                       ' ToList takes a copy first, because closing a form
                                                       ' changes Application.OpenForms while it is being
                                                       ' enumerated.
                                                       For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text.EndsWith(".rtf")).ToList()
                                                           frm.Close()
                                                       Next
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        ' CreateObject reaches clsEcArch through COM, as a host would, and Gestione is called late
        ' bound. It opens the archive window on the radiators and returns only after the handler
        ' above presses exit, so the report exists by the next line.
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Radiatori}, New String() {""}, New String() {""}, eArcType.EC)
        ' The grid lists the steel series first: row 2 is the aluminium one.
        Dim strRtf As String = File.ReadAllText(Path.Combine(TestData.RunFolder, "EcArchDitte", "EC_ARCH", "rpt", "Radiatori.rtf"))
        ' Both series are checked, one present and one absent. The test fails if the range is
        ' ignored and also if the wrong row is printed.
        Assert.Contains("serie Aria", strRtf)
        Assert.DoesNotContain("serie Tubo", strRtf)
    End Sub

    ' A ceiling panel of the user archive: the output edited in the dialog is saved with the element.
    <Fact>
    Public Sub ResaPannSoffitto_SavesTheOutputEditedInTheDialog()
        Assert.NotNull(TestData.RunFolder)
        ' The library groups are filtered so that CurrentRecord holds one to use as a template.
        ' Clone copies it into a separate Hashtable, so the edits that follow do not touch the
        ' shared record.
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.PannSoffitto, eArcTable.Gruppi, eArcType.EC, "", ""))
        Dim objGruppo As Hashtable = DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)
        objGruppo(-1) = 1
        ' InsertDato takes no archive type, yet the group and element are found later under
        ' eArcType.US, the user archive.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.PannSoffitto, eArcTable.Gruppi, objGruppo))
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.PannSoffitto, eArcTable.Elementi, eArcType.EC, "", ""))
        ' A clone of a library element is inserted as it is, which is why the check below finds
        ' code 101 in the user archive.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.PannSoffitto, eArcTable.Elementi, DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)))
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmResaPannSoffitto)(Sub(d)
                                                                                                            ' Row 3, column 1 of the output grid is set to 65,
                                                                                                            ' while Resa2Risc is left alone. The check therefore
                                                                                                            ' shows that only the edited value changed.
                                                                                                            d.dgvResa.Rows(3).Cells(1).Value = 65.0
                                                                                                            Dialogs.Click(d, "cmdOK")
                                                                                                        End Sub)
                                                       ' The element grid belongs to frmPrincipal, which is
                                                       ' found among the open forms rather than through f.
                                                       ' The command of row 0's model cell opens the output
                                                       ' dialog registered just above.
                                                       Dialogs.Comando(Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi, 0, eArcPannSoffittoTi.Modello)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        ' Opening the window on the user archive is what runs the handlers. Once it returns, the
        ' stored record is read back through modArchivi.
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.PannSoffitto}, New String() {""}, New String() {""}, eArcType.US)
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.PannSoffitto, eArcTable.Elementi, eArcType.US, "@0@=101", ""))
        ' Output at point 1 in heating, 60 W/m2 in the library's panel; the others are kept.
        Assert.Equal(65.0, CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcPannSoffittoTi.Resa1Risc))))
        Assert.Equal(95.0, CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcPannSoffittoTi.Resa2Risc))))
        ' Group 1 is removed once the checks are done, because every test shares the one run
        ' folder.
        EcArch.modArchivi.RemoveDato(eArcDB.PannSoffitto, eArcTable.Gruppi, 1)
    End Sub

    ' A wall of the user archive given as known data in the layers dialog, opened from its thickness
    ' cell: the thickness lands in that cell and stays saved, and a later save of the row keeps it
    ' without layers.
    <Fact>
    Public Sub Stratigrafia_SavesTheKnownDataOfTheDialog()
        Assert.NotNull(TestData.RunFolder)
        ' Library structure 101 of group 1 is copied into the user archive. The filter on 8101 and
        ' the removal of group 8 below show that it lands in group 8 with code 8101.
        Dialogs.CopiaInUtente(eArcDB.Strutture, 1, 101, 8)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmStratigrafia)(Sub(d)
                                                                                                        ' The known-data option takes thickness and
                                                                                                        ' transmittance as typed. That is why
                                                                                                        ' ConStratigrafia is expected to be 0 afterwards.
                                                                                                        d.rdbDati.Checked = True
                                                                                                        d.uecDatiSpessore.Text = "300"
                                                                                                        d.uecTrasmittanza.Text = "0.5"
                                                                                                        Dialogs.Click(d, "OK_Button")
                                                                                                    End Sub)
                                                       ' Group 8 is selected first, so that row 0 of the
                                                       ' element grid is the copied structure.
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "8")
                                                       Dim dgv As DataGridView = Application.OpenForms.OfType(Of EcArch.frmPrincipal)().First().dgvElementi
                                                       Dialogs.Comando(dgv, 0, eArcStrutTi.Spessore)
                                                       ' The description is edited only after the dialog
                                                       ' has closed. This forces a second save of the same
                                                       ' row, which is what the checks below cover.
                                                       Dialogs.Cella(dgv, 0, eArcStrutTi.Descrizione).Value = "Parete a dati noti"
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Strutture}, New String() {""}, New String() {""}, eArcType.US)
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Strutture, eArcTable.Elementi, eArcType.US, "@0@=8101", ""))
        Assert.Equal(300.0, CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcStrutTi.Spessore))))
        Assert.Equal(0.5, CDbl(EcArch.modArchivi.CurrentRecord(CInt(eArcStrutTi.UPotenza))))
        Assert.Equal(0, CInt(EcArch.modArchivi.CurrentRecord(CInt(eArcStrutTi.ConStratigrafia))))
        ' The element is removed first, then its group, returning the user archive to how the next
        ' tests expect it.
        EcArch.modArchivi.RemoveDato(eArcDB.Strutture, eArcTable.Elementi, 8101)
        EcArch.modArchivi.RemoveDato(eArcDB.Strutture, eArcTable.Gruppi, 8)
    End Sub

    ' A firm typed in the details dialog of the firms' window is added to the user archive.
    <Fact>
    Public Sub CreaDitta_AddsTheFirmTypedInTheDialog()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       Dialogs.WhenShown(Of EcArch.frmDettagliDitta)(Sub(d)
                                                                                                         ' Row 0 of the details grid is the firm's name and
                                                                                                         ' row 3 its town. These are the two fields the
                                                                                                         ' checks below read back.
                                                                                                         d.dgvDati.Rows(0).Cells(1).Value = "Ditta di prova nuova"
                                                                                                         d.dgvDati.Rows(3).Cells(1).Value = "Verona"
                                                                                                         Dialogs.Click(d, "cmdOK")
                                                                                                     End Sub)
                                                       ' With the firms' archive open, the create button
                                                       ' opens the details dialog whose handler is
                                                       ' registered just above.
                                                       Dialogs.Premi(f.btnCreaElemento)
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Ditte}, New String() {""}, New String() {""}, eArcType.US)
        ' The firm is found by the name typed in row 0, and its town must be the one typed in row
        ' 3.
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Ditte, eArcTable.Gruppi, eArcType.US, "@1@ = 'Ditta di prova nuova'", ""))
        Assert.Equal("Verona", EcArch.modArchivi.CurrentRecord(CInt(eArcDittaTg.Comune)))
    End Sub

    ' A firm deleted in the firms' window, the question answered Yes, takes its groups and their
    ' elements with it (the archive's integrity rules): a firm added later under the same code
    ' starts with none, and a group made for it under the same page, with no elements.
    <Fact>
    Public Sub EliminaDitta_DeletesTheFirmItsGroupsAndTheirElements()
        Assert.NotNull(TestData.RunFolder)
        ' Firm 50 is inserted directly with only its code and name.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Ditte, eArcTable.Gruppi, New Hashtable From {{0, 50}, {1, "Ditta da eliminare"}}))
        ' A library radiator group serves as the template. Its clone gets 50 in entries 0 and -1
        ' and is stored as the group under firm 50.
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.EC, "@0@=1", ""))
        Dim objGruppo As Hashtable = DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)
        objGruppo(0) = 50
        objGruppo(-1) = 50
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Gruppi, objGruppo))
        Assert.True(EcArch.modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.EC, "@0@=101", ""))
        Dim objElemento As Hashtable = DirectCast(EcArch.modArchivi.CurrentRecord.Clone(), Hashtable)
        ' Element 5001, a clone of library radiator 101, is put on page 50, the page that the
        ' final check searches for leftover elements.
        objElemento(0) = 5001
        objElemento(CInt(eArcRadiatTi.Pagina)) = 50
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, objElemento))
        Dim lstMessaggi As List(Of String) = Nothing
        Dialogs.WhenShown(Of EcArch.frmArchiviNew)(Sub(f)
                                                       ' Row 50 of the firms' grid is the firm inserted
                                                       ' above.
                                                       Dialogs.ScegliRiga(f, "dgvGruppi", "50")
                                                       ' MessaggiDurante runs the press and returns the
                                                       ' texts of the messages shown meanwhile. The list is
                                                       ' checked only after the window has closed.
                                                       lstMessaggi = Dialogs.MessaggiDurante(Sub() Dialogs.Premi(f.btnEliminaElemento))
                                                       Dialogs.Premi(f.cmdExit)
                                                   End Sub)
        CreateObject("EcArch.clsEcArch").Gestione(0, New Integer() {eArcDB.Ditte}, New String() {""}, New String() {""}, eArcType.US)
        ' Single throws unless exactly one message was shown, and that message must name the
        ' radiator archive.
        Assert.Contains("Radiatori", lstMessaggi.Single())
        ' FiltraDati returns False when no row matches, so this shows that firm 50 itself is gone.
        Assert.False(EcArch.modArchivi.FiltraDati(eArcDB.Ditte, eArcTable.Gruppi, eArcType.US, "@0@=50", ""))
        ' A new firm is inserted under the same code 50. The filter that follows must find no
        ' radiator group left over from the deleted one.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Ditte, eArcTable.Gruppi, New Hashtable From {{0, 50}, {1, "Ditta nuova"}}))
        Assert.False(EcArch.modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.US, "@0@=50", ""))
        ' The same cloned group is inserted again. The page filter is built from
        ' eArcRadiatTi.Pagina, so it follows that field's index, and it must find no element on
        ' page 50.
        Assert.True(EcArch.modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Gruppi, objGruppo))
        Assert.False(EcArch.modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@" & eArcRadiatTi.Pagina & "@=50", ""))
        ' The radiator group 50 made for the check is removed.
        EcArch.modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Gruppi, 50)
    End Sub

End Class

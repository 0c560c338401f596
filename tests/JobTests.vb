Imports System.IO
Imports System.Windows.Forms
Imports EcArch
Imports Valvano.EcDitte

''' <summary>
''' The archive jobs a host calls without a window, through
''' clsEcArch and the public modules, on the sample archives of the run's data folder.
''' </summary>
Public Class JobTests

    ' The EC library is read and the US archive written through the SQL that the
    ' tables build from field numbers (@n@ tokens), then the row is updated and removed again.
    <Fact>
    Public Sub FiltraDati_ReadsTheLibraryAndInsertDatoWritesTheUserArchive()
        Dim strRun As String = TestData.RunFolder
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        Assert.True(objArch.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.EC, "@0@ > 102", "@2@ DESC"))
        Assert.Equal({103, 202, 201}, modArchivi.LeggiDati().Select(Function(h) CInt(h(0))).ToArray())
        Assert.Equal("Aria 800", objArch.GetCurrentRecordValue(1))

        Dim objRiga As Hashtable = DirectCast(modArchivi.CurrentRecord.Clone(), Hashtable)
        objRiga(0) = 9301
        Assert.True(modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, objRiga))
        Assert.Equal(9301, modArchivi.LastIDInserted)
        Assert.True(modArchivi.UpdateDato(eArcDB.Radiatori, eArcTable.Elementi, New Hashtable From {{2, 170.5}}, "@0@=9301"))
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@0@=9301", ""))
        Assert.Equal(170.5, CDbl(modArchivi.CurrentRecord(2)))
        Assert.Equal("Aria 800", modArchivi.CurrentRecord(1))

        Assert.True(modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Elementi, 9301))
        Assert.False(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@0@=9301", ""))
        Assert.Equal(0, modArchivi.DataCount)
    End Sub

    ' The user archive keys its elements: a second row with the same code is refused, with a message
    ' that names the failed insert.
    <Fact>
    Public Sub InsertDato_RefusesADuplicateKey()
        Dim strRun As String = TestData.RunFolder
        Dim objRiga As New Hashtable From {{0, 9302}, {1, "Doppio"}, {17, 1}}
        Assert.True(modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, objRiga))
        Dim blnSecondo As Boolean = True
        Dim lstMessaggi As List(Of String) = Dialogs.MessaggiDurante(Sub() blnSecondo = modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, New Hashtable From {{0, 9302}, {1, "Doppio 2"}, {17, 1}}))
        Assert.False(blnSecondo)
        Assert.StartsWith("Errore durante l'inserimento", Assert.Single(lstMessaggi))
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@0@=9302", ""))
        Assert.Equal("Doppio", modArchivi.CurrentRecord(1))
        modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Elementi, 9302)
    End Sub

    ' The user archive's integrity rules: an element whose group is missing is refused; a pump
    ' deleted takes its curves, and their points and coefficients, with it.
    <Fact>
    Public Sub IntegrityRules_RefuseAnOrphanAndDeleteAPumpsCurvesWithIt()
        Dim strRun As String = TestData.RunFolder
        Dim blnOrfano As Boolean = True
        Dim lstMessaggi As List(Of String) = Dialogs.MessaggiDurante(Sub() blnOrfano = modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, New Hashtable From {{0, 9901}, {1, "Orfano"}, {17, 99}}))
        Assert.False(blnOrfano)
        Assert.Contains("FOREIGN KEY", Assert.Single(lstMessaggi))
        Assert.True(modArchivi.InsertDato(eArcDB.Pompe, eArcTable.Elementi, New Hashtable From {{0, 9101}, {1, "Pompa prova"}, {CInt(eArcPompeTi.Pagina), 1}}))
        Assert.True(modArchivi.InsertDato(eArcDB.Pompe, eArcTable.Dettagli, New Hashtable From {{0, 91}, {1, 9101}}))
        Assert.True(modArchivi.InsertDato(eArcDB.Pompe, eArcTable.Archivio, New Hashtable From {{0, 91}, {1, 91}, {2, 1}}))
        Assert.True(modArchivi.InsertDato(eArcDB.Pompe, eArcTable.Coefficienti, New Hashtable From {{0, 91}, {1, 91}}))
        Assert.True(modArchivi.RemoveDato(eArcDB.Pompe, eArcTable.Elementi, 9101))
        Assert.False(modArchivi.FiltraDati(eArcDB.Pompe, eArcTable.Dettagli, eArcType.US, "@1@=9101", ""))
        Assert.False(modArchivi.FiltraDati(eArcDB.Pompe, eArcTable.Archivio, eArcType.US, "@1@=91", ""))
        Assert.False(modArchivi.FiltraDati(eArcDB.Pompe, eArcTable.Coefficienti, eArcType.US, "@1@=91", ""))
    End Sub

    ' MuoviDato moves only inside the result set; past either end it answers 1 and stays put.
    <Fact>
    Public Sub MuoviDato_StaysOnTheRecordPastTheEnds()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.EC, "", "@0@"))
        Assert.Equal(0, modArchivi.MuoviDato(4))
        Assert.Equal(1, modArchivi.MuoviDato(1))
        Assert.Equal(1, modArchivi.MuoviDato(-5))
        Assert.Equal(202, CInt(modArchivi.CurrentRecord(0)))
        ' Stepping back from the first record leaves no current record.
        Assert.Equal(0, modArchivi.MuoviDato(-4))
        modArchivi.ArretraDato()
        Assert.Null(modArchivi.CurrentRecord)
    End Sub

    ' A uses filter is written with Access INT/MOD over the bits; the connection's SQL must still
    ' select by bit (sample groups: both heating = bit 1, none cooling = bit 2).
    <Fact>
    Public Sub SqlFiltroImpieghi_SelectsGroupsByUseBit()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.EC, modArchivi.SqlFiltroImpieghi(1 Or 4, 0, eArcRadiatTg.Impiego), ""))
        Assert.Equal(2, modArchivi.DataCount)
        Assert.False(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.EC, modArchivi.SqlFiltroImpieghi(2, 0, eArcRadiatTg.Impiego), ""))
    End Sub

    ' Combo values for a host: position, stored code and text, in the order the user sees them.
    <Fact>
    Public Sub LeggiValoriCombo_GivesPositionCodeAndText()
        Dim strRun As String = TestData.RunFolder
        Dim aobjDati() As Object = Nothing
        Assert.Equal(0, modArchivi.LeggiValoriCombo(eArcDB.Bruciatori, eArcTable.Gruppi, eArcBrucTg.CombustType, aobjDati))
        Assert.Equal({"1", "3", "2", "0"}, aobjDati.Select(Function(o) DirectCast(o, String())(1)).ToArray())
        Assert.Equal("2", DirectCast(aobjDati(1), String())(0))
    End Sub

    ' The library's version read from its Versione row, the update date of each archive.
    <Fact>
    Public Sub DBVersion_ReadsTheLibraryVersion()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.AggiornaArchivi())
        Assert.Equal("26.24.05", modArchivi.DBVersion)
        Assert.Equal("2024.05", modArchivi.DBDataUpdatedDate(eArcType.EC))
        Assert.Equal("x", modArchivi.DBVersion(Path.Combine(strRun, "nessuna")))
    End Sub

    ' The firm-management enablement file is checked by its checksum: one that does not match is
    ' refused with a message and enables nothing.
    <Fact>
    Public Sub ReadSettingsDat_RefusesAFileWithAWrongChecksum()
        Dim strFile As String = Path.Combine(TestData.RunFolder, "temp", "Settings.ArcEnable")
        File.WriteAllText(strFile, "[Settings]" & vbCrLf & "BtnCount=35" & vbCrLf & "Btn6=1" & vbCrLf & "Name=2" & vbCrLf & "Check=12345" & vbCrLf)
        Dim blnLetto As Boolean = True
        Assert.Single(Dialogs.MessaggiDurante(Sub() blnLetto = modArchivi.ReadSettingsDat(strFile)))
        Assert.False(blnLetto)
        Assert.NotEqual(2, modArchivi.GestDitteID)
    End Sub

    ' The groups and elements of one firm in an archive as SpreadsheetML files.
    <Fact>
    Public Sub EsportaXML_WritesGroupsAndElementsOfAFirm()
        Dim strFolder As String = Path.Combine(TestData.RunFolder, "temp", "xml")
        Directory.CreateDirectory(strFolder)
        modStampe.EsportaXML(eArcDB.Pompe, eArcType.EC, 2, strFolder)
        Dim strGruppi As String = File.ReadAllText(Path.Combine(strFolder, "Pompe_gruppi.xml"))
        Dim strElementi As String = File.ReadAllText(Path.Combine(strFolder, "Pompe_elementi.xml"))
        Assert.Contains("Circolatori a tre velocit", strGruppi)
        Assert.DoesNotContain("Circolatori elettronici", strGruppi)
        Assert.Contains("TV 25-50", strElementi)
        Assert.DoesNotContain("AE 25-40", strElementi)
    End Sub

    ' The user archive packed to a file and unpacked again gives back what it held.
    <Fact>
    Public Sub EsportaImportaArchiviUtente_RestoreTheUserArchive()
        Dim strFile As String = Path.Combine(TestData.RunFolder, "temp", "utente.AUZ2")
        Assert.True(modArchivi.InsertDato(eArcDB.Radiatori, eArcTable.Elementi, New Hashtable From {{0, 9303}, {1, "Salvato"}, {17, 1}}))
        Assert.True(modArchivi.EsportaArchiviUtente(strFile))
        Assert.True(modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Elementi, 9303))
        Assert.True(modArchivi.ImportaArchiviUtente(strFile))
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Elementi, eArcType.US, "@0@=9303", ""))
        Assert.True(modDBManagement.CheckVersioni(eArcType.None, True))
        modArchivi.RemoveDato(eArcDB.Radiatori, eArcTable.Elementi, 9303)
    End Sub

    ' A file that is not an archive zip, chosen in the import dialog, is refused with the
    ' import error and the zip library's text; the user archive stays as it was.
    <Fact>
    Public Sub ImportaArchiviUtente_RefusesAFileThatIsNotAZip()
        Dim strFile As String = Path.Combine(TestData.RunFolder, "temp", "nonzip.AUZ2")
        File.WriteAllText(strFile, "non un archivio")
        Dim strSdf As String = Path.Combine(TestData.RunFolder, "EcArchDitte", "US_ARCH", "ECLibrary.sdf")
        Dim abytPrima() As Byte = File.ReadAllBytes(strSdf)
        Dim blnImportato As Boolean = True
        Dialogs.ScegliFile(strFile)
        Dim lstMessaggi As List(Of String) = Dialogs.MessaggiDurante(Sub() blnImportato = modArchivi.ImportaArchiviUtente())
        Assert.False(blnImportato)
        Assert.Equal("Errore durante l'importazione: Central Directory corrupt.", lstMessaggi.Last())
        Assert.Equal(abytPrima, File.ReadAllBytes(strSdf))
    End Sub

    ' The host's print call, as its first call (a domain of its own, where no archive was
    ' opened yet), writes the report of each archive passed.
    <Fact>
    Public Sub Stampa_AsTheFirstCallWritesEachArchivesReport()
        Dim strRpt As String = Path.Combine(TestData.RunFolder, "EcArchDitte", "EC_ARCH", "rpt")
        For Each strNome As String In {"Radiatori.rtf", "Pompe.rtf"}
            File.Delete(Path.Combine(strRpt, strNome))
        Next
        Dim objSetup As AppDomainSetup = AppDomain.CurrentDomain.SetupInformation
        objSetup.ApplicationBase = TestData.BinFolder
        Dim objDominio As AppDomain = AppDomain.CreateDomain("PrimaChiamata", Nothing, objSetup)
        objDominio.DoCallBack(Sub() modArchivi.Stampa({eArcDB.Radiatori, eArcDB.Pompe}, eArcType.EC))
        AppDomain.Unload(objDominio)
        Assert.Contains("Aria 800", File.ReadAllText(Path.Combine(strRpt, "Radiatori.rtf")))
        Assert.Contains("TV 25-50", File.ReadAllText(Path.Combine(strRpt, "Pompe.rtf")))
    End Sub

    ' A group heading shows the group's own model (Bocchette keep theirs on the group).
    <Fact>
    Public Sub Stampa_GroupHeadingShowsTheGroupsModel()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.InsertDato(eArcDB.Bocchette, eArcTable.Gruppi, New Hashtable From {{0, 9401}, {-1, 1}, {2, "Griglie di prova"}}))
        Assert.True(modArchivi.InsertDato(eArcDB.Bocchette, eArcTable.Elementi, New Hashtable From {{0, 9402}, {1, 9401}, {2, "Griglia 200"}}))
        modArchivi.Stampa({eArcDB.Bocchette}, eArcType.US)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text.EndsWith(".rtf")).ToList()
            frm.Close()
        Next
        modArchivi.RemoveDato(eArcDB.Bocchette, eArcTable.Elementi, 9402)
        modArchivi.RemoveDato(eArcDB.Bocchette, eArcTable.Gruppi, 9401)
        Dim strRtf As String = File.ReadAllText(Path.Combine(strRun, "EcArchDitte", "EC_ARCH", "rpt", "Bocchette e diffusori.rtf"))
        Assert.Contains("GRUPPO: Ditta utente di prova - Griglie di prova}", strRtf)
    End Sub

    ' The archive printed as an RTF report: each group with its fields, then its elements.
    <Fact>
    Public Sub StampaArchivio_WritesTheReport()
        Dim strRun As String = TestData.RunFolder
        Dim frmOwner As New Form()
        Assert.True(modArchivi.FiltraDati(eArcDB.Radiatori, eArcTable.Gruppi, eArcType.EC, "", ""))
        modStampe.StampaArchivio(eArcDB.Radiatori, eArcType.EC, modConstants.TipoStampa.Archivio, frmOwner)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Text.EndsWith(".rtf")).ToList()
            frm.Close()
        Next
        Dim strRtf As String = File.ReadAllText(Path.Combine(strRun, "EcArchDitte", "EC_ARCH", "rpt", "Radiatori.rtf"))
        Assert.StartsWith("{\rtf1", strRtf)
        Assert.Contains("Radiatori tubolari in acciaio serie Tubo", strRtf)
        Assert.Contains("Tubo 3/1000", strRtf)
        Assert.Contains("Aria 800", strRtf)
        Assert.Equal(1, (strRtf.Length - strRtf.Replace("{\rtf1", "").Length) \ "{\rtf1".Length)
    End Sub

    ' An archive without the placeholder firm -1 gets it; a missing file is reported.
    <Fact>
    Public Sub CheckDittaFittizia_AddsThePlaceholderFirm()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.AggiornaArchivi())
        Dim strCopia As String = Path.Combine(strRun, "temp", "senza_fittizia.sdf")
        File.Copy(Path.Combine(strRun, "EcArchDitte", "EC_ARCH", "ECLibrary.sdf"), strCopia, True)
        Assert.Equal("", modArchivi.CheckDittaFittizia(strCopia))
        Using objConn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strCopia)
            objConn.Open()
            Using objCmd As New Mono.Data.Sqlite.SqliteCommand("SELECT COUNT(*) FROM DITTE0 WHERE Codice = -1", objConn)
                Assert.Equal(1L, CLng(objCmd.ExecuteScalar()))
            End Using
        End Using
        Assert.StartsWith("File not found", modArchivi.CheckDittaFittizia(Path.Combine(strRun, "temp", "nessuno.sdf")))
    End Sub

    ' Numbers typed in the user's culture become SQL text and back.
    <Fact>
    Public Sub Float2SQL_ConvertsBetweenCultureAndSql()
        Dim objCultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Assert.Equal("1234.5", modUtility.Float2SQL("1.234,5"))
            Assert.Equal("1234.57", modUtility.Float2SQL("1234,567", 2))
            Assert.Equal("1234,50", modUtility.SQL2Float("1234.5", 2))
            Assert.Equal("l''acqua", modUtility.Text2SQL("l'acqua"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = objCultura
        End Try
    End Sub

    ' A firm's image copied from the library's image folder to the user archive's.
    <Fact>
    Public Sub CopiaFile_CopiesAnImageToTheUserArchive()
        Dim strRun As String = TestData.RunFolder
        Assert.True(modArchivi.AggiornaArchivi())
        Dim strOrigine As String = Path.Combine(strRun, "EcArchDitte", "EC_ARCH", "EC_IMG", "1")
        Directory.CreateDirectory(strOrigine)
        File.WriteAllText(Path.Combine(strOrigine, "scheda.png"), "immagine")
        modUtility.CopiaFile(eArcType.EC, 1, eArcType.US, 3, "scheda.png")
        Assert.Equal("immagine", File.ReadAllText(Path.Combine(strRun, "EcArchDitte", "US_ARCH", "US_IMG", "3", "scheda.png")))
    End Sub

    ' Electronic pump: the band's top is pump 101's highest curve (two coefficients, CURVE602
    ' Punti = 2) at 720 kg/h, (4200 - 0.875 * 720) 1E-4 = 0.357 bar.
    <Fact>
    Public Sub CalcolaDPPompaEx_ElectronicPumpBandTopIsItsHighestCurve()
        Dim strRun As String = TestData.RunFolder
        Dim dblCurve(,) As Double = {{0, 12, 0.2, 0, 0, 0}, {0, 12, 0.2, 0, 0, 0}}
        Dim dblW, dblDp, dblDp1, dblDp2 As Double, shtCurva, shtCurve As Short
        Assert.Equal(0L, modArchivi.CalcolaDPPompaEx(101, eArcType.EC, dblCurve, dblW, dblDp, dblDp1, dblDp2, shtCurva, shtCurve))
        Assert.Equal(0.357, dblDp1, 9)
    End Sub

    ' An action is tracked on the media server only while EcArch.ini lets the program on the web:
    ' its status comes back (200), and with CanAccessTheWeb=0 nothing is sent (-1).
    <Fact>
    Public Sub TrackActionWait_SendsOnlyWithTheWebSwitchedOn()
        Dim objServer As MediaServer = TestData.Server
        Dim strIni As String = Path.Combine(TestData.RunFolder, "EcArch.ini")
        Dim objArch As Object = CreateObject("EcArch.clsEcArch")
        Assert.Equal(200, CInt(objArch.TrackActionWait(1, "acceso")))
        Assert.Contains(objServer.Richieste, Function(r) r.StartsWith("GET /trk.php?app=") AndAlso r.Contains("&act=Video&") AndAlso r.EndsWith("&data=acceso"))
        objServer.ScriviIni(strIni, False)
        Try
            Assert.Equal(-1, CInt(objArch.TrackActionWait(1, "spento")))
        Finally
            objServer.ScriviIni(strIni, True)
        End Try
        Assert.DoesNotContain(objServer.Richieste, Function(r) r.Contains("data=spento"))
    End Sub

    ' The layer drawing of a structure without a host database holds the no-layer text it is given.
    <Fact>
    Public Sub CreaImmagineStratigrafia_DrawsTheNoLayerText()
        Dim strFile As String = Path.Combine(TestData.RunFolder, "temp", "strati.png")
        Assert.Equal(0, CInt(CreateObject("EcArch.clsEcArch").CreaImmagineStratigrafia(strFile, 300, 200, 0, False, 25.0F, 500.0F, "Nessuno strato", -1, False, "", "", "", -1)))
        Using bmp As New Drawing.Bitmap(strFile)
            Assert.Contains(Enumerable.Range(0, 300 * 200), Function(i) bmp.GetPixel(i Mod 300, i \ 300).GetBrightness() < 0.5)
        End Using
    End Sub

End Class

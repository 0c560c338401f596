Imports System.Windows.Forms
Imports Valvano.EcDitte

''' <summary>
''' The pickers a host calls (clsEcArch / modArchivi), each answered as a user would: inputs entered,
''' a row chosen, OK pressed; each test checks what the entry point hands back.
''' </summary>
Public Class PickerTests

    Private Shared Function Ctl(Of T As Control)(ByVal objForm As Form, ByVal strName As String) As T
        Return DirectCast(objForm.Controls.Find(strName, True).First(), T)
    End Function

    ''' <summary>Makes the grid row whose cell in the given column shows the value the chosen one.</summary>
    Private Shared Sub ScegliRiga(ByVal objForm As Form, ByVal strGriglia As String, ByVal strColonna As String, ByVal strValore As String)
        Dim dgv As DataGridView = Ctl(Of DataGridView)(objForm, strGriglia)
        Dim objRiga As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(strColonna).Value) = strValore)
        dgv.CurrentCell = objRiga.Cells(strColonna)
        dgv.ClearSelection()
        objRiga.Selected = True
    End Sub

    <Fact>
    Public Sub ScegliPompa_GivesTheChosenPump()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaPompaBase)(Sub(f)
                                                            ScegliRiga(f, "dgvPompe", "colCodice", "102")
                                                            Dialogs.Click(f, "cmdOK")
                                                        End Sub)
        Dim intPompa As Integer
        Assert.Equal(0, New EcArch.clsEcArch().ScegliPompa(0, eArcType.EC, 720, 1000, intPompa))
        Assert.Equal(102, intPompa)
    End Sub

    <Fact>
    Public Sub ScegliPompaExEx_SelectsThePumpChosenForBothCircuits()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaPompa)(Sub(f)
                                                        ScegliRiga(f, "dgvPompe", "colCodice", "101")
                                                        Dialogs.Click(f, "cmdOK")
                                                    End Sub)
        ' Unfavourable circuit 12 kg/min at 0.2 bar, favourable 9.6 kg/min at 0.16 bar.
        Dim dblDatiCurve(,) As Double = {{0, 12, 0.2, 0, 0, 0}, {0, 9.6, 0.16, 0, 0, 0}}
        Assert.Equal(0L, EcArch.modArchivi.ScegliPompaExEx(Nothing, eArcType.EC, dblDatiCurve))
        Assert.Equal(101, Convert.ToInt32(New EcArch.clsEcArch().GetCurrentRecordValue(eArcPompeTi.Chiave)))
    End Sub

    <Fact>
    Public Sub ScegliGeneratore_GivesTheChosenModel()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaGeneratore)(Sub(f)
                                                             ScegliRiga(f, "dgvElementi", "colModello", "Gamma B 70")
                                                             Dialogs.Click(f, "cmdOK")
                                                         End Sub)
        Dim intGen As Integer
        Assert.Equal(0, New EcArch.clsEcArch().ScegliGeneratore(0, eArcType.EC, intGen, 30, 1300, 1000, 1))
        Assert.Equal(201, intGen)
    End Sub

    <Fact>
    Public Sub ScegliRefrigeratore_GivesTheChosenModel()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmSceltaRefrigeratore)(Sub(f)
                                                                ScegliRiga(f, "dgvElementi", "colModello", "WW 90")
                                                                Dialogs.Click(f, "cmdOK")
                                                            End Sub)
        Dim intRefr As Integer
        Assert.Equal(0, New EcArch.clsEcArch().ScegliRefrigeratore(0, eArcType.EC, intRefr, 45, 7700, 2000))
        Assert.Equal(202, intRefr)
    End Sub

    <Fact>
    Public Sub ScegliPompaCalore_GivesTheChosenModelAndColdSourceTemperature()
        Assert.NotNull(TestData.RunFolder)
        Dim lstModelli As New List(Of String)
        Dialogs.WhenShown(Of EcArch.frmSceltaPompaCalore)(Sub(f)
                                                              Ctl(Of NumericUpDown)(f, "nudTempSorgFredda").Value = 2
                                                              lstModelli.AddRange(Ctl(Of DataGridView)(f, "dgvElementi").Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells("colModello").Value)))
                                                              ScegliRiga(f, "dgvElementi", "colModello", "HP 12")
                                                              Dialogs.Click(f, "cmdOK")
                                                          End Sub)
        Dim intPdc As Integer
        Dim intTempFredda As Integer = 7
        Assert.Equal(0, New EcArch.clsEcArch().ScegliPompaCalore(0, eArcType.EC, intPdc, intTempFredda, EcArch.modConstants.ePompeCaloreServizio.eRiscaldamento, 9, 1500, 2000, 35, 1))
        Assert.Equal(102, intPdc)
        Assert.Equal(2, intTempFredda)
        ' At 2 C the HP 08 gives 6.97 kW, less than the 9 kW asked.
        Assert.DoesNotContain("HP 08", lstModelli)
    End Sub

    <Fact>
    Public Sub SelezioneSpessIsol_GivesTheChosenThickness()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of Form)(Sub(f)
                                       Dim lst As ListBox = Ctl(Of ListBox)(f, "lstSpessori")
                                       lst.SelectedIndex = lst.Items.IndexOf(13.0)
                                       Dialogs.Click(f, "cmdOK")
                                   End Sub)
        Dim intCodSpess As Integer
        Dim dblSpess As Double
        Assert.Equal(0, New EcArch.clsEcArch().SelezioneSpessIsol(0, eArcType.EC, 101, intCodSpess, dblSpess))
        Assert.Equal(2, intCodSpess)
        Assert.Equal(13.0, dblSpess)
    End Sub

    <Fact>
    Public Sub MostraImmagineComponente_ShowsTheSeriesPicture()
        ' The Aria radiators (group 1 of maker 1) name Aria.png; the picture is put where the EC images are.
        Dim strCartella As String = IO.Path.Combine(TestData.RunFolder, "EcArchDitte", "EC_ARCH", "EC_IMG", "1")
        IO.Directory.CreateDirectory(strCartella)
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.Save(IO.Path.Combine(strCartella, "Aria.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim blnImmagine As Boolean
        Dim strNome As String = ""
        Dialogs.WhenShown(Of EcArch.frmIMG)(Sub(f)
                                                blnImmagine = Ctl(Of PictureBox)(f, "picIMG").Image IsNot Nothing
                                                strNome = Ctl(Of TextBox)(f, "uecIMGName").Text
                                                Dialogs.Click(f, "cmdOK")
                                            End Sub)
        Assert.Equal(0, New EcArch.clsEcArch().MostraImmagineComponente(0, eArcType.EC, eArcDB.Radiatori, 101))
        Assert.Equal("Aria.png", strNome)
        Assert.True(blnImmagine)
    End Sub

    <Fact>
    Public Sub CalcolaKv_GivesTheKvOfFlowAndPressureDrop()
        Assert.NotNull(TestData.RunFolder)
        Dialogs.WhenShown(Of EcArch.frmK)(Sub(f)
                                              Ctl(Of Control)(f, "txtPortata").Text = "1000"
                                              Ctl(Of Control)(f, "txtDP").Text = "1000"
                                              Dialogs.Click(f, "cmdCalcola")
                                              Dialogs.Click(f, "cmdOK")
                                          End Sub)
        Dim dblPortata, dblDp, dblKv As Double
        Assert.Equal(0, New EcArch.clsEcArch().CalcolaKv(0, dblPortata, dblDp, dblKv, 0))
        ' 1000 kg/h = 1 m3/h of water, 1000 daPa = 0.1 bar: Kv = 1 / sqrt(0.1) = 3.162 m3/h.
        Assert.Equal(3.162, dblKv, 3)
        Assert.Equal(1000.0, dblPortata)
        Assert.Equal(1000.0, dblDp)
    End Sub

    <Fact>
    Public Sub OpenRegolazioneValv_ShowsThePositionForFlowAndPressureDrop()
        Assert.NotNull(TestData.RunFolder)
        Dim dblKv As Double
        Dim strPosizione As String = ""
        Dialogs.WhenShown(Of EcArch.frmRegolazioneValv)(Sub(f)
                                                            Ctl(Of Control)(f, "txtG").Text = "375"
                                                            Ctl(Of Control)(f, "txtDp").Text = "2500"
                                                            Dialogs.Click(f, "cmdCalcola")
                                                            dblKv = f.KvRegol
                                                            strPosizione = f.PosRegol
                                                            Dialogs.Click(f, "cmdOK")
                                                        End Sub)
        Assert.Equal(0, New EcArch.clsEcArch().OpenRegolazioneValv(0, eArcType.EC, 101, 0, 0, 0, 0, 0, ""))
        ' 375 kg/h at 0.25 bar: Kv 0.75, between setting 1 (Kv 0.45) and 2 (Kv 1.05) of the BIL 15.
        Assert.Equal(0.75, dblKv, 3)
        Assert.Equal(String.Format("{0:F2}", 1.5), strPosizione)
    End Sub

End Class

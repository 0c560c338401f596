' Lets the caller choose a pump, heat pump, generator or chiller from the archive databases
' through modal dialogs, and reads a heat pump's COP/GUE and Pu values. Each function first calls
' ARCHIVIOInit, then for each requested archive type (EC, US, or both when None) opens the needed
' databases whose key from checkArcType is not yet in TabArchivi. Any failed open skips the dialog
' or calculation and returns 1. Records are read through SelezionaDato, FiltraDati and AvanzaDato,
' which move the shared CurrentRecord, so each read of CurrentRecord depends on the call just
' before it.
#Region "Imports"
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.modCalcoliPompeCaloreUNITS_11300

#End Region

Namespace EcArch
Partial Public Module modArchivi
#Region "Gestione Archivi Generici"

    ''' <param name="vobjECArch">Imposta il tipo di archivio da aprire (ArcNull per aprirli tutti)</param>
    Public Function ScegliPompaExEx(frmOwner As IWin32Window, ByVal vobjECArch As Valvano.EcDitte.eArcType, DatiCurve(,) As Double, _
                                    vintImpieghi As Integer, vblnImpieghiTutti As Boolean) As Long
#Region "VAR_ScegliPompaExEx"

        ' Starts at 1, which is returned unchanged when an archive fails to open or the dialog is
        ' not confirmed with OK.
        Dim lngRetVal As Long = 1
#End Region
        ' The wait cursor covers the archive opening, which can be slow the first time a database
        ' is opened.
        Cursor.Current = Cursors.WaitCursor

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ' Initialises the archive layer before TabArchivi is queried, so the checks below see its
        ' current set of open archives.
        ARCHIVIOInit(False, True)
        ' eArcType.None means both the EC and US archives are opened, so the dialog can offer
        ' items from either.
        If vobjECArch = Valvano.EcDitte.eArcType.None Or vobjECArch = Valvano.EcDitte.eArcType.EC Then
            ' checkArcType turns the archive type and database into the key used by TabArchivi,
            ' and an archive already registered there is not opened again.
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.EC, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                ' With And instead of AndAlso, ApriArchivio still runs after an earlier failure,
                ' but blnRet stays False once any open has failed.
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If vobjECArch = Valvano.EcDitte.eArcType.None Or vobjECArch = Valvano.EcDitte.eArcType.US Then
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.US, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            ' The dialog gets the archive filter plus the usage code and the flag that widens the
            ' list to every usage.
            With New frmSceltaPompa(vobjECArch, vintImpieghi, vblnImpieghiTutti)
                ' Row 0 of DatiCurve feeds the unfavourable curve and row 1 the favourable one,
                ' six values each, so the array needs at least 2 rows and 6 columns or this line
                ' throws.
                .DatiCurvaSfav = New Double() {DatiCurve(0, 0), DatiCurve(0, 1), DatiCurve(0, 2), DatiCurve(0, 3), DatiCurve(0, 4), DatiCurve(0, 5)}
                .DatiCurvaFav = New Double() {DatiCurve(1, 0), DatiCurve(1, 1), DatiCurve(1, 2), DatiCurve(1, 3), DatiCurve(1, 4), DatiCurve(1, 5)}
                If .ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                    ' The archive type comes from the dialog, not from vobjECArch, because with
                    ' None the user may have picked from either archive; the chosen code is
                    ' narrowed to Integer by CInt.
                    lngRetVal = SelezionaDato(EcDitte.eArcDB.Pompe, EcDitte.eArcTable.Elementi, .intArchiveType, CInt(.lngCodicePompaScelta))
                    ' The pump's group is selected only when the element was found (0). Otherwise
                    ' SelezionaDato's code is returned as is.
                    If lngRetVal = 0 Then
                        lngRetVal = selezionaGruppo(EcDitte.eArcDB.Pompe, creaCodTabella(EcDitte.eArcDB.Pompe), .intArchiveType)
                    End If
                    ' Returns the selection result; a cancelled dialog falls through and returns
                    ' 1.
                    Return lngRetVal
                End If
            End With
        End If

        Return lngRetVal
    End Function

    ''' <summary>
    ''' robjECArch, robjGenCode and rintTempSorgFredda are in/out: they seed the dialog and, on OK,
    ''' receive the chosen archive, generator code and cold-source temperature.
    ''' </summary>
    Public Function ScegliPompaCalore(frmOwner As IWin32Window, ByRef robjECArch As Valvano.EcDitte.eArcType, ByRef robjGenCode As Integer, _
                                ByRef rintTempSorgFredda As Integer, veServizio As ePompeCaloreServizio, _
                                vdblPotenzaRich As Double, vdblPortataRich As Double, vdblDpRich As Double, vdblTempMandata As Double, vintNumGeneratori As Integer) As Long
#Region "VAR_ScegliPompaCalore"
        Dim lngRetVal As Long = 1
#End Region
        Cursor.Current = Cursors.WaitCursor

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ARCHIVIOInit(False, True)
        If robjECArch = Valvano.EcDitte.eArcType.None Or robjECArch = Valvano.EcDitte.eArcType.EC Then
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.EC, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If robjECArch = Valvano.EcDitte.eArcType.None Or robjECArch = Valvano.EcDitte.eArcType.US Then
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.US, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(Valvano.EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            ' The dialog is filtered by the incoming archive type, and the required service,
            ' power, flow, pressure drop, supply temperature and generator count go to it as
            ' selection criteria.
            With New frmSceltaPompaCalore(robjECArch)
                .Servizio = veServizio
                .PotUtileRich = vdblPotenzaRich
                .PortataRich = vdblPortataRich
                .DpRich = vdblDpRich
                .TempMandata = vdblTempMandata
                ' The cold-source temperature is passed in and read back after OK, so a value
                ' changed in the dialog reaches the caller.
                .TempSorgFredda = rintTempSorgFredda
                .NumGeneratori = vintNumGeneratori
                ' On cancel the ByRef arguments are left exactly as the caller passed them.
                If .ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                    robjGenCode = CInt(.lngCodiceGenScelto)
                    robjECArch = .intArchiveType
                    rintTempSorgFredda = .TempSorgFredda
                    lngRetVal = 0
                End If
            End With
        End If
        Return lngRetVal
    End Function

    ''' <summary>
    ''' Builds the COP/GUE and Pu table for one heat pump and reads the cell for the given cold and
    ''' hot source temperatures. Returns 0 once the archives are open, even if no cell matched.
    ''' </summary>
    Public Function GetPompaCaloreCopGuePu(vobjECArch As EcDitte.eArcType, vobjGenCode As Integer, _
                                      vintTempSorgfredda As Integer, vintTempSorgCalda As Integer, _
                                      ByRef rdblCopGue As Double, ByRef rdblPu As Double) As Long

#Region "VAR_GetPompaCaloreCopGuePu"
        Dim lngRetVal As Long = 1
        ' Outputs are zeroed first, so any path that finds no record or no matching cell leaves 0
        ' in both.
        rdblCopGue = 0
        rdblPu = 0
#End Region

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ARCHIVIOInit(False, True)
        If vobjECArch = eArcType.None Or vobjECArch = eArcType.EC Then
            intErrnum = checkArcType(eArcType.EC, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If vobjECArch = eArcType.None Or vobjECArch = eArcType.US Then
            intErrnum = checkArcType(eArcType.US, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            Dim intCodTipo As Integer = 0
            Dim objMetodoCalcolo As ePompeCaloreMetodoCalcolo = ePompeCaloreMetodoCalcolo.eAnalitico
            Dim dblTestPu As Double = 0
            Dim dblTestCop As Double = 0
            Dim dblTestGue As Double = 0
            Dim intTestTempSorgFredda As Integer = 0
            Dim intTestTempSorgCalda As Integer = 0
            Dim dblTestPotAssorbita As Double = 0

            ' The return code of SelezionaDato is not checked; only the CurrentRecord test below
            ' decides whether the element fields are read.
            SelezionaDato(EcDitte.eArcDB.PompeCalore, EcDitte.eArcTable.Elementi, vobjECArch, vobjGenCode)
            If Not CurrentRecord Is Nothing Then
                ' Element record columns as used here: 1 type code, 58 calculation method, 9 Pu, 7
                ' COP, 8 GUE, 59 and 60 test source temperatures, 69 absorbed power.
                intCodTipo = CurrentRecord.Item(1)
                objMetodoCalcolo = CurrentRecord.Item(58)
                dblTestPu = CurrentRecord.Item(9)
                dblTestCop = CurrentRecord.Item(7)
                dblTestGue = CurrentRecord.Item(8)
                intTestTempSorgFredda = CurrentRecord.Item(59)
                intTestTempSorgCalda = CurrentRecord.Item(60)
                dblTestPotAssorbita = CurrentRecord.Item(69)
            End If

            'Caricamento dati 
            FiltraDati(EcDitte.eArcDB.PompeCalore, EcDitte.eArcTable.Gruppi, vobjECArch, _
                                  String.Format("@{0}@={1}", 0, intCodTipo), "")
            ' Reads the pump type from column 4 of the group whose column 0 equals the type code,
            ' e.g. intCodTipo 3 gives the filter "@0@=3". With no group record the variable keeps
            ' the enum's default value.
            Dim objTipoPompa As eTipoPompaCalore11300
            If Not CurrentRecord Is Nothing Then
                objTipoPompa = CurrentRecord.Item(4)
            End If

            ' Holds the reference conditions that drive the matrix calculation.
            Dim clsCondRifList As New EcBindingList(Of clsCondRif)
            If objMetodoCalcolo = ePompeCaloreMetodoCalcolo.eAnalitico Then
                ' Analytic method: every detail row whose column 1 equals the generator code
                ' becomes one reference condition, e.g. code 42 gives "@1@=42".
                FiltraDati(EcDitte.eArcDB.PompeCalore, EcDitte.eArcTable.Dettagli, vobjECArch, _
                                      String.Format("@{0}@={1}", 1, vobjGenCode), "")
                ' AvanzaDato moves CurrentRecord forward until it becomes Nothing, so no detail
                ' rows means an empty list.
                While Not CurrentRecord Is Nothing
                    Dim clsCondRif As New clsCondRif
                    ' Detail columns 2 to 5 hold Pu, COP/GUE, cold source temperature and hot
                    ' source temperature, read through checkDouble and checkInt.
                    clsCondRif.Pu = checkDouble(CurrentRecord.Item(2))
                    clsCondRif.CopeGue = checkDouble(CurrentRecord.Item(3))
                    clsCondRif.EditPotAssorbita = False
                    clsCondRif.TempSorgFredda = checkInt(CurrentRecord.Item(4))
                    clsCondRif.TempSorgCalda = checkInt(CurrentRecord.Item(5))
                    clsCondRifList.Add(clsCondRif)
                    AvanzaDato()
                End While
            Else
                ' Simplified method: a single condition built from the element's own test data.
                ' COP is used for ariaFredda pumps and GUE for every other type.
                Dim clsCondRif As New clsCondRif
                clsCondRif.Pu = dblTestPu
                If objTipoPompa = eTipoPompaCalore11300.ariaFredda Then
                    clsCondRif.CopeGue = dblTestCop
                Else
                    clsCondRif.CopeGue = dblTestGue
                End If
                clsCondRif.EditPotAssorbita = False
                clsCondRif.TempSorgFredda = intTestTempSorgFredda
                clsCondRif.TempSorgCalda = intTestTempSorgCalda
                clsCondRifList.Add(clsCondRif)
            End If

            ' initMatriceCopGuePu allocates the matrix the calculations fill; the first two
            ' indexes are temperatures and the third is 0 for COP/GUE and 1 for Pu.
            Dim dblMatrice(,,) As Double = Nothing
            initMatriceCopGuePu(dblMatrice)

            ' Pump types not listed here leave the matrix as initMatriceCopGuePu set it up.
            Select Case objTipoPompa
                Case eTipoPompaCalore11300.ariaFredda, eTipoPompaCalore11300.ariaAcqua
                    If objMetodoCalcolo = ePompeCaloreMetodoCalcolo.eAnalitico Then
                        ' Analytic and simplified calculations both also take the absorbed power
                        ' from column 69 of the element.
                        calcolaCopGuePuAnalitico(objTipoPompa, clsCondRifList, dblTestPotAssorbita, dblMatrice)
                    Else
                        ' The simplified calculation uses only the first condition.
                        If clsCondRifList.Count > 0 Then
                            calcolaCopGuePuSemplificato(objTipoPompa, clsCondRifList.Item(0), dblTestPotAssorbita, dblMatrice)
                        End If
                    End If
                Case eTipoPompaCalore11300.endotermica
                    ' Endothermic pumps use their own analytic routine, which does not take the
                    ' absorbed power.
                    calcolaCopGuePuAnalitico_endotermico(clsCondRifList, dblMatrice)
            End Select

            If Not dblMatrice Is Nothing Then
                ' Index 0 of the first dimension is a cold source at -25 and index 0 of the second
                ' is a hot source at +15. For example cold 7 gives indX 32 and hot 35 gives indY
                ' 20.
                Dim indX As Integer = vintTempSorgfredda - (-25)
                Dim indY As Integer = vintTempSorgCalda - (+15)
                ' Temperatures outside the matrix bounds leave both outputs at 0 instead of
                ' throwing.
                If indX >= 0 AndAlso indX <= dblMatrice.GetUpperBound(0) AndAlso _
                   indY >= 0 AndAlso indY <= dblMatrice.GetUpperBound(1) Then
                    rdblCopGue = dblMatrice(indX, indY, 0)
                    rdblPu = dblMatrice(indX, indY, 1)
                End If
            End If

            ' Success means only that the archives opened; a missing record or an out-of-range
            ' temperature still returns 0.
            lngRetVal = 0
        End If
        Return lngRetVal
    End Function
    ''' <summary>
    ''' Returns COP/GUE and Pu as display strings, either as ranges or as single values with two
    ''' decimals, for one heat pump.
    ''' </summary>
    Public Function GetPompaCaloreCopGuePuRange(vobjECArch As EcDitte.eArcType, vobjGenCode As Integer, _
                                     ByRef rstrCopGue As String, ByRef rstrPu As String) As Long

#Region "VAR_GetPompaCaloreCopGuePu"
        Dim lngRetVal As Long = 1
        ' Empty strings remain when the archives fail to open or the element is not found.
        rstrCopGue = ""
        rstrPu = ""
#End Region

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ARCHIVIOInit(False, True)
        If vobjECArch = eArcType.None Or vobjECArch = eArcType.EC Then
            intErrnum = checkArcType(eArcType.EC, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If vobjECArch = eArcType.None Or vobjECArch = eArcType.US Then
            intErrnum = checkArcType(eArcType.US, EcDitte.eArcDB.PompeCalore)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.PompeCalore, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            Dim intCodTipo As Integer = 0
            Dim intCopGuePuCalcNS As Integer
            Dim dblPu As Double = 0
            Dim dblCopGue As Double = 0
            Dim dblGue As Double = 0
            ' Defaults to ariaFredda, so without a group record the single-value path shows COP
            ' rather than GUE.
            Dim objTipoPompaCalore As eTipoPompaCalore11300 = eTipoPompaCalore11300.ariaFredda
            'Caricamento dati 
            SelezionaDato(eArcDB.PompeCalore, EcDitte.eArcTable.Elementi, vobjECArch, vobjGenCode)
            If Not CurrentRecord Is Nothing Then
                intCodTipo = CurrentRecord.Item(1)
                ' Column 58 is the same calculation method column read in GetPompaCaloreCopGuePu.
                ' Here the value 1 selects the range strings.
                intCopGuePuCalcNS = CurrentRecord.Item(58)
                dblPu = CurrentRecord.Item(9)
                dblCopGue = CurrentRecord.Item(7)
                dblGue = CurrentRecord.Item(8)
                ' The group lookup runs only when the element record exists, unlike
                ' GetPompaCaloreCopGuePu, which filters groups even with type code 0.
                FiltraDati(EcDitte.eArcDB.PompeCalore, EcDitte.eArcTable.Gruppi, vobjECArch, _
                           String.Format("@{0}@={1}", 0, intCodTipo), "")
                If Not CurrentRecord Is Nothing Then
                    objTipoPompaCalore = CurrentRecord.Item(4)
                End If
                ' Both range helpers get the same generator code and archive type, so both strings
                ' describe the same pump.
                If intCopGuePuCalcNS = 1 Then
                    rstrCopGue = GetPompaCaloreCOP_GUERange(vobjGenCode, vobjECArch)
                    rstrPu = GetPompaCalorePuRange(vobjGenCode, vobjECArch)
                Else
                    If objTipoPompaCalore = eTipoPompaCalore11300.ariaFredda Then
                        ' Formatting uses the current culture, so 3.456 becomes "3.46" or "3,46"
                        ' depending on the decimal separator.
                        rstrCopGue = dblCopGue.ToString("0.00")
                    Else
                        rstrCopGue = dblGue.ToString("0.00")
                    End If
                    rstrPu = dblPu.ToString("0.00")
                End If
                ' Success is reported only when the element record was found; otherwise 1 is
                ' returned with empty strings.
                lngRetVal = 0
            End If
        End If
        Return lngRetVal
    End Function

    ''' <summary>
    ''' Opens the Pompe, Generatori and Ditte archives, shows the generator selection dialog and, on
    ''' OK, writes the chosen code and archive type back through the ByRef arguments.
    ''' </summary>
    Public Function ScegliGeneratore(frmOwner As IWin32Window, ByRef vobjECArch As EcDitte.eArcType, ByRef vobjGenCode As Integer, _
                                dblPotenzaRich As Double, PortataRich As Double, DpRich As Double, _
                                NumGeneratori As Integer) As Long
#Region "VAR_ScegliGeneratore"
        Dim lngRetVal As Long = 1
#End Region
        Cursor.Current = Cursors.WaitCursor

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ARCHIVIOInit(False, True)
        ' The same open-if-missing pattern as above, with the Generatori database added to Pompe
        ' and Ditte.
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.EC Then
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Generatori)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Generatori, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.US Then
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Generatori)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Generatori, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            ' Required power, flow, pressure drop and number of generators go to the dialog as
            ' selection criteria.
            With New frmSceltaGeneratore(vobjECArch)

                .PotUtileRich = dblPotenzaRich
                .PortataRich = PortataRich
                .DpRich = DpRich
                .NumGeneratori = NumGeneratori

                If .ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                    ' The dialog's Long code is narrowed to Integer by CInt before it is written
                    ' back.
                    vobjGenCode = CInt(.lngCodiceGenScelto)
                    ' The archive type is overwritten only on OK, so a caller that passed None
                    ' learns which archive the generator came from.
                    vobjECArch = .intArchiveType
                    lngRetVal = 0
                End If
            End With
        End If
        Return lngRetVal
    End Function

    ''' <summary>
    ''' Same flow as ScegliGeneratore, but opens Refrigeratori instead of Generatori and passes no
    ''' generator count to the dialog.
    ''' </summary>
    Public Function ScegliRefrigeratore(frmOwner As IWin32Window, ByRef vobjECArch As EcDitte.eArcType, ByRef vobjGenCode As Integer, _
                                    dblPotenzaRich As Double, PortataRich As Double, DpRich As Double) As Long
#Region "VAR_ScegliRefrigeratore"
        Dim lngRetVal As Long = 1
#End Region
        Cursor.Current = Cursors.WaitCursor

#Region "Dati nel Database"
        Dim intErrnum As Integer
        Dim blnRet As Boolean = True

        ARCHIVIOInit(False, True)
        ' Pompe and Ditte are opened here too, alongside Refrigeratori, for each requested archive
        ' type.
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.EC Then
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Refrigeratori)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Refrigeratori, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.EC, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.EC, eCodFinestra.Selezione, True)
            End If
        End If
        If vobjECArch = EcDitte.eArcType.None Or vobjECArch = EcDitte.eArcType.US Then
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Pompe)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Pompe, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Refrigeratori)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Refrigeratori, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
            intErrnum = checkArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Ditte)
            If Not TabArchivi.ContainsKey(intErrnum) Then
                blnRet = blnRet And ApriArchivio(EcDitte.eArcDB.Ditte, EcDitte.eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If
#End Region

        If blnRet Then
            ' The dialog is filtered by the incoming archive type and gets the required power,
            ' flow and pressure drop.
            With New frmSceltaRefrigeratore(vobjECArch)

                .PotUtileRich = dblPotenzaRich
                .PortataRich = PortataRich
                .DpRich = DpRich

                If .ShowDialog(frmOwner) = Windows.Forms.DialogResult.OK Then
                    ' The chosen chiller code is read from lngCodiceRefrScelto and narrowed to
                    ' Integer by CInt.
                    vobjGenCode = CInt(.lngCodiceRefrScelto)
                    vobjECArch = .intArchiveType
                    lngRetVal = 0
                End If
            End With
        End If
        ' Returns 1 when the dialog was cancelled or an archive failed to open, leaving the ByRef
        ' arguments unchanged.
        Return lngRetVal
    End Function

#End Region


End Module

End Namespace

' Validates the stored archive records of one company, one archive kind per method: collettori,
' bruciatori, generatori, componenti di centrale, isolanti and pompe. Each method filters the
' group table by the company ID, walks the group rows returned by CheckGruppi, and logs header
' fields that are blank. It then refilters the element table on that group's ID and steps through
' CurrentRecord with AvanzaDato. For each element it logs empty text fields and numeric fields <=
' 0 through LogCheck, keyed by archive name, group label and record ID, and shows progress in the
' status label. FiltraDati repoints the shared CurrentRecord cursor, so the group filter is set
' before CheckGruppi and each element filter right before its While loop.
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Module modArchivi
#Region "Custom Check Dati"

#Region "Database ed."

    ''' <summary>
    ''' Checks the collettori archive: group rows must have column 2 filled, and every element needs
    ''' Tipo and Marca text plus K and EspN values above zero.
    ''' </summary>
    Private Sub CheckDati01Collettori(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.Collettori
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcCollTi() = {eArcCollTi.Tipo, eArcCollTi.Marca}
        ' Enum values double as column indexes of the element record through CInt. Fields in
        ' arrCheckEmpty are flagged when their text is empty, and fields in arrCheckNull when
        ' their number is <= 0.
        Dim arrCheckNull As eArcCollTi() = {eArcCollTi.K, eArcCollTi.EspN}

        ' vFile is the archive name that starts every log entry and every status text for this
        ' check.
        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        ' Index 0 of aFL/aFLTab is read as the row's own ID column and index 1 as the parent link
        ' (company for groups, group for elements). With aFL(1)=1 and company 7, the group filter
        ' string becomes "@1@=7". The sort string "@6@" orders groups by column 6.
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)
        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), String.Format("@{0}@", 6))
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            ' The group ID becomes the parent filter of the element table below and the fallback
            ' label when the name column is blank.
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)
            Dim mKey As String = ""
            mKey = modUtility.checkString(mRowH(6))
            ' mKey labels every log line of this group; if column 6 is blank, group 42 is logged
            ' as "ID gruppo: 42".
            If mKey.Length = 0 Then mKey = "ID gruppo: " & mID.ToString
            If modUtility.checkString(mRowH(2)).Length = 0 Then
                ' Header problems are logged with record ID 0, which keeps them apart from element
                ' entries that carry mRecID.
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_01_00_02_Text, "vuoto", "")
            End If
            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                ' The element's own ID, taken from aFLTab(0), identifies the offending row in the
                ' log and the status label.
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                ' Status text reads archive - group > record, so the user sees which element is
                ' being checked.
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNull.Length - 1
                    If checkDouble(CurrentRecord(CInt(arrCheckNull(i)))) <= 0.0 Then
                        ' Only the EspN field gets an explanatory note in the log; K is logged
                        ' with an empty note.
                        Dim mNote As String = If(arrCheckNull(i) = eArcCollTi.EspN, "Tipicamente pari a 2", "")
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNull(i)), "<=0", mNote)
                    End If
                Next
                ' The While loop ends only when CurrentRecord becomes Nothing, so AvanzaDato has
                ' to run on every pass.
                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the bruciatori archive the same way. Groups are sorted and labelled by column 5 and
    ''' must have column 8 filled. Elements need model, series and accessories text and positive
    ''' minimum and maximum power.
    ''' </summary>
    Private Sub CheckDati02Bruciatori(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.Bruciatori
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcBrucTi() = {eArcBrucTi.arcbrucModello, eArcBrucTi.arcbrucSerie, eArcBrucTi.arcbrucAccessori}
        Dim arrCheckNull As eArcBrucTi() = {eArcBrucTi.arcbrucPotMin, eArcBrucTi.arcbrucPotMax}

        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)
        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), String.Format("@{0}@", 5))
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)
            Dim mKey As String = ""
            ' Column 5 serves both as sort key in the group filter and as the log label.
            mKey = modUtility.checkString(mRowH(5))
            If mKey.Length = 0 Then mKey = "ID gruppo: " & mID.ToString
            ' A blank column 8 is a header fault, logged once per group with record ID 0 under the
            ' resource field name.
            If modUtility.checkString(mRowH(8)).Length = 0 Then
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_02_00_08_Text, "vuoto", "")
            End If
            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNull.Length - 1
                    If checkDouble(CurrentRecord(CInt(arrCheckNull(i)))) <= 0.0 Then
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNull(i)), "<=0", "")
                    End If
                Next
                ' Advance the shared cursor; without it the same element would be rechecked
                ' forever.
                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the generatori archive. Which element fields are required depends on the group's
    ''' element, type and fuel codes. Each field is tested only when IsElemColumnVisible says it
    ''' applies to that combination.
    ''' </summary>
    Private Sub CheckDati03Generatori(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.Generatori
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcGenTi() = {eArcGenTi.eGene_modello}
        ' These numeric fields, powers, flue flows, efficiencies, CO2, temperatures, pressures,
        ' water content, diameters and pressure drops, are flagged when <= 0. Each is tested only
        ' if visible for the group's codes.
        Dim arrCheckNully As eArcGenTi() = {eArcGenTi.eGene_PotNomFocRis, eArcGenTi.eGene_PotRidFocRis, eArcGenTi.eGene_PortFumiPnom,
                                      eArcGenTi.eGene_PortFumiPrid, eArcGenTi.eGene_PotUtRid, eArcGenTi.eGene_PotUtNom,
                                      eArcGenTi.eGene_RendUt30, eArcGenTi.eGene_RendUt100, eArcGenTi.eGene_CO2aPrid, eArcGenTi.eGene_CO2aPnom,
                                      eArcGenTi.eGene_TFumiPrid, eArcGenTi.eGene_TFumiPnom, eArcGenTi.eGene_PelBruc, eArcGenTi.eGene_Pd, eArcGenTi.eGene_Pf,
                                      eArcGenTi.eGene_PmaxEsercizio, eArcGenTi.eGene_ContH2O, eArcGenTi.eGene_diamscaricoFumi, eArcGenTi.eGene_Dp_circuito_comb_Pnom, eArcGenTi.eGene_Dp_circuito_comb_Prid, eArcGenTi.eGene_PcambioBruciatore_sp}

        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)
        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), String.Format("@{0}@", 2))
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)
            Dim mKey As String = ""
            mKey = modUtility.checkString(mRowH(2))
            ' Unlike the other archives, a blank name in column 2 is itself logged, and the entry
            ' already uses the "ID gruppo: N" fallback key.
            If mKey.Length = 0 Then
                mKey = "ID gruppo: " & mID.ToString
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_03_00_02_Text, "vuoto", "")
            End If
            ' Column 17 of the group header must not be blank; this check runs whatever the name
            ' check found.
            If modUtility.checkString(mRowH(17)).Length = 0 Then
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_03_00_17_Text, "vuoto", "")
            End If
            ' ottengo valori testata
            Dim myElem As Integer = modUtility.checkInt(mRowH(3))
            Dim myType As Integer = modUtility.checkInt(mRowH(7))
            Dim myFuel As Integer = modUtility.checkInt(mRowH(8))

            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                ' The parent strip is refreshed on each record so the status text repaints while
                ' this long loop keeps the UI thread busy.
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID : logLabel.GetCurrentParent.Refresh()
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    ' Fields hidden for this element/type/fuel combination are skipped, so an
                    ' empty value there is never reported.
                    If clsTabElementiGeneratori.IsElemColumnVisible(arrCheckEmpty(i), myElem, myType, myFuel) Then
                        If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                        End If
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNully.Length - 1
                    If clsTabElementiGeneratori.IsElemColumnVisible(arrCheckNully(i), myElem, myType, myFuel) Then
                        If checkDouble(CurrentRecord(CInt(arrCheckNully(i)))) <= 0.0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNully(i)), "<=0", "")
                        End If
                    End If
                Next

                ' ck kv oppure circolatore integrato
                If clsTabElementiGeneratori.IsElemColumnVisible(eArcGenTi.eGene_kv, myElem, myType, myFuel) Then
                    ' Kv and pump code are alternatives: an entry is logged only when both columns
                    ' are visible and both are <= 0. If Kv is set, or the pump code column is
                    ' hidden, nothing is logged.
                    If checkSingle(CurrentRecord(CInt(eArcGenTi.eGene_kv))) <= 0.0 Then
                        If clsTabElementiGeneratori.IsElemColumnVisible(eArcGenTi.eGene_CodPompa, myElem, myType, myFuel) Then
                            ' The long pump code is compared with 0.0, so a code of 0 or below
                            ' counts as missing.
                            If checkLong(CurrentRecord(CInt(eArcGenTi.eGene_CodPompa))) <= 0.0 Then
                                Dim mNote As String = "Compilare coeff. Kv oppure codice pompa (circolatore integrato)"
                                LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, eArcGenTi.eGene_kv) _
                                       & " + " & GetNomeCampo(myEnumDB, myEnumTab, eArcGenTi.eGene_CodPompa), "<=0 + vuoto", mNote)
                            End If
                        End If
                    End If
                End If

                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the componenti di centrale archive. Groups are labelled by the text matched to their
    ''' type code in column 26. Elements need a description, and their first ten columns are checked
    ''' against the attribute labels stored in the group header.
    ''' </summary>
    Private Sub CheckDati04CompCentrale(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.CompCentrale
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcCompCentrTi() = {eArcCompCentrTi.Descrizione}
        ' Empty array: the <= 0 loop below never runs for this archive.
        Dim arrCheckNully As eArcCompCentrTi() = {}

        ' Parallel arrays: attribute i takes its label from header column aAtt(i) and its
        ' qualifier from aVal(i), and its value sits in element column i+1. For i=0 that is header
        ' columns 3 and 13 and element column 1.
        Dim aAtt As Integer() = {3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
        Dim aVal As Integer() = {13, 14, 15, 16, 17, 18, 19, 20, 21, 22}

        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)

        ' Combo items for group column 26, with Field02 as the stored code and Field01 as the
        ' display text used as the group label.
        Dim cbFL As List(Of modUtility.clsGenericComboItem) = GetComboListValues(myEnumDB, myEnumGrp, 26)

        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), String.Format("@{0}@", 26))
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)

            Dim mIDTipo As Integer = modUtility.checkInt(mRowH(26))
            Dim mKey As String = ""
            ' Finds the combo item whose code equals the group's type. If none matches, the
            ' null-conditional yields Nothing, If turns it into "", and the ID fallback applies.
            mKey = If((From r In cbFL Where r.Field02 = mIDTipo).FirstOrDefault?.Field01, "").ToString
            If mKey.Length = 0 Then mKey = "ID gruppo: " & mID.ToString
            ' Column 23 of the group header must not be blank.
            If modUtility.checkString(mRowH(23)).Length = 0 Then
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_04_00_23_Text, "vuoto", "")
            End If


            Dim mAtt As String = ""
            Dim mVal As String = ""
            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    ' Empty label and qualifier are passed because fixed fields like Descrizione
                    ' are not tied to a header attribute.
                    If clsTabElementiCompCentr.IsElemColumnVisible(arrCheckEmpty(i), "", "") Then
                        If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                        End If
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNully.Length - 1
                    If clsTabElementiCompCentr.IsElemColumnVisible(arrCheckNully(i), "", "") Then
                        If checkDouble(CurrentRecord(CInt(arrCheckNully(i)))) <= 0.0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNully(i)), "<=0", "")
                        End If
                    End If
                Next
                ' check 10 campi attacchi e caratteristiche
                For i = 0 To 9
                    ' Labels and qualifiers come from the group row, so every element of the group
                    ' is checked against the same ten attributes.
                    mAtt = checkString(mRowH(aAtt(i)))
                    mVal = checkString(mRowH(aVal(i)))
                    ' The visibility test gets column i+1 with its label and qualifier, so unused
                    ' attribute slots are skipped.
                    If clsTabElementiCompCentr.IsElemColumnVisible(i + 1, mAtt, mVal) Then
                        Select Case mAtt
                            ' Descriptive attribute labels; an empty element value is logged as
                            ' "vuoto", with the qualifier in brackets when present, e.g. label
                            ' [qualifier].
                            Case My.Resources.strAttacchi, My.Resources.strAttacco, My.Resources.strAttaccoGuaina, My.Resources.strAttaccoScarico, My.Resources.strAttaccoTubazione,
                                        My.Resources.strCampoDiImpiego, My.Resources.strFunzioni, My.Resources.strModello, My.Resources.strProgrammatore, My.Resources.strScarico
                                If checkString(CurrentRecord(i + 1)).Length = 0 Then
                                    LogCheck(vFile, mKey, mRecID, mAtt & If(mVal.Length > 0, " [" & mVal & "]", ""), "vuoto", "")
                                End If
                            ' Numeric-type attribute labels are also tested only for empty text,
                            ' not for <= 0, and are logged as "vuoto!". Labels in neither list are
                            ' never checked.
                            Case My.Resources.strCoefficienteDiPortataKr, My.Resources.strCoefficienteDiPortataKv, My.Resources.strEsponenteNr, My.Resources.strEsponenteNv,
                                        My.Resources.strFondoScala, My.Resources.strPortataDiCalore, My.Resources.strPressMaxEntrata, My.Resources.strPressTaratura,
                                        My.Resources.strPressioneAValle, My.Resources.strPressioneMassimaDiEsercizio, My.Resources.strPressioneMaxAMonte, My.Resources.strTemperaturaTaratura
                                If checkString(CurrentRecord(i + 1)).Length = 0 Then
                                    LogCheck(vFile, mKey, mRecID, mAtt & If(mVal.Length > 0, " [" & mVal & "]", ""), "vuoto!", "")
                                End If
                        End Select
                    End If
                Next

                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the isolanti archive: groups must have column 2 filled, and elements need material
    ''' text and a positive thickness. Groups are passed an empty sort string.
    ''' </summary>
    Private Sub CheckDati05IsolTubi(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.Isolanti
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcIsolTi() = {eArcIsolTi.Materiale}
        Dim arrCheckNully As eArcIsolTi() = {eArcIsolTi.Spessori}

        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)
        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), "")
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)
            Dim mKey As String = ""
            ' mKey is never read from the group row here, so every isolanti entry is labelled "ID
            ' gruppo: N".
            If mKey.Length = 0 Then mKey = "ID gruppo: " & mID.ToString
            If modUtility.checkString(mRowH(2)).Length = 0 Then
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_05_00_02_Text, "vuoto", "")
            End If
            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNully.Length - 1
                    If checkDouble(CurrentRecord(CInt(arrCheckNully(i)))) <= 0.0 Then
                        LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNully(i)), "<=0", "")
                    End If
                Next
                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the pompe archive: groups are sorted and labelled by column 3 and must have column 5
    ''' filled. Elements need model text and positive maximum power when the group's family shows
    ''' those columns.
    ''' </summary>
    Private Sub CheckDati06Pompe(ByVal vDataMin As String,
                                        ByVal intGestDitteID As Integer,
                                        ByVal logLabel As ToolStripStatusLabel)

        'creo arr con x db corrispondente
        Dim myEnumDB As eArcDB = eArcDB.Pompe
        Dim myEnumGrp As eArcTable = eArcTable.Gruppi
        Dim myEnumTab As eArcTable = eArcTable.Elementi

        ' imposto gruppi di elementi da controllare
        Dim arrCheckEmpty As eArcPompeTi() = {eArcPompeTi.Modello}
        Dim arrCheckNully As eArcPompeTi() = {eArcPompeTi.PotenzaMax}


        Dim vFile As String = creaNomeArchivio(myEnumDB)
        'creo arrays dati
        Dim aFL As Integer() = creaArrayCampi(myEnumDB, myEnumGrp)
        Dim aFLTab As Integer() = creaArrayCampi(myEnumDB, myEnumTab)
        'imposto filtri dei dati
        FiltraDati(myEnumDB, myEnumGrp, eArcType.US, String.Format("@{0}@=" & intGestDitteID, aFL(1)), String.Format("@{0}@", 3))
        ' faccio check native nei gruppi
        For Each mRowH As Hashtable In CheckGruppi(vDataMin, aFL)
            Dim mID As Integer = CType(mRowH(aFL(0)), Integer)
            Dim mKey As String = ""
            mKey = modUtility.checkString(mRowH(3))
            If mKey.Length = 0 Then mKey = "ID gruppo: " & mID.ToString
            If modUtility.checkString(mRowH(5)).Length = 0 Then
                LogCheck(vFile, mKey, 0, My.Resources.strDBConfig_06_00_05_Text, "vuoto", "")
            End If


            ' The family code from header column 9 decides, through IsElemColumnVisible, which
            ' element fields are checked for this group.
            Dim mFamily As Integer = modUtility.checkInt(mRowH(9))

            ' faccio check native nella tb dett
            FiltraDati(myEnumDB, myEnumTab, eArcType.US, String.Format("@{0}@=" & mID, aFLTab(1)), String.Format("@{0}@", aFLTab(0)))
            ' inizio ck dati
            While Not CurrentRecord Is Nothing
                Dim mRecID As Integer = CType(CurrentRecord(aFLTab(0)), Integer)
                logLabel.Text = vFile & " - " & mKey & " > " & mRecID
                ' ckeck x valori nothing
                For i = 0 To arrCheckEmpty.Length - 1
                    ' Fields not shown for this family are skipped, so their empty or zero values
                    ' never reach the log.
                    If clsTabElementiPompe.IsElemColumnVisible(arrCheckEmpty(i), mFamily) Then
                        If checkString(CurrentRecord(CInt(arrCheckEmpty(i)))).Length = 0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckEmpty(i)), "vuoto", "")
                        End If
                    End If
                Next
                ' ckeck x valori <= 0
                For i = 0 To arrCheckNully.Length - 1
                    If clsTabElementiPompe.IsElemColumnVisible(arrCheckNully(i), mFamily) Then
                        If checkDouble(CurrentRecord(CInt(arrCheckNully(i)))) <= 0.0 Then
                            LogCheck(vFile, mKey, mRecID, GetNomeCampo(myEnumDB, myEnumTab, arrCheckNully(i)), "<=0", "")
                        End If
                    End If
                Next

                AvanzaDato()
            End While
        Next

    End Sub

#End Region

#End Region
End Module
End Namespace

' Checks the element records of seven product archives that belong to one manufacturer and reports
' problems through LogCheck, showing progress in a status label. Each CheckDati method follows the
' same path. It resolves the archive name and column-index arrays, then filters the group table to
' intGestDitteID with FiltraDati and walks the groups that CheckGruppi yields for vDataMin. For
' each group it re-filters the element table to that group's ID and reads the shared CurrentRecord
' until it is Nothing, calling AvanzaDato at the end of every pass. Two methods add rules that
' span several columns.
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Module modArchivi

    ''' <summary>
    ''' Nothing is returned or written back: the only outputs are LogCheck entries and the text of
    ''' logLabel. vDataMin is passed unchanged to CheckGruppi, which decides which groups are
    ''' visited.
    ''' </summary>
    Private Sub CheckDati07Radiatori(vDataMin As String, intGestDitteID As Integer, logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.Radiatori
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        ' The same dbID is paired with both tables, so FiltraDati, creaArrayCampi and GetNomeCampo
        ' all resolve columns within the eArcDB.Radiatori archive.
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' RadiatTi=1
        Dim lstCampiObbligatori() As eArcRadiatTi = {eArcRadiatTi.Tipo}
        ' Riscal=2, DCoeff3=3, DCoeff2=4, DCoeff1=5, PtNomRif=7, TempMed=8, QMaxGas=23, Na=9
        Dim lstCampiCheck_0() As eArcRadiatTi = {eArcRadiatTi.Qn_UNI, eArcRadiatTi.Altezza,
                                              eArcRadiatTi.Larghezza, eArcRadiatTi.Profondita,
                                              eArcRadiatTi.Esp_N, eArcRadiatTi.Interasse,
                                              eArcRadiatTi.DT, eArcRadiatTi.Contenuto}
        ' The archive name is the first argument of every LogCheck call and the prefix of the
        ' status label text.
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        ' Element 0 is read as the group key and element 1 is the manufacturer column matched
        ' against intGestDitteID in the group filter.
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        ' Element 0 identifies the article and element 1 links it to its group, so a group with ID
        ' 5 and arrPrincID(1)=3 gives the element filter "@3@=5".
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID),
                   String.Format("@{0}@", 2))
        ' The group filter has to be set before CheckGruppi runs; with manufacturer 42 and
        ' arrGruppID(1)=1 the condition passed was "@1@=42", and the last argument names column 2
        ' in the same @n@ form.
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            ' The group key becomes the value of the element filter below, and it replaces a
            ' missing name in the log.
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' The name is read from fixed column 2, not through arrGruppID; checkString's result
            ' is tested by length, so an empty string counts as missing.
            nomeGruppo = checkString(rowGruppo(2))
            ' A missing name is replaced by the ID, so every later log line for this group still
            ' identifies it.
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
                ' Group-level entries pass 0 as article ID, which sets them apart from element
                ' entries; the resource number pairs the archive (07) with the checked column
                ' (02), as the column-10 check below does.
                LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_07_00_02_Text, "vuoto", "")
            End If
            ' controlli numero 1, sul campo "Articolo" della tabella gruppi
            ' threat as warning
            If (checkString(rowGruppo(10)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_07_00_10_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' This ID feeds both the status label and LogCheck; without the AvanzaDato call at
                ' the end of this body, CurrentRecord would never become Nothing and the loop
                ' would not end.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Each enum member is cast to Integer and used directly as a column position
                    ' in CurrentRecord, so the eArcRadiatTi values must follow the element table's
                    ' column order.
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        ' The code "vuoto" with an empty note marks a blank required field;
                        ' GetNomeCampo maps the same column position to its readable name.
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Every listed column is compared as a Double, so integer and fractional
                    ' columns share this one test.
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    ' The test is <= 0, so a negative value is reported under the same "<=0" code
                    ' as a zero: Altezza -1 and Altezza 0 give identical entries.
                    If (result <= 0.0) Then
                        Dim note As String = ""
                        ' Only DT gets an explanatory note; every other column in the list is
                        ' logged with an empty note.
                        If lstCampiCheck_0(i) = eArcRadiatTi.DT Then note = "differenza fra temp. media radiatore e temp. ambiente nelle condizioni di prova; tipicamente pari a 50"
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", note)
                    End If
                Next

                ' vai al record successivo
                AvanzaDato()
            End While
        Next

    End Sub
    ''' <summary>
    ''' Same scan as CheckDati07Radiatori for the eArcDB.Refrigeratori archive, plus one rule that
    ''' requires either a Kv coefficient or a pump code on each element.
    ''' </summary>
    Private Sub CheckDati08Refrigeratori(vDataMin As String,
                                          intGestDitteID As Integer,
                                          logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.Refrigeratori
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' RiscalRaffr=1
        Dim lstCampiObbligatori() As eArcRefrigTi = {eArcRefrigTi.Modello}
        ' RaffredRaffr=2, DCoeff3=3, DCoeff2=4, DCoeff1=5, Bollitore=16
        Dim lstCampiCheck_0() As eArcRefrigTi = {eArcRefrigTi.PotNominale, eArcRefrigTi.COP,
                                              eArcRefrigTi.PotElettrica, eArcRefrigTi.PotAusiliari,
                                              eArcRefrigTi.TRiferimento}
        ' Archive name, group columns and element columns are resolved exactly as in the radiator
        ' check.
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID),
                   String.Format("@{0}@", 2))
        ' The manufacturer filter is built the same way, and again column 2 is named as the last
        ' argument.
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' Column 2 holds the group name here too; the fallback and its log entry use the 08
            ' resources.
            nomeGruppo = checkString(rowGruppo(2))
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
                ' Logged with article ID 0 as a group-level entry, like every other group check in
                ' this file.
                LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_08_00_02_Text, "vuoto", "")
            End If
            ' controlli numero 1, sul campo "Articolo" della tabella gruppi
            ' threat as warning
            If (checkString(rowGruppo(4)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_08_00_04_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID read through arrPrincID(0), which is also the column named in the
                ' element filter above.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' The eArcRefrigTi members double as column positions, so their order must
                    ' match the element table.
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Kv and the pump code are left out of this list because either one may be
                    ' zero; they are tested together below.
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        ' No note here, unlike the DT case in the radiator check.
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next
                ' CoeffKv <=0 oppure pompa car.imp =0
                If (checkSingle(CurrentRecord(7)) <= 0.0F AndAlso checkLong(CurrentRecord(17)) <= 0) Then
                    ' The pair is reported only when both are missing: Kv 0 with pump code 0 logs,
                    ' while Kv 1.5 with code 0 or Kv 0 with code 12 passes. Kv is read as Single
                    ' and the code as Long, each compared with <= 0.
                    Dim note As String = "Compilare coeff. Kv oppure codice pompa (circolatore integrato)"
                    ' One entry covers both columns, 7 and 17: their names are joined with " + "
                    ' and the code "<=0 + vuoto" states the failure of each.
                    LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, 7) & " + " & GetNomeCampo(dbID, tbPrincipale, 17), "<=0 + vuoto", note)
                End If

                ' vai al record successivo
                AvanzaDato()
            End While
        Next

    End Sub
    ''' <summary>
    ''' Same scan for the eArcDB.Scambiatori archive; its group rows get two checks, on columns 5
    ''' and 4, each logged with its own resource label.
    ''' </summary>
    Private Sub CheckDati09Scambiatori(vDataMin As String,
                                          intGestDitteID As Integer,
                                          logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.Scambiatori
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' A single required text field is tested for every element.
        Dim lstCampiObbligatori() As eArcScambTi = {eArcScambTi.Modello}
        ' Four numeric fields must be strictly positive; zero or negative values are logged.
        Dim lstCampiCheck_0() As eArcScambTi = {eArcScambTi.PNom, eArcScambTi.K,
                                              eArcScambTi.TuPrimario, eArcScambTi.TiPrimario}
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID),
                   String.Format("@{0}@", 2))
        ' Groups come from the same manufacturer filter, with column 2 named as the last argument.
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' Column 2 again supplies the group name, falling back to the ID form with a 09
            ' resource entry.
            nomeGruppo = checkString(rowGruppo(2))
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
                LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_09_00_02_Text, "vuoto", "")
            End If
            ' controlli numero 1, sul campo "Culture" della tabella gruppi
            ' threat as warning
            If (checkString(rowGruppo(5)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_09_00_05_Text, "vuoto", "")
            ' controlli numero 2, sul campo "Articolo" della tabella gruppi
            ' threat as warning
            If (checkString(rowGruppo(4)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_09_00_04_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID for the status label and for every element-level LogCheck entry
                ' below.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Enum members of eArcScambTi are used as raw column positions.
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Compared as Double; zero and negative values are both logged under "<=0".
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next

                ' vai al record successivo
                AvanzaDato()
            End While
        Next

    End Sub
    ''' <summary>
    ''' Same scan for the eArcDB.UTA archive: one group check on column 4 and the usual two
    ''' per-element lists.
    ''' </summary>
    Private Sub CheckDati10UTA(vDataMin As String,
                                          intGestDitteID As Integer,
                                          logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.UTA
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' tipo=1
        Dim lstCampiObbligatori() As eArcUTATi = {eArcUTATi.modello}
        ' modello=2, anno_immis=3, kW_fred=4, portata=5, Pfco2=10
        Dim lstCampiCheck_0() As eArcUTATi = {eArcUTATi.Modello, eArcUTATi.QArMandata,
                                              eArcUTATi.KFreddo, eArcUTATi.QArRipresa,
                                              eArcUTATi.potelMandata}
        ' Archive name used in every log line and in the status label.
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID),
                   String.Format("@{0}@", 2))
        ' Groups are filtered by manufacturer as in the other archives, naming column 2 as the
        ' last argument.
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' Column 2 holds the group name, with the ID fallback logged through a 10 resource.
            nomeGruppo = checkString(rowGruppo(2))
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
                LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_10_00_02_Text, "vuoto", "")
            End If
            ' controlli numero 1, sul campo "Articolo" della tabella gruppi
            ' threat as warning
            If (checkString(rowGruppo(4)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_10_00_04_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID, read through arrPrincID(0).
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Blank text in the required column is logged as "vuoto".
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Each field in the numeric list must be above zero; other values are logged
                    ' with "<=0".
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next

                ' vai al record successivo
                AvanzaDato()
            End While
        Next

    End Sub
    ''' <summary>
    ''' Here nomeGruppo is never read from the row: every group is labelled by its ID, and column 2
    ''' is checked as a separate required group field.
    ''' </summary>
    Private Sub CheckDati11Vasi(vDataMin As String,
                                          intGestDitteID As Integer,
                                          logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.Vasi
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' Two required text fields, both checked on every element.
        Dim lstCampiObbligatori() As eArcVasiTi = {eArcVasiTi.Modello, eArcVasiTi.Uso}
        Dim lstCampiCheck_0() As eArcVasiTi = {eArcVasiTi.Capacita, eArcVasiTi.Pressione,
                                              eArcVasiTi.Temperatura, eArcVasiTi.DiamIntAttacco}
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID), "")
        ' The group filter passes an empty string as its last argument, where the earlier archives
        ' pass "@2@".
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            ' The group key is used both for the label and for the element filter.
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' nomeGruppo is still empty at this point, so every group takes the ID form, for
            ' example "ID gruppo: 17", and no log entry is written for it.
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
            End If
            ' controlli numero 1, sul campo "Marca" della tabella gruppi
            If (checkString(rowGruppo(2)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_11_00_02_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID shown in the status label and passed to LogCheck.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Enum members of eArcVasiTi are used as column positions.
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                ' NiftyVol=26, Diam=4, Altezza=5, Incer=6
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Each of the four numeric fields must be above zero to pass.
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next

                ' vai al record successivo
                AvanzaDato()
            End While
        Next

    End Sub

    ''' <summary>
    ''' Checks the eArcDB.ValvoleIntercettazione archive: two required text fields and a rule over
    ''' four blocks of three fuel columns.
    ''' </summary>
    Private Sub CheckDati12ValvInt(vDataMin As String, intGestDitteID As Integer, logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.ValvoleIntercettazione
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        Dim lstCampiObbligatori() As eArcValvIntTi = {eArcValvIntTi.Descrizione, eArcValvIntTi.Modello}
        ' Empty list, so the numeric loop below does nothing; the fuel-block test takes its place.
        Dim lstCampiCheck_0() As eArcValvIntTi = {}
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID), "")
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            ' The group key labels the group and filters its elements.
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' As in the eArcDB.Vasi check, the label always takes the ID form because nomeGruppo
            ' is still empty.
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
            End If
            ' controlli numero 1, sul campo "Articolo" della tabella gruppi
            If (checkString(rowGruppo(2)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_12_00_02_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID for the label and for every entry below, including the fuel-block
                ' entries.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Descrizione and Modello are each checked for blank text.
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next


                ' Each pdN counts the positive values in one block of three columns; VB converts
                ' True to -1, so a block ranges from 0 (all three <= 0) to -3 (all three
                ' positive).
                Dim pd1, pd2, pd3, pd4 As Integer
                ' Block 1 covers columns 9 to 11.
                pd1 = CInt(checkDouble(CurrentRecord(9)) > 0.0) + CInt(checkDouble(CurrentRecord(10)) > 0.0) _
                    + CInt(checkDouble(CurrentRecord(11)) > 0.0)
                ' Block 2 covers columns 6 to 8.
                pd2 = CInt(checkDouble(CurrentRecord(6)) > 0.0) + CInt(checkDouble(CurrentRecord(7)) > 0.0) _
                    + CInt(checkDouble(CurrentRecord(8)) > 0.0)
                ' Block 3 covers columns 3 to 5.
                pd3 = CInt(checkDouble(CurrentRecord(3)) > 0.0) + CInt(checkDouble(CurrentRecord(4)) > 0.0) _
                    + CInt(checkDouble(CurrentRecord(5)) > 0.0)
                ' Block 4 covers columns 12 to 14.
                pd4 = CInt(checkDouble(CurrentRecord(12)) > 0.0) + CInt(checkDouble(CurrentRecord(13)) > 0.0) _
                    + CInt(checkDouble(CurrentRecord(14)) > 0.0)
                ' The sum is 0 only when all twelve columns are <= 0; such an element gets one
                ' "vuoto" entry instead of four block entries.
                If (pd1 + pd2 + pd3 + pd4 = 0) Then
                    LogCheck(nomeArchivio, nomeGruppo, articoloID, "Dati Combustibili", "vuoto", "Inserire i dati almeno di un combustibile")
                Else
                    ' A block passes when it is either complete (-3) or empty (0); only mixed
                    ' blocks are reported with this note.
                    Dim errorStr As String = "Inserire tutti i dati del combustibile oppure lasciarli tutti a zero"
                    ' Block 1 is partial at -1 or -2: columns 9 and 10 positive with 11 at 0 give
                    ' pd1 = -2 and log; the label joins "Q,DP," with the name of the block's last
                    ' column, here 11.
                    If pd1 <> 0 AndAlso pd1 <> -3 Then LogCheck(nomeArchivio, nomeGruppo, articoloID, "Q,DP," & GetNomeCampo(dbID, tbPrincipale, 11), "parziale", errorStr)
                    ' Same test for block 2, labelled with the name of column 8.
                    If pd2 <> 0 AndAlso pd2 <> -3 Then LogCheck(nomeArchivio, nomeGruppo, articoloID, "Q,DP," & GetNomeCampo(dbID, tbPrincipale, 8), "parziale", errorStr)
                    ' Same test for block 3, labelled with the name of column 5.
                    If pd3 <> 0 AndAlso pd3 <> -3 Then LogCheck(nomeArchivio, nomeGruppo, articoloID, "Q,DP," & GetNomeCampo(dbID, tbPrincipale, 5), "parziale", errorStr)
                    ' Same test for block 4, labelled with the name of column 14.
                    If pd4 <> 0 AndAlso pd4 <> -3 Then LogCheck(nomeArchivio, nomeGruppo, articoloID, "Q,DP," & GetNomeCampo(dbID, tbPrincipale, 14), "parziale", errorStr)
                End If

                ' vai al record successivo
                AvanzaDato()
            End While
        Next
    End Sub

    ''' <summary>
    ''' Checks the eArcDB.ValvoleSicurezza archive with the standard two lists and no rule spanning
    ''' several columns.
    ''' </summary>
    Private Sub CheckDati13ValvSic(vDataMin As String, intGestDitteID As Integer, logLabel As ToolStripStatusLabel)
        Dim dbID As eArcDB = eArcDB.ValvoleSicurezza
        Dim tbGruppi As eArcTable = eArcTable.Gruppi
        Dim tbPrincipale As eArcTable = eArcTable.Elementi
        ' Two required text fields; the member descrizione is used as a column position like the
        ' others.
        Dim lstCampiObbligatori() As eArcValvSicTi = {eArcValvSicTi.descrizione, eArcValvSicTi.Modello}
        ' Four numeric fields that must be strictly positive on every element.
        Dim lstCampiCheck_0() As eArcValvSicTi = {eArcValvSicTi.PotenzaSC, eArcValvSicTi.DiamScar,
                                              eArcValvSicTi.p_tarat, eArcValvSicTi.diametro}
        Dim nomeArchivio As String = creaNomeArchivio(dbID)
        Dim arrGruppID() As Integer = creaArrayCampi(dbID, tbGruppi)
        Dim arrPrincID() As Integer = creaArrayCampi(dbID, tbPrincipale)
        ' filtro sui dati del database/gruppo/tabella
        FiltraDati(dbID, tbGruppi, eArcType.US, String.Format("@{0}@={1}", arrGruppID(1), intGestDitteID), "")
        ' Groups are filtered by manufacturer with an empty last argument, as in the eArcDB.Vasi
        ' check.
        For Each rowGruppo In CheckGruppi(vDataMin, arrGruppID)
            ' nome del gruppo (caricamento per il messaggio di log)
            Dim nomeGruppo As String = ""
            Dim gruppoID As Integer = rowGruppo(arrGruppID(0))
            ' The group label always takes the ID form here; column 2 is then checked on its own
            ' with a 13 resource label.
            If (nomeGruppo.Length = 0) Then
                ' imposto il nome del gruppo pari all'ID
                nomeGruppo = "ID gruppo: " & gruppoID.ToString
            End If
            ' controlli numero 1, sul campo "Articolo" della tabella gruppi
            If (checkString(rowGruppo(2)).Length = 0) Then LogCheck(nomeArchivio, nomeGruppo, 0, My.Resources.strDBConfig_13_00_02_Text, "vuoto", "")
            ' filtro sui dati del database/gruppo/tabella
            FiltraDati(dbID, tbPrincipale, eArcType.US, String.Format("@{0}@={1}", arrPrincID(1), gruppoID),
                       String.Format("@{0}@", arrPrincID(0)))

            ' controlli dati
            While Not CurrentRecord Is Nothing
                ' Article ID for the status label and for LogCheck.
                Dim articoloID As Integer = CurrentRecord(arrPrincID(0))
                ' aggiorna label di stato
                logLabel.Text = nomeArchivio & " - " & nomeGruppo & " > " & articoloID
                ' controlli da eseguire se non superati --------------------------------------
                For i As Integer = 0 To lstCampiObbligatori.Length - 1
                    ' Blank text in either required column is logged as "vuoto".
                    Dim result As String = checkString(CurrentRecord(CInt(lstCampiObbligatori(i))))
                    If (result.Length = 0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiObbligatori(i)), "vuoto", "")
                    End If
                Next
                ' controlli sul valore diverso da 0 ---------------------------------------------
                For i As Integer = 0 To lstCampiCheck_0.Length - 1
                    ' Zero and negative values are both logged under "<=0".
                    Dim result As Double = checkDouble(CurrentRecord(CInt(lstCampiCheck_0(i))))
                    If (result <= 0.0) Then
                        LogCheck(nomeArchivio, nomeGruppo, articoloID, GetNomeCampo(dbID, tbPrincipale, lstCampiCheck_0(i)), "<=0", "")
                    End If
                Next

                ' vai al record successivo
                AvanzaDato()
            End While
        Next
    End Sub

End Module
End Namespace

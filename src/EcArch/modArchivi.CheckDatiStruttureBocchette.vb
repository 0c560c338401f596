' Checks that equipment archives are complete: structures, photovoltaic panels, solar panels,
' sprinklers, hydrants and outlets, one method each. Each method keeps the archive's group rows
' for the given company and checks the group's own fields. It then keeps the elements of that
' group and walks them with CurrentRecord and AvanzaDato, testing a fixed list of text fields for
' emptiness and numeric fields for values not above zero. Every problem goes to LogCheck with the
' archive name, a group label, the element ID and the field name. The element walk needs
' FiltraDati to be called for the current group before CurrentRecord is read.
Imports System.Data.SqlServerCe
Imports Valvano.EcDitte

Namespace EcArch
Partial Public Module modArchivi
#Region " Controlli Database"
    ''' <summary>
    ''' Checks the structures archive. Element fields are only tested when IsElemColumnVisible says
    ''' the column applies to the group's code and family, so hidden columns are never reported.
    ''' </summary>
    Private Sub CheckDati23Strutture(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                     ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.Strutture
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        ' Two field lists: the text fields are reported when empty, the numeric fields when the
        ' value is zero or below. Adding a field to either array is enough to include it in the
        ' check.
        Dim tabTestoTi As eArcStrutTi() = New eArcStrutTi() {eArcStrutTi.Descrizione}
        Dim tabNumericTi As eArcStrutTi() = New eArcStrutTi() {eArcStrutTi.Spessore}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        ' The group filter compares field tabCampiGruppo(1) with the company ID. For example, if
        ' that field number is 5 and the company ID is 12, the first string is "@5@=12". The
        ' second argument here is "@1@".
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), String.Format("@{0}@", 1))
        ' CheckGruppi gets vDataMin and the group field numbers, and each row it yields is a
        ' Hashtable keyed by field number.
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            ' Field tabCampiGruppo(0) holds the group ID. It is used in log labels and later to
            ' select the group's elements.
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            ' When the description is blank, the label falls back to the ID, so log lines can
            ' still identify the group. For example, ID 7 gives "ID gruppo: 7". A blank
            ' description is also logged with element ID 0.
            strGruppoDes = checkString(dtRow(CInt(eArcStrutTg.Descrizione)))
            If strGruppoDes.Length = 0 Then
                strGruppoDes = "ID gruppo: " & intStruttID.ToString
                LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_23_00_02_Text, "vuoto", "")
            End If
            ' Element ID 0 in LogCheck marks a problem on the group row itself rather than on one
            ' of its elements.
            If checkString(dtRow(CInt(eArcStrutTg.UltimoAggiornamento))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_23_00_04_Text, "vuoto", "")

            ' The structure code comes from key 6 of the group row. It is passed with the family
            ' to IsElemColumnVisible, which decides which element columns apply to this group.
            Dim codice_strutture As Integer = checkInt(dtRow(6))
            Dim fam_struttura As modConstants.eFamStrutture = checkInt(dtRow(CInt(eArcStrutTg.Tipo)))

            ' The element filter matches field tabCampiTabella(1) to the current group ID and
            ' sorts on tabCampiTabella(0), the element ID. For example, if those field numbers are
            ' 3 and 0 and the group is 7, the strings are "@3@=7" and "@0@".
            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            ' The loop runs until CurrentRecord is Nothing, so a group with no elements produces
            ' no element checks. It relies on AvanzaDato at the end of each pass to move forward.
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                ' The status label shows progress per element, for example "name - ID gruppo: 7 >
                ' 42".
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcStrutTi In tabTestoTi
                    ' AndAlso skips reading the field when the column is not visible for this
                    ' structure.
                    If clsTabElementiStrutture.IsElemColumnVisible(Ti, codice_strutture, fam_struttura) AndAlso _
                        checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                For Each Ti As eArcStrutTi In tabNumericTi
                    ' A value such as 0 or -1.5 is logged as "<=0"; 0.1 passes.
                    If clsTabElementiStrutture.IsElemColumnVisible(Ti, codice_strutture, fam_struttura) AndAlso _
                      checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                ' Without this call CurrentRecord would not advance and the loop would not end.
                AvanzaDato()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Checks the photovoltaic panel archive. It follows the same group-then-element walk as the
    ''' structures check, but every listed field is tested for every element, with no visibility
    ''' filter.
    ''' </summary>
    Private Sub CheckDati24PannFotovolt(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                        ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.PannelliFoto
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        Dim tabTestoTi As eArcPannFotTi() = New eArcPannFotTi() {eArcPannFotTi.Descrizione}
        ' Area, size and nominal power fields must all be greater than zero for each panel
        ' element.
        Dim tabNumericTi As eArcPannFotTi() = New eArcPannFotTi() { _
            eArcPannFotTi.SupLorda, _
            eArcPannFotTi.SUPUTILE, _
            eArcPannFotTi.Base, _
            eArcPannFotTi.Altezza, _
            eArcPannFotTi.PotNom}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        ' The group filter has the same "@field@=company" form, with "@2@" as the second argument.
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), String.Format("@{0}@", 2))
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            strGruppoDes = checkString(dtRow(CInt(eArcPannFotTg.Descrizione)))
            If strGruppoDes.Length = 0 Then
                strGruppoDes = "ID gruppo: " & intStruttID.ToString
                LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_24_00_02_Text, "vuoto", "")
            End If
            ' A blank last-update field on the group is logged with element ID 0, using this
            ' archive's own resource text.
            If checkString(dtRow(CInt(eArcPannFotTg.UltimoAggiornamento))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_24_00_05_Text, "vuoto", "")

            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcPannFotTi In tabTestoTi
                    If checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                ' There is no column-visibility test, so a field left blank by design is still
                ' reported.
                For Each Ti As eArcPannFotTi In tabNumericTi
                    If checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                AvanzaDato()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Checks the solar panel archive with the same walk as the photovoltaic one. Its group fields
    ''' are addressed through the eArcPannSolTg members shown.
    ''' </summary>
    Private Sub CheckDati25PannSolari(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                      ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.Pannelli_Solari
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        Dim tabTestoTi As eArcPannSolTi() = New eArcPannSolTi() {eArcPannSolTi.Descrizione}
        ' Eight numeric element fields, from gross area to height, are each required to be above
        ' zero.
        Dim tabNumericTi As eArcPannSolTi() = New eArcPannSolTi() { _
            eArcPannSolTi.SupLorda, _
            eArcPannSolTi.EtaColl, _
            eArcPannSolTi.CoeffA1, _
            eArcPannSolTi.CoeffA2, _
            eArcPannSolTi.FattIAM, _
            eArcPannSolTi.PerdCap, _
            eArcPannSolTi.Larghezza, _
            eArcPannSolTi.Altezza}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), String.Format("@{0}@", 2))
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            ' The group description decides the label. If it is blank, the label becomes "ID
            ' gruppo: n" and the blank field is logged.
            strGruppoDes = checkString(dtRow(CInt(eArcPannSolTg.PaginePannSolTg_Descrizione)))
            If strGruppoDes.Length = 0 Then
                strGruppoDes = "ID gruppo: " & intStruttID.ToString
                LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_25_00_02_Text, "vuoto", "")
            End If
            If checkString(dtRow(CInt(eArcPannSolTg.PaginePannSolTg_UpdTime))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_25_00_05_Text, "vuoto", "")

            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcPannSolTi In tabTestoTi
                    If checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                For Each Ti As eArcPannSolTi In tabNumericTi
                    If checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                AvanzaDato()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Checks the sprinkler archive. Each element needs both a model and a description, and four
    ''' numeric values above zero.
    ''' </summary>
    Private Sub CheckDati26Sprinkler(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                     ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.Sprinkler
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        Dim tabTestoTi As eArcSprinkTi() = New eArcSprinkTi() {eArcSprinkTi.Modello, eArcSprinkTi.Descrizione}
        Dim tabNumericTi As eArcSprinkTi() = New eArcSprinkTi() {eArcSprinkTi.DiamOrif, eArcSprinkTi.PressMin, eArcSprinkTi.PortNom, eArcSprinkTi.FattK}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        ' An empty second argument is passed here, unlike the structure and panel checks.
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), "")
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            ' strGruppoDes is still empty at this point, so sprinkler groups are always labelled
            ' by ID, and no group description check is logged.
            If strGruppoDes.Length = 0 Then strGruppoDes = "ID gruppo: " & intStruttID.ToString
            If checkString(dtRow(CInt(eArcSprinkTg.UltimoAggiornamento))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_26_00_03_Text, "vuoto", "")

            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcSprinkTi In tabTestoTi
                    If checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                For Each Ti As eArcSprinkTi In tabNumericTi
                    If checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                AvanzaDato()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Checks the hydrant archive. It uses three text fields and five numeric fields per element,
    ''' checked without any visibility filter.
    ''' </summary>
    Private Sub CheckDati27Idranti(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                   ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.Idranti
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        ' DN and DNLancia are in the text list, so they are only checked for emptiness, not for a
        ' positive value.
        Dim tabTestoTi As eArcIdrantiTi() = New eArcIdrantiTi() {eArcIdrantiTi.Modello, eArcIdrantiTi.DN, eArcIdrantiTi.DNLancia}
        Dim tabNumericTi As eArcIdrantiTi() = New eArcIdrantiTi() {eArcIdrantiTi.DiamBocc, eArcIdrantiTi.DiamManic, _
                                                                  eArcIdrantiTi.LunghManic, eArcIdrantiTi.PortNom, eArcIdrantiTi.PressBocc}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        ' As with sprinklers, the second FiltraDati argument is empty.
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), "")
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            ' As in the sprinkler check, the label is always the group ID and only the last-update
            ' field of the group is checked.
            If strGruppoDes.Length = 0 Then strGruppoDes = "ID gruppo: " & intStruttID.ToString
            If checkString(dtRow(CInt(eArcIdrantiTg.UltimoAggiornamento))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_27_00_04_Text, "vuoto", "")

            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcIdrantiTi In tabTestoTi
                    If checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                For Each Ti As eArcIdrantiTi In tabNumericTi
                    If checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                AvanzaDato()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Checks the outlet archive. The group's connection type decides, through
    ''' clsTabElementiBocchette.IsElemColumnVisible, which element fields are checked.
    ''' </summary>
    Private Sub CheckDati28Bocchette(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                           ByVal logLabel As ToolStripStatusLabel)
        Dim intDB As eArcDB = eArcDB.Bocchette
        Dim intGruppo As Integer = eArcTable.Gruppi
        Dim intTabella As Integer = eArcTable.Elementi
        ' Two side lengths and a diameter are all in the numeric list. The visibility test decides
        ' which of them apply to a given group.
        Dim tabTestoTi As eArcBocchetteTi() = New eArcBocchetteTi() {eArcBocchetteTi.arcBocchDescrizione}
        Dim tabNumericTi As eArcBocchetteTi() = New eArcBocchetteTi() {eArcBocchetteTi.arcBocchLato1, eArcBocchetteTi.arcBocchLato2, eArcBocchetteTi.arcBocchDiametro, eArcBocchetteTi.arcBocchPortNom, eArcBocchetteTi.arcBocchDpNom}
        Dim dbName As String = creaNomeArchivio(intDB)
        Dim tabCampiGruppo As Integer() = creaArrayCampi(intDB, intGruppo)
        Dim tabCampiTabella As Integer() = creaArrayCampi(intDB, intTabella)
        FiltraDati(intDB, intGruppo, eArcType.US, String.Format("@{0}@={1}", tabCampiGruppo(1), intGestDitteID), String.Format("@{0}@", 2))
        For Each dtRow As Hashtable In CheckGruppi(vDataMin, tabCampiGruppo)
            Dim strGruppoDes As String = ""
            Dim intStruttID As Integer = dtRow(tabCampiGruppo(0))
            ' For outlets the group label comes from the model field rather than a description. A
            ' blank model falls back to the ID and is logged.
            strGruppoDes = checkString(dtRow(CInt(eArcBocchetteTg.Modello)))
            If strGruppoDes.Length = 0 Then
                strGruppoDes = "ID gruppo: " & intStruttID.ToString
                LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_28_00_02_Text, "vuoto", "")
            End If
            If checkString(dtRow(CInt(eArcBocchetteTg.UltimoAggiornamento))).Length = 0 Then LogCheck(dbName, strGruppoDes, 0, My.Resources.strDBConfig_28_00_04_Text, "vuoto", "")
            ' The Attacco value of the group row, read once per group, drives the visibility test
            ' for all of its elements.
            Dim fam_elem As Integer = checkInt(dtRow(CInt(eArcBocchetteTg.Attacco)))

            FiltraDati(intDB, intTabella, eArcType.US, String.Format("@{0}@={1}", tabCampiTabella(1), intStruttID), String.Format("@{0}@", tabCampiTabella(0)))
            Do Until CurrentRecord Is Nothing
                Dim intElemID As Integer = CurrentRecord(tabCampiTabella(0))
                logLabel.Text = dbName & " - " & strGruppoDes & " > " & intElemID
                For Each Ti As eArcBocchetteTi In tabTestoTi
                    ' A field hidden for this connection type is skipped and never logged, even if
                    ' empty.
                    If clsTabElementiBocchette.IsElemColumnVisible(Ti, fam_elem) AndAlso _
                        checkString(CurrentRecord(CInt(Ti))).Length = 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "vuoto", "")
                    End If
                Next
                For Each Ti As eArcBocchetteTi In tabNumericTi
                    ' The numeric fields use the same visibility test, so for example a diameter
                    ' is only required where the connection type shows it.
                    If clsTabElementiBocchette.IsElemColumnVisible(Ti, fam_elem) AndAlso _
                        checkDouble(CurrentRecord(CInt(Ti))) <= 0 Then
                        LogCheck(dbName, strGruppoDes, intElemID, GetNomeCampo(intDB, intTabella, Ti), "<=0", "")
                    End If
                Next

                ' Advancing here moves to the next element of the current group. The outer loop
                ' then moves to the next group row.
                AvanzaDato()
            Loop
        Next
    End Sub
#End Region 'Controlli Database

End Module
End Namespace

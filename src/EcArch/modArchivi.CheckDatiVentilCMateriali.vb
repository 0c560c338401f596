' Validates the archived catalogue records of one manufacturer, intGestDitteID, in seven database
' archives: fan convectors, valves, miscellaneous items, pipes, reducers, floor panels and
' materials. Every routine follows the same path. It filters the group table down to that
' manufacturer, takes the group records that CheckGruppi yields for vDataMin, and checks required
' group fields. It then re-filters the element table to each group's children and walks them
' through the shared CurrentRecord/AvanzaDato cursor. Each problem goes to LogCheck as archive
' name, group label, element ID (0 for group-level issues), field name, problem text and note, and
' the status label tracks progress.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlServerCe
Imports ZedGraph
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports EcArch
Imports Valvano.EcDitte

Namespace EcArch
Partial Module modArchivi

    ''' <summary>
    ''' Checks the fan-convector archive. Each group needs a code in field 2 and a value in field
    ''' 11. Each element needs every eVentilCGenTiMi field filled and every eVentilCGenTiMaggZ field
    ''' strictly positive, with no visibility filtering, so every listed field is checked on every
    ''' element.
    ''' </summary>
    Private Sub CheckDati14VentilC(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                   ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)
        Dim eDB As eArcDB = eArcDB.VentilConv
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        ' Fields that must not be empty. Each enum value is cast with CInt and used directly as
        ' the column position in CurrentRecord, so the enum values must match the element table's
        ' column layout.
        Dim eVentilCGenTiMi() As eArcVentilCTi = _
            {eArcVentilCTi.Descrizione, eArcVentilCTi.Tipo}
        ' Fields that must be strictly greater than zero. Zero and negative values alike are
        ' logged with "<=0".
        Dim eVentilCGenTiMaggZ() As eArcVentilCTi = _
            {eArcVentilCTi.QnomRisc, eArcVentilCTi.PmaxRisc, eArcVentilCTi.PmedRisc, _
             eArcVentilCTi.Contenuto, eArcVentilCTi.DpK, eArcVentilCTi.PortK, _
             eArcVentilCTi.Pmed_raffr_sens, eArcVentilCTi.K, eArcVentilCTi.Pmin_raffr_sens, _
             eArcVentilCTi.Pmax_raffr_sens, eArcVentilCTi.Esp_n, eArcVentilCTi.Pmin_raffr_tot, _
             eArcVentilCTi.PminRisc, eArcVentilCTi.Pmed_raffr_tot, eArcVentilCTi.QNom_raffr, eArcVentilCTi.Pmax_raffr_tot, _
             eArcVentilCTi.Massa}

        ' Archive name that opens every log entry and the status label text.
        Dim strFileName As String = creaNomeArchivio(eDB)
        ' Separate field maps for groups and elements, because ID and IDPadre sit at different
        ' positions in each table; both are indexed by eCampiFissi.
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' Filter and sort expressions wrap field positions in @ signs. If the IDPadre position
        ' were 7 and intGestDitteID were 5, the filter would read "@7@=5" and the sort "@2@". That
        ' orders groups by field 2, the same field used as their code below.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   String.Format("@{0}@", 2))
        ' Group values are read from the yielded Hashtable, never from CurrentRecord, because the
        ' element filter inside this loop moves the shared cursor to the element table.
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            Code = checkString(gruppoRecord(2))
            ' A group with no code is labelled by its ID, e.g. "ID gruppo: 38", so later entries
            ' still identify it. The missing code is logged once with element ID 0, marking it as
            ' a group-level issue.
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_14_00_02_Text, "vuoto", "")
            End If

            ' For group fields the field name comes from a resource string rather than
            ' GetNomeCampo, since GetNomeCampo is only called here for the element table.
            If checkString(gruppoRecord(11)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_14_00_11_Text, "vuoto", "")
            End If

            ' Children of the current group, sorted by element ID. This replaces what
            ' CurrentRecord points to for the rest of the iteration.
            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            ' An empty group leaves CurrentRecord Nothing at once, and no element checks run. The
            ' loop ends only because AvanzaDato is reached on every pass.
            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                ' Refreshed per element so the UI shows progress, e.g. "archive - ABC > 12".
                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To eVentilCGenTiMi.Length - 1
                    If checkString(CurrentRecord(CInt(eVentilCGenTiMi(i)))).Length = 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eVentilCGenTiMi(i)), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To eVentilCGenTiMaggZ.Length - 1
                    ' The value is converted with checkDouble and compared against zero.
                    If checkDouble(CurrentRecord(CInt(eVentilCGenTiMaggZ(i)))) <= 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eVentilCGenTiMaggZ(i)), "<=0", "")
                    End If
                Next

                ' Moves the cursor on. Without it the same element would be checked forever.
                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the valve archive. It follows the same flow as CheckDati14VentilC, but each element
    ''' column is checked only if clsTabElementiValvole reports it visible for the group's type. It
    ''' also adds a rule tying a group flag to the element's number of adjustments.
    ''' </summary>
    Private Sub CheckDati15ValvoleGen(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                    ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Valvole
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim eValvGenTiMi() As eArcValvGenTi = _
            {eArcValvGenTi.Modello, eArcValvGenTi.Diametro, eArcValvGenTi.Tipo}
        Dim eValvGenTiMaggZ() As eArcValvGenTi = _
            {eArcValvGenTi.K, eArcValvGenTi.Esp_n, eArcValvGenTi.Portata_eq}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' Groups are sorted by field 1, which is also read as the group code.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   String.Format("@{0}@", 1))
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            Code = checkString(gruppoRecord(1))
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_15_00_01_Text, "vuoto", "")
            End If

            ' Group field 4 must be present.
            If checkString(gruppoRecord(4)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_15_00_04_Text, "vuoto", "")
            End If

            ' The group's type decides which element columns apply. A column rejected for this
            ' type is never checked, so an empty value there produces no entry.
            Dim tipologia As Integer = checkInt(gruppoRecord(6))

            ' Group flag from field 2, used only by the adjustment check further down.
            Dim exludeData As Boolean = checkBool(gruppoRecord(2))

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To eValvGenTiMi.Length - 1
                    If clsTabElementiValvole.IsElemColumnVisible(eValvGenTiMi(i), tipologia) Then
                        If checkString(CurrentRecord(CInt(eValvGenTiMi(i)))).Length = 0 Then
                            LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eValvGenTiMi(i)), "vuoto", "")
                        End If
                    End If
                Next

                For i As Integer = 0 To eValvGenTiMaggZ.Length - 1
                    If clsTabElementiValvole.IsElemColumnVisible(eValvGenTiMaggZ(i), tipologia) Then
                        If checkDouble(CurrentRecord(CInt(eValvGenTiMaggZ(i)))) <= 0 Then
                            ' Only the exponent gets an explanatory note; the other fields log an
                            ' empty note.
                            Dim nota As String = If(eValvGenTiMaggZ(i) = eArcValvGenTi.Esp_n, "Tipicamente pari a 2", "")
                            LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eValvGenTiMaggZ(i)), "<=0", nota)
                        End If
                    End If
                Next

                ' All three conditions must hold. AndAlso short-circuits, so NumRegolazioni is
                ' read only when the group flag is set and the column applies to this type.
                ' Example: flag True, column visible, value 0 gives one entry; flag False gives
                ' none whatever the value.
                If exludeData AndAlso _
                    clsTabElementiValvole.IsElemColumnVisible(eArcValvGenTi.NumRegolazioni, tipologia) AndAlso _
                    checkLong(CurrentRecord(CInt(eArcValvGenTi.NumRegolazioni))) <= 0 Then
                    Dim nota As String = "Gruppo Regolabile ma elemento senza regolazioni"
                    ' The problem text "vedi Nota" sends the reader to the note, which carries the
                    ' explanation.
                    LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eArcValvGenTi.NumRegolazioni), "vedi Nota", nota)
                End If

                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the miscellaneous-items archive. Groups have no code field here, so every group is
    ''' labelled by its ID. Element columns are filtered by clsTabElementiVari using a group boolean
    ''' instead of a type number.
    ''' </summary>
    Private Sub CheckDati16Vari(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                    ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Vari
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim eVariTiMi() As eArcVariTi = _
            {eArcVariTi.Tipo, eArcVariTi.Modello, eArcVariTi.Misura}
        Dim eVariTiMaggZ() As eArcVariTi = _
            {eArcVariTi.K, eArcVariTi.Esponente}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' An empty sort expression is passed, so no ordering field is requested for the groups.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   "")
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            ' Code is still empty at this point, so the branch always runs. Every group gets the
            ' "ID gruppo" label, and no entry is logged for it.
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
            End If

            ' Group field 3 is the only required group field in this archive.
            If checkString(gruppoRecord(3)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_16_00_03_Text, "vuoto", "")
            End If

            ' Boolean from group field 7, used only as the visibility criterion for element
            ' columns.
            Dim strInCaricoA As Boolean = checkBool(gruppoRecord(7))

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To eVariTiMi.Length - 1
                    If clsTabElementiVari.IsElemColumnVisible(eVariTiMi(i), strInCaricoA) Then
                        If checkString(CurrentRecord(CInt(eVariTiMi(i)))).Length = 0 Then
                            LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eVariTiMi(i)), "vuoto", "")
                        End If
                    End If
                Next

                For i As Integer = 0 To eVariTiMaggZ.Length - 1
                    If clsTabElementiVari.IsElemColumnVisible(eVariTiMaggZ(i), strInCaricoA) Then
                        If checkDouble(CurrentRecord(CInt(eVariTiMaggZ(i)))) <= 0 Then
                            ' Same note as the valve exponent, here attached to Esponente.
                            Dim nota As String = If(eVariTiMaggZ(i) = eArcVariTi.Esponente, "Tipicamente pari a 2", "")
                            LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eVariTiMaggZ(i)), "<=0", nota)
                        End If
                    End If
                Next

                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the pipe archive. It carries the most group-level rules: four text fields and three
    ''' numeric fields, checked in that fixed order. Each element needs a nominal diameter plus a
    ''' positive inner diameter and thickness.
    ''' </summary>
    Private Sub CheckDati17Tubi(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                    ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Tubi
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim eTubiTiMi() As eArcTubiTi = _
            {eArcTubiTi.DiamNom}
        Dim eTubiTiMaggZ() As eArcTubiTi = _
            {eArcTubiTi.DiamInt, eArcTubiTi.Spessore}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' Groups are sorted by field 1, the field used as their code.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   String.Format("@{0}@", 1))
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            Code = checkString(gruppoRecord(1))
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_01_Text, "vuoto", "")
            End If

            ' The next four checks require text in group fields 16, 13, 2 and 10; each missing one
            ' gives its own entry with element ID 0.
            If checkString(gruppoRecord(16)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_16_Text, "vuoto", "")
            End If

            If checkString(gruppoRecord(13)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_13_Text, "vuoto", "")
            End If

            If checkString(gruppoRecord(2)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_02_Text, "vuoto", "")
            End If

            If checkString(gruppoRecord(10)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_10_Text, "vuoto", "")
            End If

            ' Group fields 9, 4 and 8 must be strictly positive. A value of 0 is flagged just like
            ' a negative one.
            If checkDouble(gruppoRecord(9)) <= 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_09_Text, "<=0", "")
            End If

            If checkDouble(gruppoRecord(4)) <= 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_04_Text, "<=0", "")
            End If

            If checkDouble(gruppoRecord(8)) <= 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_17_00_08_Text, "<=0", "")
            End If

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                ' Only one field is required to be non-empty for pipe elements.
                For i As Integer = 0 To eTubiTiMi.Length - 1
                    If checkString(CurrentRecord(CInt(eTubiTiMi(i)))).Length = 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eTubiTiMi(i)), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To eTubiTiMaggZ.Length - 1
                    If checkDouble(CurrentRecord(CInt(eTubiTiMaggZ(i)))) <= 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eTubiTiMaggZ(i)), "<=0", "")
                    End If
                Next

                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the reducer archive. Like CheckDati16Vari it has no group code, so groups are
    ''' labelled by ID. Group field 4 must be present; element checks apply to every element, with
    ''' no visibility filter.
    ''' </summary>
    Private Sub CheckDati20Riduttori(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                    ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Riduttori
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim eRiduttTiMi() As eArcRiduttTi = _
            {eArcRiduttTi.Codice, eArcRiduttTi.Modello, eArcRiduttTi.Tipo}
        Dim eRiduttTiMaggZ() As eArcRiduttTi = _
            {eArcRiduttTi.PMaxMonte, eArcRiduttTi.PMinValle, eArcRiduttTi.PMaxValle, eArcRiduttTi.TMaxEsercizio}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' No sort field is requested for reducer groups.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   "")
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            ' Code is still empty here, so every reducer group is labelled by its ID without a log
            ' entry.
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
            End If

            If checkString(gruppoRecord(4)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_20_00_04_Text, "vuoto", "")
            End If

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To eRiduttTiMi.Length - 1
                    If checkString(CurrentRecord(CInt(eRiduttTiMi(i)))).Length = 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eRiduttTiMi(i)), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To eRiduttTiMaggZ.Length - 1
                    ' All four pressure and temperature limits must be strictly positive.
                    If checkDouble(CurrentRecord(CInt(eRiduttTiMaggZ(i)))) <= 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eRiduttTiMaggZ(i)), "<=0", "")
                    End If
                Next

                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the floor-panel archive. Groups need a code in field 2 and a value in field 3.
    ''' Elements need text and positive-dimension fields, plus one rule that depends on another
    ''' field of the same element.
    ''' </summary>
    Private Sub CheckDati21PannPavimento(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                    ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Pannelli
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim ePannPavimentoTiMi() As eArcPannTi = _
            {eArcPannTi.Modello, eArcPannTi.Serie, eArcPannTi.CodIsol}
        Dim ePannPavimentoTiMaggZ() As eArcPannTi = _
            {eArcPannTi.Spessore, eArcPannTi.PassoStep, eArcPannTi.PassoMin, eArcPannTi.PassoMax}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' Groups are sorted by field 2, matching the code field read below.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   String.Format("@{0}@", 2))
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            Code = checkString(gruppoRecord(2))
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_21_00_02_Text, "vuoto", "")
            End If

            If checkString(gruppoRecord(3)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_21_00_03_Text, "vuoto", "")
            End If

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To ePannPavimentoTiMi.Length - 1
                    If checkString(CurrentRecord(CInt(ePannPavimentoTiMi(i)))).Length = 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, ePannPavimentoTiMi(i)), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To ePannPavimentoTiMaggZ.Length - 1
                    ' Thickness and the three pitch values must all be strictly positive.
                    If checkDouble(CurrentRecord(CInt(ePannPavimentoTiMaggZ(i)))) <= 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, ePannPavimentoTiMaggZ(i)), "<=0", "")
                    End If
                Next
                ' HBugna is required only when ConBugne is set on the same element. Example:
                ' ConBugne False with HBugna 0 gives no entry; ConBugne True with HBugna 0 gives
                ' one "<=0" entry for HBugna.
                If checkBool(CurrentRecord(CInt(eArcPannTi.ConBugne))) AndAlso _
                     checkDouble(CurrentRecord(CInt(eArcPannTi.HBugna))) <= 0 Then
                    LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eArcPannTi.HBugna), "<=0", "")
                End If
                AvanzaDato()

            End While

        Next
    End Sub

    ''' <summary>
    ''' Checks the materials archive. Groups need a code in field 3 and a value in field 6. Each
    ''' element needs a description and four strictly positive physical properties, with no
    ''' visibility filtering.
    ''' </summary>
    Private Sub CheckDati22Materiali(ByVal vDataMin As String, ByVal intGestDitteID As Integer, _
                                   ByVal logLabel As System.Windows.Forms.ToolStripStatusLabel)

        Dim eDB As eArcDB = eArcDB.Materiali
        Dim eTabG As eArcTable = eArcTable.Gruppi
        Dim eTab As eArcTable = eArcTable.Elementi
        Dim eMaterialiTiMi() As eArcMatTi = _
            {eArcMatTi.enuDescr}
        Dim eMaterialiTiMaggZ() As eArcMatTi = _
            {eArcMatTi.enuConduttivita, eArcMatTi.enuTrasmittanza, eArcMatTi.enuCapacitaTerm, eArcMatTi.enuMassaVol}

        Dim strFileName As String = creaNomeArchivio(eDB)
        Dim intParentField() As Integer = creaArrayCampi(eDB, eTabG)
        Dim intMyField() As Integer = creaArrayCampi(eDB, eTab)
        ' Groups are sorted by field 3, the same field read as the group code.
        FiltraDati(eDB, eTabG, eArcType.US, _
                   String.Format("@{0}@={1}", intParentField(modConstants.eCampiFissi.IDPadre), intGestDitteID), _
                   String.Format("@{0}@", 3))
        For Each gruppoRecord As Hashtable In CheckGruppi(vDataMin, intParentField)
            Dim Code As String = ""
            Dim IDGruppo As Integer = gruppoRecord(intParentField(modConstants.eCampiFissi.ID))
            Code = checkString(gruppoRecord(3))
            If Code.Length = 0 Then
                Code = "ID gruppo: " & IDGruppo.ToString
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_22_00_03_Text, "vuoto", "")
            End If

            ' Group field 6 must be present.
            If checkString(gruppoRecord(6)).Length = 0 Then
                LogCheck(strFileName, Code, 0, My.Resources.strDBConfig_22_00_06_Text, "vuoto", "")
            End If

            FiltraDati(eDB, eTab, eArcType.US, _
                       String.Format("@{0}@={1}", intMyField(modConstants.eCampiFissi.IDPadre), IDGruppo), _
                       String.Format("@{0}@", intMyField(modConstants.eCampiFissi.ID)))

            While CurrentRecord IsNot Nothing
                Dim ID As Integer = CurrentRecord(intMyField(modConstants.eCampiFissi.ID))

                logLabel.Text = strFileName & " - " & Code & " > " & ID.ToString()

                For i As Integer = 0 To eMaterialiTiMi.Length - 1
                    If checkString(CurrentRecord(CInt(eMaterialiTiMi(i)))).Length = 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eMaterialiTiMi(i)), "vuoto", "")
                    End If
                Next

                For i As Integer = 0 To eMaterialiTiMaggZ.Length - 1
                    ' Conductivity, transmittance, thermal capacity and volumetric mass are each
                    ' logged separately when not above zero.
                    If checkDouble(CurrentRecord(CInt(eMaterialiTiMaggZ(i)))) <= 0 Then
                        LogCheck(strFileName, Code, ID, GetNomeCampo(eDB, eTab, eMaterialiTiMaggZ(i)), "<=0", "")
                    End If
                Next

                AvanzaDato()

            End While

        Next
    End Sub

End Module
End Namespace

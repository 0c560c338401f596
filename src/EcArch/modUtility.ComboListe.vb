Imports Valvano

Namespace EcArch
Partial Public Module modUtility

#Region "Utility Generali"

    ''' <summary>
    ''' Returns the fixed choices for one drop-down, picked by archive id, then table id, then field
    ''' id. Any combination not listed below gives an empty list, never Nothing, so callers can bind
    ''' the result directly.
    ''' </summary>
    Friend Function GetComboListValues(ByVal vintIDArch As Integer, _
                                       ByVal vintIDTable As Integer, _
                                       ByVal vintIDCombo As Integer) As System.Collections.Generic.List(Of clsGenericComboItem)

        ' A new list is built on each call, so a caller may sort or change it without affecting
        ' other drop-downs.
        Dim odsp As New System.Collections.Generic.List(Of clsGenericComboItem)

        ' The integer is converted to the enum with no range check. A value that matches no Case
        ' falls through every Select and leaves the list empty rather than raising an error.
        Dim oAarch As EcDitte.eArcDB = vintIDArch
        ' The same field id is read through a different enum in each archive and table branch. A
        ' given number can therefore name unrelated fields, depending on the archive and table it
        ' arrives with.
        Select Case oAarch
            ' Every archive branch below follows one pattern. The table id is converted to
            ' eArcTable, and the field id to that archive's own enum. The matching Case then adds
            ' items in display order. Example: Bruciatori, Gruppi and CombustType give four items
            ' whose codes read 1, 3, 2, 0 from top to bottom.
            Case EcDitte.eArcDB.Bruciatori
                ' Only the Gruppi table is handled for Bruciatori, so any other table id for this
                ' archive returns the empty list created at the top of the function.
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        ' Here the field id is read as eArcBrucTg. Only CombustType and
                        ' DinRegTiDispos add items; every other field id of this table leaves the
                        ' list empty.
                        Dim oCbxTg As EcDitte.eArcBrucTg = vintIDCombo
                        Select Case oCbxTg
                            Case EcDitte.eArcBrucTg.CombustType
                                ' List order is the order the user sees; the second argument is
                                ' the stored code. This field shows 1, 3, 2, 0, so keep each
                                ' description paired with its code if entries are reordered.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_3_0, 1))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_3_1, 3))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_3_2, 2))
                                ' The last entry stores 0, so 0 is a real choice here and not an
                                ' empty value.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_3_3, CInt(0)))
                            ' Four choices stored as 0 to 3 in ascending order, so an item's
                            ' position in the list equals its code. Code 0 also exists in
                            ' CombustType, but there it sits at the bottom, not at the top.
                            Case EcDitte.eArcBrucTg.DinRegTiDispos
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_7_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_7_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_7_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_2_0_7_3, CInt(3)))
                        End Select
                End Select

            ' Only the Gruppi table of Generatori has lists. GetComboCfgInfo gives Gruppi fields 8
            ' and 9 of this archive three columns: Field01 at width 75, hidden numeric Field02 and
            ' Field03 at width 150. Every other field gets one 225-wide text column plus the
            ' hidden Field02.
            Case EcDitte.eArcDB.Generatori

                ' A table id other than Gruppi ends this Select without adding anything, so the
                ' caller gets an empty list.
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        ' The field id is read as eArcGenTg here. The same number passed with
                        ' Bruciatori would be matched against eArcBrucTg instead and could select
                        ' an unrelated list.
                        Dim oCbxTg As EcDitte.eArcGenTg = vintIDCombo
                        Select Case oCbxTg
                            ' Seven choices with codes 0 to 6 in ascending order. Position equals
                            ' code, so the third entry stores 2.
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC2
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_3, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_4, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_5, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_3_6, CInt(6)))
                            ' Same shape as the list above, seven choices coded 0 to 6. Each text
                            ' comes from its own resource, so the two lists can be reworded
                            ' independently.
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC4
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_3, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_4, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_5, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_5_6, CInt(6)))
                            ' Four choices with codes 0 to 3 in ascending order. A stored 4, 5 or
                            ' 6 matches no entry here, although it would match in the two lists
                            ' above.
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC3
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_6_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_6_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_6_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_6_3, CInt(3)))
                            ' Three choices with codes 0 to 2 in ascending order. Any stored value
                            ' above 2 shows no selection.
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC6
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_7_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_7_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_3_0_7_2, CInt(2)))
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoC1
                                ' These entries use the three-argument constructor: a one-letter
                                ' string first, then the numeric code, then the resource text
                                ' last. Keep each letter with its code, because the order is
                                ' different from the two-argument entries.
                                odsp.Add(New clsGenericComboItem("B", 0, My.Resources.strComboDesc_3_0_8_0))
                                ' Codes rise by one per entry: B stores 0, C stores 1 and N stores
                                ' 2. Within this list the position also equals the code.
                                odsp.Add(New clsGenericComboItem("C", 1, My.Resources.strComboDesc_3_0_8_1))
                                odsp.Add(New clsGenericComboItem("N", 2, My.Resources.strComboDesc_3_0_8_2))
                            Case EcDitte.eArcGenTg.GruppoIscrizioneTipoIspesl
                                ' Same three-argument form as above. Letters and codes 0 to 4 are
                                ' paired one to one in the order shown.
                                odsp.Add(New clsGenericComboItem("A", 0, My.Resources.strComboDesc_3_0_9_0))
                                odsp.Add(New clsGenericComboItem("F", 1, My.Resources.strComboDesc_3_0_9_1))
                                odsp.Add(New clsGenericComboItem("G", 2, My.Resources.strComboDesc_3_0_9_2))
                                odsp.Add(New clsGenericComboItem("H", 3, My.Resources.strComboDesc_3_0_9_3))
                                ' V with code 4 closes the list, so a stored 5 or above selects
                                ' nothing.
                                odsp.Add(New clsGenericComboItem("V", 4, My.Resources.strComboDesc_3_0_9_4))
                        End Select
                End Select
            ' CompCentrale has one list, built at run time from module-level arrays rather than
            ' fixed entries. GetComboCfgInfo gives Gruppi field 26 of this archive a 225-wide text
            ' column plus the hidden numeric Field02, the same layout as its default branch.
            Case EcDitte.eArcDB.CompCentrale
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        ' The field id is read as eArcCompCentrTg, and only IDtipologia adds
                        ' items.
                        Dim eIDTg As EcDitte.eArcCompCentrTg = vintIDCombo
                        Select Case eIDTg
                            ' Example: if the id array spans indexes 0 to 2, three items are
                            ' added. Item 0 pairs mastrCompCentrDescrizione(0) with
                            ' maintCompCentrIDTipologia(0), and so on. An empty id array has upper
                            ' bound -1, so the loop adds nothing.
                            Case EcDitte.eArcCompCentrTg.IDtipologia
                                ' The choices come from two module-level parallel arrays, not from
                                ' resources. The loop takes its bounds from the id array only, so
                                ' the description array must cover at least the same index range.
                                ' If either array is Nothing this throws instead of returning an
                                ' empty list.
                                For idr As Integer = maintCompCentrIDTipologia.GetLowerBound(0) To maintCompCentrIDTipologia.GetUpperBound(0)
                                    ' Each id becomes the stored code, and the description at the
                                    ' same index becomes its text. Order and codes follow whatever
                                    ' the arrays hold when this is called.
                                    odsp.Add(New clsGenericComboItem(mastrCompCentrDescrizione(idr), maintCompCentrIDTipologia(idr)))
                                Next
                        End Select
                End Select
            ' For Pompe, only the Elementi table id produces items. Gruppi or any other table id
            ' for this archive leaves the list empty.
            Case EcDitte.eArcDB.Pompe
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    ' For this archive only the Tip table has a list; a Tag table id returns an
                    ' empty list.
                    Case EcDitte.eArcTable.Elementi
                        ' The field id is read as eArcPompeTi. Motore is the only field with
                        ' choices.
                        Dim eType As EcDitte.eArcPompeTi = vintIDCombo
                        Select Case eType
                            Case EcDitte.eArcPompeTi.Motore
                                ' Codes start at 1, so a stored 0 matches none of these choices.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_6_1_18_1, CInt(1)))
                                ' Motore ends at code 2, so any stored value other than 1 or 2
                                ' shows no selection.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_6_1_18_2, CInt(2)))
                        End Select
                End Select
            ' Valvole has three lists, all in the Elementi table and read through eArcValvGenTi:
            ' Tipologia, Posizione and GasDiProva. Other table or field ids give the empty list.
            Case EcDitte.eArcDB.Valvole
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        Dim eTypeCBX As EcDitte.eArcValvGenTi = vintIDCombo
                        Select Case eTypeCBX
                            Case EcDitte.eArcValvGenTi.Tipologia
                                ' Codes here are values of eValvGenTipologia rather than literals,
                                ' so changing that enum changes what gets stored. The eNone choice
                                ' is added last and appears at the bottom of the list.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_42_0, eValvGenTipologia.eDritta))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_42_1, eValvGenTipologia.eSquadra))
                                ' The resource suffixes of Tipologia run 0, 1, 2 and then jump to
                                ' 9 for the eNone entry that follows.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_42_2, eValvGenTipologia.eDoppiaSquadra))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_42_9, eValvGenTipologia.eNone))
                            Case EcDitte.eArcValvGenTi.Posizione
                                ' Codes come from eValvGenPosizione, with its eNone choice again
                                ' last.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_43_0, eValvGenPosizione.eSinistra))
                                ' Posizione uses the same suffix scheme as Tipologia: 0 and 1 for
                                ' the two real choices and 9 for eNone.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_43_1, eValvGenPosizione.eDestra))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_43_9, eValvGenPosizione.eNone))
                            Case EcDitte.eArcValvGenTi.GasDiProva
                                ' Thirty-five choices with codes 1 to 35 in ascending order. There
                                ' is no 0 entry, so a stored 0 selects nothing.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_3, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_4, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_5, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_6, CInt(6)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_7, CInt(7)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_8, CInt(8)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_9, CInt(9)))
                                ' Resource suffix and stored code are equal throughout this list.
                                ' For example, strComboDesc_15_1_45_10 stores 10, which makes a
                                ' skipped or shifted entry easy to spot.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_10, CInt(10)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_11, CInt(11)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_12, CInt(12)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_13, CInt(13)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_14, CInt(14)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_15, CInt(15)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_16, CInt(16)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_17, CInt(17)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_18, CInt(18)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_19, CInt(19)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_20, CInt(20)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_21, CInt(21)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_22, CInt(22)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_23, CInt(23)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_24, CInt(24)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_25, CInt(25)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_26, CInt(26)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_27, CInt(27)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_28, CInt(28)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_29, CInt(29)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_30, CInt(30)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_31, CInt(31)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_32, CInt(32)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_33, CInt(33)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_34, CInt(34)))
                                ' Code 35 is the last entry, so a stored 36 or above selects
                                ' nothing.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_15_1_45_35, CInt(35)))
                        End Select
                End Select
            ' Materiali reads its field id through two enums: eArcMatGruppoTg for the Gruppi table
            ' and eArcMatTImg for the Archivio table. Elementi and any other table id give an
            ' empty list.
            Case EcDitte.eArcDB.Materiali
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        ' Among the eArcMatGruppoTg fields only Famiglia has choices.
                        Dim eCBXTg As EcDitte.eArcMatGruppoTg = vintIDCombo
                        Select Case eCBXTg
                            Case EcDitte.eArcMatGruppoTg.Famiglia
                                ' Codes run 1 to 7 in display order. Each code is one more than
                                ' the item's position in the list, for example the third entry
                                ' stores 3.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_3, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_4, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_5, CInt(6)))
                                ' Code 7 ends the Famiglia list. The resource suffix is one less
                                ' than the code throughout, so strComboDesc_22_0_2_6 stores 7.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_0_2_6, CInt(7)))
                        End Select
                    ' This archive has a second table, TagImg, whose field ids are read as
                    ' eArcMatTImg rather than eArcMatGruppoTg.
                    Case EcDitte.eArcTable.Archivio
                        ' Only fldDrawMode adds items for this table; any other field id leaves
                        ' the list empty.
                        Dim eCBXTg As EcDitte.eArcMatTImg = vintIDCombo
                        Select Case eCBXTg
                            Case EcDitte.eArcMatTImg.fldDrawMode
                                ' Unlike the Tag list above, this one starts at code 0.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_3_4_0, CInt(0)))
                                ' In the fldDrawMode list the resource suffix equals the code, so
                                ' strComboDesc_22_3_4_1 stores 1. In the Famiglia list above the
                                ' suffix is one less than the code.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_3_4_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_3_4_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_22_3_4_3, CInt(3)))
                        End Select
                End Select
            ' Strutture has lists in both Gruppi and Elementi. A field named Tipo exists in each
            ' enum, but the two lists differ: Gruppi Tipo stores 1, 2, 3 and 5, while Elementi
            ' Tipo stores 1, 2 and 3.
            Case EcDitte.eArcDB.Strutture
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        ' Gruppi field ids are read as eArcStrutTg. Tipo and SottoCategoria are
                        ' the two fields with items.
                        Dim eCBXTg As EcDitte.eArcStrutTg = vintIDCombo
                        Select Case eCBXTg
                            Case EcDitte.eArcStrutTg.Tipo
                                ' For Gruppi Tipo, the first three codes are 1 to 3 in display
                                ' order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_3_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_3_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_3_2, CInt(3)))
                                ' Code 4 is skipped: the fourth choice stores 5. Do not renumber
                                ' it, or records already saved with 5 lose their match.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_3_3, CInt(5)))
                            Case EcDitte.eArcStrutTg.SottoCategoria
                                ' Only codes 1 and 2 exist for this field.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_7_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_0_7_1, CInt(2)))
                        End Select
                    ' The Tip table of this archive has its own enum, eArcStrutTi, checked
                    ' separately from the Tag branch.
                    Case EcDitte.eArcTable.Elementi
                        ' Elementi field ids are read through eArcStrutTi instead. The same number
                        ' can therefore pick a different field here than under Gruppi.
                        Dim eCBXTi As EcDitte.eArcStrutTi = vintIDCombo
                        Select Case eCBXTi
                            ' ProvDati has four choices with codes 1 to 4 in ascending order.
                            ' There is no 0 entry.
                            Case EcDitte.eArcStrutTi.ProvDati
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_12_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_12_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_12_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_12_3, CInt(4)))
                            ' Elementi Tipo has three choices coded 1 to 3. It has no code 5,
                            ' unlike the Gruppi Tipo list.
                            Case EcDitte.eArcStrutTi.Tipo
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_20_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_20_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_20_2, CInt(3)))
                            Case EcDitte.eArcStrutTi.Applicazione
                                ' A two-way choice with the first entry stored as 0 and the second
                                ' as 1.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_32_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_23_1_32_1, CInt(1)))
                        End Select
                End Select
            ' PannelliFoto has a single list: Tipo in the Gruppi table, read through
            ' eArcPannFotTg.
            Case EcDitte.eArcDB.PannelliFoto
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTi As EcDitte.eArcPannFotTg = vintIDCombo
                        Select Case eCBXTi
                            ' Five choices covering codes 1 to 5 with no gaps, but they are not
                            ' shown in code order.
                            Case EcDitte.eArcPannFotTg.Tipo
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_24_0_4_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_24_0_4_1, CInt(2)))
                                ' Display order is 1, 2, 5, 3, 4. The choice stored as 5 appears
                                ' third, so position in the list is not the code.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_24_0_4_2, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_24_0_4_3, CInt(3)))
                                ' Code 4 comes last. Sorting by code would give 1, 2, 3, 4, 5 and
                                ' move the entry stored as 5 to the bottom.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_24_0_4_4, CInt(4)))
                        End Select
                End Select

            ' Pannelli_Solari has one field in Gruppi, read through eArcPannSolTg, with two
            ' choices coded 1 and 2. Any other table or field id gives the empty list.
            Case EcDitte.eArcDB.Pannelli_Solari
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTi As EcDitte.eArcPannSolTg = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcPannSolTg.PaginePannSolTg_Tipo
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_25_0_4_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_25_0_4_1, CInt(2)))
                        End Select
                End Select
            ' Sprinkler has lists in both tables: Gruppi field ids are read through eArcSprinkTg,
            ' and Elementi field ids through eArcSprinkTi.
            Case EcDitte.eArcDB.Sprinkler

                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTg As EcDitte.eArcSprinkTg = vintIDCombo
                        Select Case eCBXTg
                            ' Tipologia has two choices, coded 1 and 2.
                            Case EcDitte.eArcSprinkTg.Tipologia
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_0_7_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_0_7_1, CInt(2)))
                        End Select

                    Case EcDitte.eArcTable.Elementi
                        Dim eCBXTi As EcDitte.eArcSprinkTi = vintIDCombo
                        Select Case eCBXTi
                            ' Tipo has ten choices covering codes 1 to 10 with none missing. The
                            ' first seven are in ascending order, each code being its position
                            ' plus one.
                            Case EcDitte.eArcSprinkTi.Tipo
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_3, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_4, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_5, CInt(6)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_6, CInt(7)))
                                ' The last three entries show codes 9, 10 and then 8. Code 8 is
                                ' listed last even though it is numerically lower.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_7, CInt(9)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_8, CInt(10)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_3_9, CInt(8)))
                            Case EcDitte.eArcSprinkTi.Posizione
                                ' Codes 1 to 3, in ascending order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_4_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_4_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_26_1_4_2, CInt(3)))
                        End Select
                End Select
            ' Idranti has one list, in Gruppi, for the field tipo of eArcIdrantiTg.
            Case EcDitte.eArcDB.Idranti
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTi As EcDitte.eArcIdrantiTg = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcIdrantiTg.tipo
                                ' Codes 1 to 4, in ascending order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_27_0_3_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_27_0_3_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_27_0_3_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_27_0_3_3, CInt(4)))
                        End Select
                End Select
            ' Bocchette has one list, in Gruppi, for the field Attacco of eArcBocchetteTg.
            Case EcDitte.eArcDB.Bocchette
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTi As EcDitte.eArcBocchetteTg = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcBocchetteTg.Attacco
                                ' Codes 1 and 2 only.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_28_0_3_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_28_0_3_1, CInt(2)))
                        End Select
                End Select

            ' Anagrafiche has lists only in the Elementi table, read through eArcAnagrafTi.
            ' Qualifica and tipoAlbo are the two fields with items.
            Case EcDitte.eArcDB.Anagrafiche

                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        Dim eCBXTi As EcDitte.eArcAnagrafTi = vintIDCombo
                        Select Case eCBXTi
                            ' Qualifica has three choices coded 0 to 2 in ascending order, with 0
                            ' as a real first choice.
                            Case EcDitte.eArcAnagrafTi.Qualifica
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_29_1_17_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_29_1_17_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_29_1_17_2, CInt(2)))
                            Case EcDitte.eArcAnagrafTi.tipoAlbo
                                ' Codes 0 and 1, in that order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_29_1_21_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_29_1_21_1, CInt(1)))
                        End Select

                End Select

            ' Antincendio has lists only in the Elementi table; any other table id gives the empty
            ' list.
            Case EcDitte.eArcDB.Antincendio
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        ' In this archive the field id is read as eArcCompAntincTi. Only the
                        ' EstinzManualeTi field has a list.
                        Dim eCBXTi As EcDitte.eArcCompAntincTi = vintIDCombo
                        Select Case eCBXTi
                            ' ClasseResist is the one eArcCompAntincTi field with choices here.
                            ' Any other field id adds nothing.
                            Case EcDitte.eArcCompAntincTi.ClasseResist
                                ' Fifteen choices with codes 1 to 15 in ascending order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_3, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_4, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_5, CInt(6)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_6, CInt(7)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_7, CInt(8)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_8, CInt(9)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_9, CInt(10)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_10, CInt(11)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_11, CInt(12)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_12, CInt(13)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_13, CInt(14)))
                                ' The resource suffix is one less than the code throughout this
                                ' list. For example, strComboDesc_30_1_7_9 stores 10, and
                                ' _30_1_7_14 stores 15.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_30_1_7_14, CInt(15)))
                        End Select
                End Select
            ' PompeCalore has four lists, all in Gruppi and read through eArcPompeCaloreTg. Three
            ' of them give their first choice code 0, but TipoSorgenteCalda stores its first
            ' choice as 1.
            Case EcDitte.eArcDB.PompeCalore
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Gruppi
                        Dim eCBXTg As EcDitte.eArcPompeCaloreTg = vintIDCombo
                        Select Case eCBXTg
                            Case EcDitte.eArcPompeCaloreTg.TipoPompaCalore
                                ' This heat-pump field starts at 0 and runs to 2.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_4_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_4_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_4_2, CInt(2)))
                            Case EcDitte.eArcPompeCaloreTg.ModoFunzionamento
                                ' A two-way choice stored as 0 and 1.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_5_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_5_1, CInt(1)))
                            Case EcDitte.eArcPompeCaloreTg.TipoSorgenteFredda
                                ' Eight choices with codes 0 to 7 in ascending order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_3, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_4, CInt(4)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_5, CInt(5)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_6, CInt(6)))
                                ' Code 7 is the last of the eight choices, so a stored 8 or above
                                ' selects nothing.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_7_7, CInt(7)))
                            Case EcDitte.eArcPompeCaloreTg.TipoSorgenteCalda
                                ' The codes are reversed compared with the pair above: the first
                                ' choice stores 1 and the second stores 0. Swapping the lines
                                ' without swapping the codes would invert saved values.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_8_0, CInt(1)))
                                ' This second choice stores 0. A stored 0 therefore shows the
                                ' bottom entry here, while in ModoFunzionamento it shows the top
                                ' one.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_31_0_8_1, CInt(0)))
                        End Select
                End Select
            ' Finestre has three lists, all in Elementi and read through eArcFinestreTi: intTipo,
            ' intPermeabilita and ProvenienzaDati.
            Case EcDitte.eArcDB.Finestre
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        Dim eCBXTi As EcDitte.eArcFinestreTi = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcFinestreTi.intTipo
                                ' Codes 0 to 2. Other window fields below mix 0-based and 1-based
                                ' numbering, so check each list before reusing a code.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_3_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_3_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_3_2, CInt(2)))
                            Case EcDitte.eArcFinestreTi.intPermeabilita
                                ' Five choices with codes 0 to 4.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_10_0, CInt(0)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_10_1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_10_2, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_10_3, CInt(3)))
                                ' Code 4 closes the intPermeabilita list, so a stored 5 or above
                                ' selects nothing.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_10_4, CInt(4)))
                            Case EcDitte.eArcFinestreTi.ProvenienzaDati
                                ' This window field starts at 1, so a stored 0 matches none of
                                ' these choices.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_15_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_15_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_15_2, CInt(3)))
                                ' Codes 1 to 4 here match those of the ProvenienzaDati list of
                                ' Piccoli_Elementi, though each list takes its text from its own
                                ' resources.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_32_1_15_3, CInt(4)))
                        End Select
                End Select
            ' Piccoli_Elementi has one list, in Elementi, for the field ProvenienzaDati of
            ' eArcPiccoliElementiTi.
            Case EcDitte.eArcDB.Piccoli_Elementi
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        Dim eCBXTi As EcDitte.eArcPiccoliElementiTi = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcPiccoliElementiTi.ProvenienzaDati
                                ' Codes 1 to 4, in ascending order.
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_33_1_9_0, CInt(1)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_33_1_9_1, CInt(2)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_33_1_9_2, CInt(3)))
                                odsp.Add(New clsGenericComboItem(My.Resources.strComboDesc_33_1_9_3, CInt(4)))
                        End Select
                End Select
            ' PannSoffitto has one list, in Elementi, for the field NumCircuiti of
            ' eArcPannSoffittoTi.
            Case EcDitte.eArcDB.PannSoffitto
                Dim oTable As EcDitte.eArcTable = vintIDTable
                Select Case oTable
                    Case EcDitte.eArcTable.Elementi
                        Dim eCBXTi As EcDitte.eArcPannSoffittoTi = vintIDCombo
                        Select Case eCBXTi
                            Case EcDitte.eArcPannSoffittoTi.NumCircuiti
                                ' Unlike every other entry, the first argument here is a number
                                ' rather than a resource text. Each entry passes the same number
                                ' twice, so the choice 1 stores 1 and the choice 2 stores 2.
                                odsp.Add(New clsGenericComboItem(1, CInt(1)))
                                odsp.Add(New clsGenericComboItem(2, CInt(2)))
                        End Select
                End Select
        End Select

        ' The list may be empty. That happens when the archive, table or field id is not handled
        ' above, and when a field's Case has no entries.
        Return odsp
    End Function

#End Region

End Module
End Namespace

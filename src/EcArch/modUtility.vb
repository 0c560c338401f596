' Maps each Valvano.EcDitte.eArcDB archive, read through one of two eArcTable views, to the column
' positions of 19 standard fields in that archive's row layout. creaArrayCampi does this with a
' nested Select Case: first on the archive, then on the view. Gruppi is the branch the comments
' call ANAG, and Elementi the one they call FORM. Each matched branch stores literal column
' numbers or negative markers in a newly allocated array and returns it. No module state is read
' or written, so calls need no particular order and do not affect one another.
Imports System.math
Imports EcLib
Namespace EcArch
Partial Public Module modUtility


    '------------------------------------------------------------------------------------------------------------------------
    Public Function creaArrayCampi(ByVal vobjArchivio As Valvano.EcDitte.eArcDB, ByVal vobjTable As Valvano.EcDitte.eArcTable) As Integer()

        ' Returns a 19-slot map for one archive and one table view. Each slot index is a standard
        ' data field, and each value is the column position of that field, or -10 when the archive
        ' has no such field. For example, for Bocchette in the FORM view slot 3 holds 10 and slot
        ' 4 holds -10: the slot 3 field is read from column 10 and the slot 4 field is skipped.
        ' Upper bound 18 gives 19 elements, indices 0 to 18, all starting at 0. A new array is
        ' built on every call, so a caller can change the result without affecting later calls.
        ' Adding a standard field means raising this bound and assigning the new slot in every
        ' branch below.
        Dim intArray(18) As Integer

        ' The starting value is 0, not -10, so a slot a branch leaves unassigned points at column
        ' 0 instead of reading as absent. That is why each branch writes all 19 slots. An archive
        ' with no Case here returns 19 zeros. So does a listed archive asked for any view other
        ' than ANAG or FORM, and so does Ditte asked for FORM, since it has only an ANAG
        ' branch.
        Select Case vobjArchivio

            ' Anagrafiche maps very few slots to real columns. In Gruppi only slots 0, 2, 3, 8 and
            ' 13 are mapped, and columns 2 to 16 are read by no slot. In Elementi only slots 0, 1
            ' and 8 are mapped. Slot 8 is column 17 in Gruppi but column 20 in Elementi, so the
            ' same field sits at a different position in each view. A caller must therefore fetch
            ' the map for the view it is actually reading, not reuse one map for both.
            Case Valvano.EcDitte.eArcDB.Anagrafiche
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        ' Slot 0 is column 0 in every branch of both views. The zero-filled
                        ' fallback also leaves 0 here, so a caller cannot use slot 0 to learn
                        ' whether its archive and view were matched. Changing this value in one
                        ' branch would make that archive the only one whose slot 0 field is read
                        ' from somewhere else.
                        intArray(0) = 0
                        ' -10 is the absence marker used throughout. In ANAG, slot 1 holds -10
                        ' only for Anagrafiche. The other ANAG branches put -1, -2 or -3 there,
                        ' except Ditte, which leaves it at 0. These values are not the marker,
                        ' so testing slot 1 for exactly -10 and testing it for any negative value
                        ' give different answers.
                        intArray(1) = -10
                        intArray(2) = 1
                        intArray(3) = 19
                        ' Slot 4 is -10 in every branch of both views, Ditte and Anagrafiche
                        ' included, so no archive here gives it a column. This also makes it the
                        ' one slot that tells a matched call (-10) from the unmatched fallback
                        ' (0). For instance, Ditte with Elementi returns 0 here, while Ditte with
                        ' Gruppi returns -10.
                        intArray(4) = -10
                        intArray(5) = -10
                        ' Slots 6 and 7 are -10 in every Gruppi layout. In Elementi they are
                        ' either both absent (Anagrafiche, Finestre, Materiali, Piccoli_Elementi,
                        ' Strutture) or both set. When set, slot 7 is always the column right
                        ' after slot 6: for example 14 and 15 for Bocchette, and 40 and 41 for
                        ' Generatori.
                        intArray(6) = -10
                        intArray(7) = -10
                        ' The slots are not written in index order here (9, then 11, 10 and 8),
                        ' and Elementi branches write slot 8 right after slot 1. The order has no
                        ' effect, because each line stores a constant into its own index. Apart
                        ' from Ditte's slot 1, every branch writes each index once. When editing a
                        ' branch, locate the line by its index, not by its position among the
                        ' others.
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = 17
                        ' Slot 12, like slots 14 and 15 below, is -10 in every Gruppi layout.
                        ' These three fields can therefore only be located through the Elementi
                        ' map. There, slot 12 and slot 15 are each set for every archive that has
                        ' an Elementi branch except Anagrafiche.
                        intArray(12) = -10
                        intArray(13) = 18
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        ' Slots 16, 17 and 18 are either all -10 or all set. An archive that sets
                        ' them in Gruppi also sets them in Elementi, and the reverse. When set,
                        ' they are always three consecutive columns and the three highest columns
                        ' in that map. For example, Bocchette uses 8 to 10 in Gruppi, where the
                        ' next highest is 7 (slot 9), and 18 to 20 in Elementi. Adding them to
                        ' only one view of an archive would break this pairing.
                        intArray(18) = -10
                    ' In FORM, slots 2 and 13 are -10 for every archive. In ANAG, slot 2 is set in
                    ' every branch, and slot 13 in every branch except Ditte. The fields in
                    ' those two slots can only be reached through the ANAG view.
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        ' Anagrafiche in FORM maps only slots 0, 1 and 8, so every other field is
                        ' absent in this view.
                        intArray(8) = 20
                        intArray(3) = -10
                        intArray(4) = -10
                        intArray(5) = -10
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = -10
                        intArray(13) = -10
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Bocchette uses columns 0 to 10 in ANAG and 0 to 20 in FORM.
            Case Valvano.EcDitte.eArcDB.Bocchette
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 6
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 7
                        ' Slot 11 is set in ANAG only for Bocchette. Every other ANAG branch
                        ' marks it -10.
                        intArray(11) = 2
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        ' Slot 13 is column 4, one before slot 3 (5). Every Gruppi layout keeps
                        ' slot 13 directly before slot 3, with these exceptions: Anagrafiche (18
                        ' after 19), Tubi (16 after 15), CompCentrale (23, two before 25) and
                        ' Ditte, which leaves slot 13 absent. Generatori (17, 18) and VentilConv
                        ' (11, 12) follow the usual rule.
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 8
                        intArray(17) = 9
                        intArray(18) = 10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 8
                        intArray(3) = 10
                        intArray(4) = -10
                        intArray(5) = 16
                        intArray(6) = 14
                        intArray(7) = 15
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(2) = -10
                        ' Slot 12 is column 12, between slot 14 (11) and slot 15 (13). Most
                        ' Elementi layouts keep slots 14, 12 and 15 as three consecutive columns
                        ' in that order, for example 37, 38 and 39 in Generatori. The exceptions
                        ' are CompCentrale and Materiali, where slot 14 is absent, and CompL46,
                        ' Isolanti, Pompe, Refrigeratori, Riduttori, Scambiatori and Strutture,
                        ' where the three are not contiguous.
                        intArray(12) = 12
                        intArray(13) = -10
                        intArray(14) = 11
                        intArray(15) = 13
                        intArray(16) = 18
                        intArray(17) = 19
                        intArray(18) = 20
                End Select

            Case Valvano.EcDitte.eArcDB.Bruciatori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        ' -2 in ANAG slot 1 is used by Bruciatori, CompCentrale, Generatori, Tubi
                        ' and Vari. It is distinct both from the -1 used by most archives and
                        ' from the -10 marker.
                        intArray(1) = -2
                        ' Slot 2 is column 1 here, as in every Gruppi layout except Tubi (14),
                        ' Valvole (3) and Vari (2). In those three layouts no slot reads column 1
                        ' at all.
                        intArray(2) = 1
                        intArray(3) = 9
                        intArray(4) = -10
                        intArray(5) = 10
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 11
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 8
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 14
                        intArray(17) = 15
                        intArray(18) = 16
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        ' In this FORM layout slot 1 is column 9, and column 1 belongs to slot 11.
                        ' Many FORM layouts do the same (CompCentrale, Generatori, Pannelli,
                        ' Pompe and others), so column 1 is not always the slot 1 field.
                        intArray(1) = 9
                        intArray(8) = 6
                        intArray(3) = 8
                        intArray(4) = -10
                        intArray(5) = 15
                        intArray(6) = 13
                        intArray(7) = 14
                        intArray(9) = -10
                        intArray(11) = 1
                        ' Slot 10 is column 17, just below slots 16 to 18 at 18 to 20. Column 16,
                        ' between slot 5 (15) and slot 10, is read by no slot.
                        intArray(10) = 17
                        intArray(2) = -10
                        intArray(12) = 11
                        intArray(13) = -10
                        intArray(14) = 10
                        intArray(15) = 12
                        intArray(16) = 18
                        intArray(17) = 19
                        intArray(18) = 20
                End Select

            Case Valvano.EcDitte.eArcDB.Collettori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 3
                        intArray(4) = -10
                        intArray(5) = 4
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        ' ANAG slot 10 is set only here (column 6), in PannSoffitto and in
                        ' PompeCalore.
                        intArray(10) = 6
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 2
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 7
                        intArray(17) = 8
                        intArray(18) = 9
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        ' No slot in this FORM layout maps to column 1, and Isolanti's FORM layout
                        ' is the same. A column can therefore be skipped entirely by the map.
                        intArray(1) = 12
                        intArray(8) = 9
                        intArray(3) = 11
                        intArray(4) = -10
                        ' Slot 5 is column 19, two past slot 7 (17), so column 18 is read by no
                        ' slot. In the Bocchette, Bruciatori and Antincendio Elementi maps, slot 5
                        ' is the column directly after slot 7. Columns 20, 22 and 23 are also
                        ' unread in this layout.
                        intArray(5) = 19
                        intArray(6) = 16
                        intArray(7) = 17
                        intArray(9) = -10
                        intArray(11) = 21
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 14
                        intArray(13) = -10
                        intArray(14) = 13
                        intArray(15) = 15
                        intArray(16) = 24
                        intArray(17) = 25
                        intArray(18) = 26
                End Select

            ' Antincendio has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Antincendio
                ' Antincendio's maps match Bocchette's slot for slot in both views, except slots
                ' 10, 11 and 16 to 18. In Gruppi, Bocchette adds slot 11 at column 2 plus slots 16
                ' to 18. In Elementi, Antincendio puts slots 10 and 11 at columns 2 and 3 while
                ' Bocchette leaves them absent, and only Bocchette sets 16 to 18. Each branch
                ' holds its own literals, so a change to one archive's columns does not carry over
                ' to the other.
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 6
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 7
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 8
                        intArray(3) = 10
                        intArray(4) = -10
                        intArray(5) = 16
                        intArray(6) = 14
                        intArray(7) = 15
                        intArray(9) = -10
                        ' Antincendio in FORM gives columns 2 and 3 to slots 10 and 11 and starts slot
                        ' 8 at column 8.
                        intArray(11) = 3
                        intArray(10) = 2
                        intArray(2) = -10
                        intArray(12) = 12
                        intArray(13) = -10
                        intArray(14) = 11
                        intArray(15) = 13
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' CompCentrale is the only archive whose ANAG columns reach higher (up to 32) than its
            ' FORM columns (up to 26).
            Case Valvano.EcDitte.eArcDB.CompCentrale
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -2
                        intArray(2) = 1
                        intArray(3) = 25
                        intArray(4) = -10
                        intArray(5) = 28
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 29
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        ' Slot 13 (23) and slot 3 (25) are two apart here, and column 24 is read
                        ' by no slot. Columns 26 and 27, before slot 5 (28), are unread as well,
                        ' and so are columns 2 to 22. The mapped Gruppi columns are therefore 0,
                        ' 1, 23, 25 and 28 to 32.
                        intArray(13) = 23
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 30
                        intArray(17) = 31
                        intArray(18) = 32
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 13
                        intArray(8) = 15
                        intArray(3) = 12
                        intArray(4) = -10
                        intArray(5) = 20
                        intArray(6) = 18
                        intArray(7) = 19
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 22
                        intArray(2) = -10
                        intArray(12) = 16
                        intArray(13) = -10
                        ' In FORM, slots 14 and 15 are not paired. Here slot 14 is absent while
                        ' slot 15 is column 17, and Materiali and Anagrafiche also leave slot 14
                        ' absent.
                        intArray(14) = -10
                        intArray(15) = 17
                        intArray(16) = 24
                        intArray(17) = 25
                        intArray(18) = 26
                End Select

            ' CompL46 has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.CompL46
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 6
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        ' Slot 9 (7) comes before slot 5 (8) here, and PannelliFoto, Radiatori,
                        ' Valvole, Vari and VentilConv order them the same way, with slot 9
                        ' directly before slot 5. In every other Gruppi layout that sets both
                        ' slots, slot 9 is the column right after slot 5, as with Antincendio's 6
                        ' and 7. Tubi is the exception: its slot 9 is column 2.
                        intArray(9) = 7
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 5
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 5
                        intArray(3) = 11
                        intArray(4) = -10
                        intArray(5) = 13
                        intArray(6) = 8
                        intArray(7) = 9
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = 15
                        intArray(2) = -10
                        ' Slots 14 and 15 take the adjacent columns 6 and 7 here, while slot 12 is
                        ' column 12, right after slot 3 (11). The 14, 12, 15 run seen in most
                        ' Elementi layouts is therefore split in this map.
                        intArray(12) = 12
                        intArray(13) = -10
                        intArray(14) = 6
                        intArray(15) = 7
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Ditte has only an ANAG branch. A FORM request for this archive returns 19 zeros.
            Case Valvano.EcDitte.eArcDB.Ditte
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        ' Slot 1 is not assigned in this branch and keeps its starting value 0,
                        ' not -10. Like Anagrafiche, this layout sets slot 8 and leaves slot 5 at
                        ' -10. It is the only ANAG layout that also leaves slot 13 at -10.
                        intArray(0) = 0
                        intArray(2) = 1
                        ' Because slot 1 is left at 0, slots 0 and 1 both point at column 0 in
                        ' this map. The only other columns read are 1 (slot 2), 10 (slot 8) and 11
                        ' (slot 3), so columns 2 to 9 are skipped.
                        intArray(8) = 10
                        intArray(3) = 11
                        intArray(4) = -10
                        intArray(5) = -10
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(12) = -10
                        intArray(13) = -10
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Finestre uses columns 0 to 6 in ANAG and 0 to 24 in FORM.
            Case Valvano.EcDitte.eArcDB.Finestre
                Select Case vobjTable
                    ' Finestre's Gruppi map is identical, slot for slot, to those of Pannelli,
                    ' Piccoli_Elementi and Sprinkler. In all four, slot 1 is -1, slot 2 is 1, slot
                    ' 13 is 3, slot 3 is 4, slot 5 is 5, slot 9 is 6, and every other slot is -10.
                    ' A change meant for all four must be made in each branch separately.
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 4
                        intArray(4) = -10
                        intArray(5) = 5
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 6
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 3
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        ' Finestre in FORM leaves slots 6, 7, 10 and 11 absent.
                        intArray(8) = 16
                        intArray(3) = 18
                        intArray(4) = -10
                        intArray(5) = 24
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 20
                        intArray(13) = -10
                        intArray(14) = 19
                        intArray(15) = 21
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Generatori spans columns 0 to 27 in ANAG and 0 to 49 in FORM. Apart from PompeCalore, it
            ' has the widest layout here.
            Case Valvano.EcDitte.eArcDB.Generatori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -2
                        intArray(2) = 1
                        intArray(3) = 18
                        intArray(4) = -10
                        intArray(5) = 21
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 22
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 17
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 25
                        intArray(17) = 26
                        intArray(18) = 27
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        ' Slot 1 is column 31 while slot 3 is column 29. In every other Elementi
                        ' layout where slot 1 is not column 1, slot 1 is the column right after
                        ' slot 3: Bruciatori has 9 after 8, and Tubi has 15 after 14. Here column
                        ' 30 lies between them and no slot reads it.
                        intArray(1) = 31
                        intArray(8) = 27
                        intArray(3) = 29
                        intArray(4) = -10
                        intArray(5) = 42
                        intArray(6) = 40
                        intArray(7) = 41
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 44
                        intArray(2) = -10
                        intArray(12) = 38
                        intArray(13) = -10
                        intArray(14) = 37
                        intArray(15) = 39
                        intArray(16) = 47
                        intArray(17) = 48
                        intArray(18) = 49
                End Select

            ' Idranti has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Idranti
                Select Case vobjTable
                    ' Idranti's Gruppi map equals Riduttori's, but with slots 16 to 18 left
                    ' absent. Both put slot 13 at 4, slot 3 at 5, slot 5 at 7 and slot 9 at 8, so
                    ' columns 2, 3 and 6 are read by no slot. Refrigeratori differs from this map
                    ' only in moving slots 5 and 9 to columns 8 and 9.
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 7
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 8
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 13
                        intArray(3) = 15
                        intArray(4) = -10
                        intArray(5) = 22
                        intArray(6) = 19
                        intArray(7) = 20
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = 24
                        intArray(2) = -10
                        intArray(12) = 17
                        intArray(13) = -10
                        intArray(14) = 16
                        intArray(15) = 18
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Isolanti uses columns 0 to 5 in ANAG and 0 to 19 in FORM.
            Case Valvano.EcDitte.eArcDB.Isolanti
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 3
                        intArray(4) = -10
                        intArray(5) = 4
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 2
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 6
                        intArray(8) = 10
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 16
                        intArray(6) = 13
                        intArray(7) = 14
                        intArray(9) = -10
                        intArray(11) = 18
                        intArray(10) = 19
                        intArray(2) = -10
                        intArray(12) = 11
                        intArray(13) = -10
                        ' Slot 8 (10) lies between slot 14 (9) and slot 12 (11), and slot 15
                        ' follows at 12. The fields of these four slots therefore fill columns 9
                        ' to 12. Slot 3 (5) sits below slot 1 (6), and slots 11 and 10 sit at 18
                        ' and 19, above slot 5 (16).
                        intArray(14) = 9
                        intArray(15) = 12
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Materiali has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Materiali
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 7
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 9
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 6
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 21
                        intArray(3) = 18
                        intArray(4) = -10
                        intArray(5) = 23
                        intArray(6) = -10
                        intArray(7) = -10
                        ' Materiali is the only archive whose Elementi map sets slot 9, here at
                        ' column 27, the highest column in this map. Its Gruppi map has slot 9 at
                        ' column 9, so the same field moves from column 9 to column 27 between the
                        ' two views.
                        intArray(9) = 27
                        intArray(11) = 26
                        intArray(10) = 25
                        intArray(2) = -10
                        intArray(12) = 19
                        intArray(13) = -10
                        intArray(14) = -10
                        intArray(15) = 20
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Pannelli uses columns 0 to 6 in ANAG and 0 to 23 in FORM.
            Case Valvano.EcDitte.eArcDB.Pannelli
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 4
                        intArray(4) = -10
                        intArray(5) = 5
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 6
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 3
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 14
                        intArray(8) = 11
                        intArray(3) = 13
                        intArray(4) = -10
                        intArray(5) = 21
                        intArray(6) = 18
                        intArray(7) = 19
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 23
                        intArray(2) = -10
                        intArray(12) = 16
                        intArray(13) = -10
                        intArray(14) = 15
                        intArray(15) = 17
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' PannelliFoto carries slots 16 to 18 in both views: columns 9 to 11 in ANAG and 20 to 22 in
            ' FORM.
            Case Valvano.EcDitte.eArcDB.PannelliFoto
                Select Case vobjTable
                    ' The Gruppi map here is CompL46's plus slots 16 to 18 at 9 to 11. Both
                    ' archives put slot 13 at 5, slot 3 at 6, slot 9 at 7 and slot 5 at 8.
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 6
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 7
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 5
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 9
                        intArray(17) = 10
                        intArray(18) = 11
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 6
                        intArray(3) = 8
                        intArray(4) = -10
                        intArray(5) = 16
                        intArray(6) = 12
                        intArray(7) = 13
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = 18
                        intArray(2) = -10
                        intArray(12) = 10
                        intArray(13) = -10
                        intArray(14) = 9
                        intArray(15) = 11
                        intArray(16) = 20
                        intArray(17) = 21
                        intArray(18) = 22
                End Select

            ' Pannelli_Solari carries slots 16 to 18 in both views: columns 9 to 11 in ANAG and 25 to 27 in
            ' FORM.
            Case Valvano.EcDitte.eArcDB.Pannelli_Solari
                Select Case vobjTable
                    ' Pannelli_Solari and Scambiatori have identical Gruppi maps, slots 16 to 18
                    ' included. Both put slot 13 at 5, slot 3 at 6, slot 5 at 7, slot 9 at 8, and
                    ' 16 to 18 at 9 to 11. Their Elementi maps agree on a real column only in
                    ' slots 0, 3 (13) and 8 (11).
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 6
                        intArray(4) = -10
                        intArray(5) = 7
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 8
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 5
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 9
                        intArray(17) = 10
                        intArray(18) = 11
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 11
                        intArray(3) = 13
                        intArray(4) = -10
                        intArray(5) = 21
                        intArray(6) = 17
                        intArray(7) = 18
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = 23
                        intArray(2) = -10
                        intArray(12) = 15
                        intArray(13) = -10
                        intArray(14) = 14
                        intArray(15) = 16
                        intArray(16) = 25
                        intArray(17) = 26
                        intArray(18) = 27
                End Select

            ' PannSoffitto uses columns 0 to 7 in ANAG and 0 to 37 in FORM.
            Case Valvano.EcDitte.eArcDB.PannSoffitto
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 6
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 7
                        intArray(11) = -10
                        intArray(10) = 2
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 29
                        intArray(3) = 31
                        intArray(4) = -10
                        intArray(5) = 37
                        intArray(6) = 35
                        intArray(7) = 36
                        intArray(9) = -10
                        intArray(11) = 2
                        ' Slot 10 is absent here, although this archive's Gruppi map reads it from
                        ' column 2. Collettori (Gruppi column 6) and PompeCalore (Gruppi column 2)
                        ' do the same, so for these three archives the slot 10 field is found only
                        ' through Gruppi. Most other archives have slot 10 only in Elementi.
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 33
                        intArray(13) = -10
                        intArray(14) = 32
                        intArray(15) = 34
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Piccoli_Elementi has no slots 16 to 18, and in FORM it also leaves slots 6, 7, 10 and
            ' 11 absent.
            Case Valvano.EcDitte.eArcDB.Piccoli_Elementi
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 4
                        intArray(4) = -10
                        intArray(5) = 5
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 6
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 3
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    ' This Elementi map has the same shape as Finestre's, shifted down by six
                    ' columns. Slot 8 is at 10 versus 16, slot 3 at 12 versus 18, slots 14, 12 and
                    ' 15 at 13 to 15 versus 19 to 21, and slot 5 at 18 versus 24. Slots 6, 7, 10
                    ' and 11 are absent in both. Only slots 0 and 1 keep the same columns.
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 10
                        intArray(3) = 12
                        intArray(4) = -10
                        intArray(5) = 18
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 14
                        intArray(13) = -10
                        intArray(14) = 13
                        intArray(15) = 15
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Pompe carries slots 16 to 18 in both views: columns 10 to 12 in ANAG and 20
            ' to 22 in FORM.
            Case Valvano.EcDitte.eArcDB.Pompe
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 6
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 9
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 5
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 10
                        intArray(17) = 11
                        intArray(18) = 12
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 8
                        intArray(8) = 5
                        intArray(3) = 7
                        intArray(4) = -10
                        intArray(5) = 15
                        intArray(6) = 13
                        intArray(7) = 14
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 17
                        intArray(2) = -10
                        ' Slot 12 is column 11, two past slot 14 (9), so column 10 is read by no
                        ' slot. Apart from slot 11's column 1, the lowest mapped column is slot
                        ' 8's column 5, so columns 2 to 4 are unread as well.
                        intArray(12) = 11
                        intArray(13) = -10
                        intArray(14) = 9
                        intArray(15) = 12
                        intArray(16) = 20
                        intArray(17) = 21
                        intArray(18) = 22
                End Select

            ' PompeCalore uses columns up to 17 in ANAG but up to 97 in FORM.
            Case Valvano.EcDitte.eArcDB.PompeCalore
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 10
                        intArray(4) = -10
                        intArray(5) = 11
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 12
                        intArray(11) = -10
                        ' ANAG slot 10 is column 2 here, as in PannSoffitto.
                        intArray(10) = 2
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 9
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 15
                        intArray(17) = 16
                        intArray(18) = 17
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 18
                        intArray(3) = 20
                        intArray(4) = -10
                        intArray(5) = 26
                        intArray(6) = 24
                        intArray(7) = 25
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 22
                        intArray(13) = -10
                        intArray(14) = 21
                        intArray(15) = 23
                        ' Slots 16 to 18 jump to columns 95 to 97, while the highest other column
                        ' in this map is 26 (slot 5). Columns 27 to 94 are therefore read by no
                        ' slot. A row read through this map needs at least 98 columns for slot 18
                        ' to be in range.
                        intArray(16) = 95
                        intArray(17) = 96
                        intArray(18) = 97
                End Select

            ' Radiatori carries slots 16 to 18 in both views: columns 14 to 16 in ANAG
            ' and 27 to 29 in FORM.
            Case Valvano.EcDitte.eArcDB.Radiatori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        ' No slot in this Gruppi layout reads columns 2 to 9. The mapped columns
                        ' restart at 10 (slot 13) and run without a gap to 16: slot 3 at 11, slot
                        ' 9 at 12, slot 5 at 13, then slots 16 to 18.
                        intArray(3) = 11
                        intArray(4) = -10
                        intArray(5) = 13
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 12
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 10
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 14
                        intArray(17) = 15
                        intArray(18) = 16
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 17
                        intArray(8) = 14
                        intArray(3) = 16
                        intArray(4) = -10
                        intArray(5) = 24
                        intArray(6) = 21
                        intArray(7) = 22
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 26
                        intArray(2) = -10
                        intArray(12) = 19
                        intArray(13) = -10
                        intArray(14) = 18
                        intArray(15) = 20
                        intArray(16) = 27
                        intArray(17) = 28
                        intArray(18) = 29
                End Select

            ' Refrigeratori has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Refrigeratori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 9
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 13
                        intArray(8) = 10
                        intArray(3) = 12
                        intArray(4) = -10
                        intArray(5) = 21
                        intArray(6) = 19
                        intArray(7) = 20
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 23
                        intArray(2) = -10
                        intArray(12) = 15
                        intArray(13) = -10
                        intArray(14) = 14
                        ' Slot 15 is column 18, three past slot 12 (15), so columns 16 and 17 are
                        ' read by no slot. Slots 6, 7 and 5 then follow at 19 to 21, and slot 10
                        ' is at 23.
                        intArray(15) = 18
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Riduttori carries slots 16 to 18 in both views: columns 9 to 11 in ANAG and 22
            ' to 24 in FORM.
            Case Valvano.EcDitte.eArcDB.Riduttori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 7
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 8
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 9
                        intArray(17) = 10
                        intArray(18) = 11
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 11
                        ' Slot 3 (14) sits between slot 14 (12) and slot 12 (15), and column 13 is
                        ' read by no slot. The usual 14, 12, 15 run is therefore split, with slot
                        ' 15 following slot 12 at 16.
                        intArray(3) = 14
                        intArray(4) = -10
                        intArray(5) = 19
                        intArray(6) = 17
                        intArray(7) = 18
                        intArray(9) = -10
                        intArray(11) = 3
                        intArray(10) = 21
                        intArray(2) = -10
                        intArray(12) = 15
                        intArray(13) = -10
                        intArray(14) = 12
                        intArray(15) = 16
                        intArray(16) = 22
                        intArray(17) = 23
                        intArray(18) = 24
                End Select

            ' Scambiatori carries slots 16 to 18 in both views: columns 9 to 11 in ANAG and 29 to 31 in
            ' FORM.
            Case Valvano.EcDitte.eArcDB.Scambiatori
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 6
                        intArray(4) = -10
                        intArray(5) = 7
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 8
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 5
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 9
                        intArray(17) = 10
                        intArray(18) = 11
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 14
                        intArray(8) = 11
                        intArray(3) = 13
                        intArray(4) = -10
                        intArray(5) = 24
                        intArray(6) = 22
                        intArray(7) = 23
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 26
                        intArray(2) = -10
                        intArray(12) = 20
                        intArray(13) = -10
                        ' Slot 14 is column 15 and slot 12 is column 20, so columns 16 to 19 are
                        ' read by no slot. Slot 15 then follows at 21, and slots 6, 7 and 5 take
                        ' 22 to 24.
                        intArray(14) = 15
                        intArray(15) = 21
                        intArray(16) = 29
                        intArray(17) = 30
                        intArray(18) = 31
                End Select

            ' Sprinkler has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Sprinkler
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 4
                        intArray(4) = -10
                        intArray(5) = 5
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 6
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 3
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        ' Compared with Idranti's Elementi map, slots 3, 6, 7, 8, 12, 14 and 15
                        ' here are each one column lower. Slots 1, 5, 10 and 11 stay at the same
                        ' columns (1, 22, 24 and 2).
                        intArray(8) = 12
                        intArray(3) = 14
                        intArray(4) = -10
                        intArray(5) = 22
                        intArray(6) = 18
                        intArray(7) = 19
                        intArray(9) = -10
                        intArray(11) = 2
                        intArray(10) = 24
                        intArray(2) = -10
                        intArray(12) = 16
                        intArray(13) = -10
                        intArray(14) = 15
                        intArray(15) = 17
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            Case Valvano.EcDitte.eArcDB.Strutture
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 8
                        intArray(6) = -10
                        intArray(7) = -10
                        ' Apart from Anagrafiche and Ditte, this is the only ANAG layout that
                        ' leaves slot 9 absent.
                        intArray(9) = -10
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 1
                        intArray(8) = 13
                        intArray(3) = 15
                        intArray(4) = -10
                        intArray(5) = 24
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = -10
                        ' Slots 10 and 11 are the two highest columns here (26 and 27), above slot
                        ' 5 (24). Column 25 and columns 18 to 23, between slot 15 (17) and slot 5,
                        ' are read by no slot. Materiali uses the same 10-then-11 order at columns
                        ' 25 and 26.
                        intArray(11) = 27
                        intArray(10) = 26
                        intArray(2) = -10
                        intArray(12) = 16
                        intArray(13) = -10
                        intArray(14) = 14
                        intArray(15) = 17
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Tubi breaks the usual ANAG pattern: slot 2 is 14 rather than 1, slot 9 is 2,
            ' and slot 8 is set.
            Case Valvano.EcDitte.eArcDB.Tubi
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -2
                        intArray(2) = 14
                        intArray(3) = 15
                        intArray(4) = -10
                        intArray(5) = 17
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 2
                        intArray(11) = -10
                        intArray(10) = -10
                        ' ANAG slot 8 is set only here, in Anagrafiche and in Ditte. All other
                        ' ANAG layouts mark it -10.
                        intArray(8) = 12
                        intArray(12) = -10
                        intArray(13) = 16
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        ' No slot in this Elementi layout reads column 1, just as in Collettori
                        ' and Isolanti. Slot 11, which takes column 1 in many Elementi layouts, is
                        ' column 25 here. After column 0, the lowest mapped column is 7 (slot 8).
                        intArray(1) = 15
                        intArray(8) = 7
                        intArray(3) = 14
                        intArray(4) = -10
                        intArray(5) = 22
                        intArray(6) = 19
                        intArray(7) = 20
                        intArray(9) = -10
                        intArray(11) = 25
                        intArray(10) = 24
                        intArray(2) = -10
                        intArray(12) = 17
                        intArray(13) = -10
                        intArray(14) = 16
                        intArray(15) = 18
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' UTA has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.UTA
                Select Case vobjTable
                    ' UTA's Gruppi map is identical to Antincendio's: slot 13 at 4, slot 3 at 5,
                    ' slot 5 at 6, slot 9 at 7, and slots 16 to 18 absent. PannSoffitto's Gruppi
                    ' map is the same apart from adding slot 10 at column 2.
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 6
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 7
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 15
                        intArray(8) = 12
                        intArray(3) = 14
                        intArray(4) = -10
                        intArray(5) = 21
                        intArray(6) = 19
                        intArray(7) = 20
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 23
                        intArray(2) = -10
                        intArray(12) = 17
                        intArray(13) = -10
                        intArray(14) = 16
                        intArray(15) = 18
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Valvole carries slots 16 to 18 in both views: columns 8 to 10 in ANAG and 39 to 41
            ' in FORM.
            Case Valvano.EcDitte.eArcDB.Valvole
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        ' Valvole is the only archive with -3 in slot 1. Its Gruppi map reads
                        ' neither column 1 nor column 2: the mapped columns begin at 3 with slot
                        ' 2, followed by slots 13 (4), 3 (5), 9 (6) and 5 (7).
                        intArray(1) = -3
                        intArray(2) = 3
                        intArray(3) = 5
                        intArray(4) = -10
                        intArray(5) = 7
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 6
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 4
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 8
                        intArray(17) = 9
                        intArray(18) = 10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 17
                        intArray(8) = 14
                        intArray(3) = 16
                        intArray(4) = -10
                        intArray(5) = 25
                        intArray(6) = 23
                        intArray(7) = 24
                        intArray(9) = -10
                        intArray(11) = 3
                        intArray(10) = 27
                        intArray(2) = -10
                        intArray(12) = 21
                        intArray(13) = -10
                        intArray(14) = 20
                        intArray(15) = 22
                        intArray(16) = 39
                        intArray(17) = 40
                        intArray(18) = 41
                End Select

            ' ValvoleIntercettazione carries slots 16 to 18 in both views: columns 6 to 8 in ANAG and 28
            ' to 30 in FORM.
            Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione
                Select Case vobjTable
                    ' ValvoleIntercettazione, ValvoleSicurezza and Vasi have identical Gruppi
                    ' maps. Each puts slot 13 at 2, slot 3 at 3, slot 5 at 4, slot 9 at 5, and 16
                    ' to 18 at 6 to 8. Isolanti has the same map without slots 16 to 18.
                    ' Collettori differs by adding slot 10 at 6, which pushes its slots 16 to 18
                    ' to 7 to 9.
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 3
                        intArray(4) = -10
                        intArray(5) = 4
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 2
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 6
                        intArray(17) = 7
                        intArray(18) = 8
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 18
                        intArray(8) = 15
                        intArray(3) = 17
                        intArray(4) = -10
                        intArray(5) = 24
                        intArray(6) = 22
                        intArray(7) = 23
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 26
                        intArray(2) = -10
                        intArray(12) = 20
                        intArray(13) = -10
                        intArray(14) = 19
                        intArray(15) = 21
                        intArray(16) = 28
                        intArray(17) = 29
                        intArray(18) = 30
                End Select

            ' ValvoleSicurezza carries slots 16 to 18 in both views: columns 6 to 8 in ANAG and 29 to 31 in
            ' FORM.
            Case Valvano.EcDitte.eArcDB.ValvoleSicurezza
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 3
                        intArray(4) = -10
                        intArray(5) = 4
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 2
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 6
                        intArray(17) = 7
                        intArray(18) = 8
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        ' Slots 1, 3, 5 to 8, 12, 14 and 15 here are each two columns lower than
                        ' in ValvoleIntercettazione's Elementi map. Slot 10, however, is three
                        ' lower (23 versus 26), and slots 16 to 18 are one higher (29 to 31 versus
                        ' 28 to 30). No single offset turns one map into the other.
                        intArray(1) = 16
                        intArray(8) = 13
                        intArray(3) = 15
                        intArray(4) = -10
                        intArray(5) = 22
                        intArray(6) = 20
                        intArray(7) = 21
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 23
                        intArray(2) = -10
                        intArray(12) = 18
                        intArray(13) = -10
                        intArray(14) = 17
                        intArray(15) = 19
                        intArray(16) = 29
                        intArray(17) = 30
                        intArray(18) = 31
                End Select

            ' Vari has no slots 16 to 18 in either view.
            Case Valvano.EcDitte.eArcDB.Vari
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -2
                        ' Vari pairs -2 in slot 1 with slot 2 at column 2. Bruciatori,
                        ' CompCentrale and Generatori also have -2 in slot 1 but put slot 2 at
                        ' column 1, and Tubi has -2 with slot 2 at 14. The slot 1 value therefore
                        ' does not indicate where slot 2 sits.
                        intArray(2) = 2
                        intArray(3) = 4
                        intArray(4) = -10
                        intArray(5) = 6
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 3
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 13
                        intArray(8) = 10
                        intArray(3) = 12
                        intArray(4) = -10
                        intArray(5) = 19
                        intArray(6) = 17
                        intArray(7) = 18
                        intArray(9) = -10
                        intArray(11) = 3
                        intArray(10) = 21
                        intArray(2) = -10
                        intArray(12) = 15
                        intArray(13) = -10
                        intArray(14) = 14
                        intArray(15) = 16
                        intArray(16) = -10
                        intArray(17) = -10
                        intArray(18) = -10
                End Select

            ' Vasi carries slots 16 to 18 in both views: columns 6 to 8 in ANAG and 23 to 25 in
            ' FORM.
            Case Valvano.EcDitte.eArcDB.Vasi
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 3
                        intArray(4) = -10
                        intArray(5) = 4
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 5
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 2
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 6
                        intArray(17) = 7
                        intArray(18) = 8
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 14
                        intArray(8) = 11
                        intArray(3) = 13
                        intArray(4) = -10
                        ' This Elementi map matches Pannelli's in every slot up to 15 except slot
                        ' 5 (20 here, 21 there) and slot 10 (22 here, 23 there). It also adds
                        ' slots 16 to 18 at 23 to 25.
                        intArray(5) = 20
                        intArray(6) = 18
                        intArray(7) = 19
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = 22
                        intArray(2) = -10
                        intArray(12) = 16
                        intArray(13) = -10
                        intArray(14) = 15
                        intArray(15) = 17
                        intArray(16) = 23
                        intArray(17) = 24
                        intArray(18) = 25
                End Select

            ' VentilConv carries slots 16 to 18 in both views: columns 15 to 17 in ANAG and 39 to 41
            ' in FORM.
            Case Valvano.EcDitte.eArcDB.VentilConv
                Select Case vobjTable
                    Case Valvano.EcDitte.eArcTable.Gruppi
                        intArray(0) = 0
                        intArray(1) = -1
                        intArray(2) = 1
                        intArray(3) = 12
                        intArray(4) = -10
                        intArray(5) = 14
                        intArray(6) = -10
                        intArray(7) = -10
                        intArray(9) = 13
                        intArray(11) = -10
                        intArray(10) = -10
                        intArray(8) = -10
                        intArray(12) = -10
                        intArray(13) = 11
                        intArray(14) = -10
                        intArray(15) = -10
                        intArray(16) = 15
                        intArray(17) = 16
                        intArray(18) = 17
                    Case Valvano.EcDitte.eArcTable.Elementi
                        intArray(0) = 0
                        intArray(1) = 28
                        ' Apart from slot 11 at column 1, the lowest mapped column here is 25
                        ' (slot 8), so columns 2 to 24 are read by no slot. Columns 26 and 35 to
                        ' 38 are unread as well; the latter lie between slot 5 (34) and slot 16
                        ' (39).
                        intArray(8) = 25
                        intArray(3) = 27
                        intArray(4) = -10
                        intArray(5) = 34
                        intArray(6) = 32
                        intArray(7) = 33
                        intArray(9) = -10
                        intArray(11) = 1
                        intArray(10) = -10
                        intArray(2) = -10
                        intArray(12) = 30
                        intArray(13) = -10
                        intArray(14) = 29
                        intArray(15) = 31
                        intArray(16) = 39
                        intArray(17) = 40
                        intArray(18) = 41
                End Select

        End Select


        ' The returned array holds either column numbers, which reach up to 97 (PompeCalore,
        ' Elementi slot 18), or negative values: -10 in any slot, and -1, -2 or -3 in Gruppi slot
        ' 1. Used directly as an index into a zero-based array, a negative value raises
        ' IndexOutOfRangeException, so each slot has to be tested before its column is read.
        Return intArray

    End Function


End Module
End Namespace

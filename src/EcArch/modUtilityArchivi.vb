' Maps each archive kind of the Valvano.EcDitte.eArcDB enumeration to fixed per-archive data
' through four independent Select Case tables. These give a resource-backed archive name, a
' two-element table code, a two-element pair of image-path field codes and a single
' brand-identifier field code. The three integer-keyed functions reduce their argument with Mod
' 100 before matching, so a caller may pass an archive number with an extra hundreds component,
' while the name lookup takes the enumeration value directly and does no reduction. The functions
' share no state and can be called in any order. Unmatched inputs yield Nothing from the string
' and array lookups, and -1 from the brand field lookup.
Imports System.Data.OleDb
Imports Microsoft.Win32
Namespace EcArch
Partial Public Module modUtility

    ''' <summary>
    ''' Returns the archive name stored in the project's string resources for the given archive
    ''' kind, so the text is read from the resources at run time and can change without touching
    ''' this code. The argument is an eArcDB value and is not reduced with Mod 100, so a caller
    ''' holding a raw archive number above 100 must first convert it to the exact enumeration
    ''' member.
    ''' </summary>
    Friend Function creaNomeArchivio(ByVal vobjArc As Valvano.EcDitte.eArcDB) As String

        ' Each listed member maps to its own resource entry. A new eArcDB member needs its own
        ' case here, otherwise it falls into Case Else.
        Select Case vobjArc
            Case Valvano.EcDitte.eArcDB.Anagrafiche : Return My.Resources.strArcNameAnagraf
            Case Valvano.EcDitte.eArcDB.Bocchette : Return My.Resources.strArcNameBocchette
            Case Valvano.EcDitte.eArcDB.Bruciatori : Return My.Resources.strArcNameBruc
            Case Valvano.EcDitte.eArcDB.Camini : Return My.Resources.strArcNameCamini
            Case Valvano.EcDitte.eArcDB.Collettori : Return My.Resources.strArcNameColl
            Case Valvano.EcDitte.eArcDB.Antincendio : Return My.Resources.strArcNameCompAntinc
            Case Valvano.EcDitte.eArcDB.CompCentrale : Return My.Resources.strArcNameCompCentr
            Case Valvano.EcDitte.eArcDB.CompL46 : Return My.Resources.strArcNameCompL46
            Case Valvano.EcDitte.eArcDB.Ditte : Return My.Resources.strArcNameDitte
            Case Valvano.EcDitte.eArcDB.Finestre : Return My.Resources.strArcNameFinestre
            Case Valvano.EcDitte.eArcDB.Generatori : Return My.Resources.strArcNameGen
            Case Valvano.EcDitte.eArcDB.Idranti : Return My.Resources.strArcNameIdranti
            Case Valvano.EcDitte.eArcDB.Isolanti : Return My.Resources.strArcNameIsol
            Case Valvano.EcDitte.eArcDB.Materiali : Return My.Resources.strArcNameMateriali
            Case Valvano.EcDitte.eArcDB.Pannelli : Return My.Resources.strArcNamePannelli
            Case Valvano.EcDitte.eArcDB.PannelliFoto : Return My.Resources.strArcNamePannFot
            Case Valvano.EcDitte.eArcDB.Pannelli_Solari : Return My.Resources.strArcNamePannSol
            Case Valvano.EcDitte.eArcDB.PannSoffitto : Return My.Resources.strArcNamePannSoffitto
            Case Valvano.EcDitte.eArcDB.Pompe : Return My.Resources.strArcNamePompe
            Case Valvano.EcDitte.eArcDB.Piccoli_Elementi : Return My.Resources.strArcNamePiccoliElementi
            Case Valvano.EcDitte.eArcDB.PompeCalore : Return My.Resources.strArcNamePompeCalore
            Case Valvano.EcDitte.eArcDB.Radiatori : Return My.Resources.strArcNameRadiat
            Case Valvano.EcDitte.eArcDB.Refrigeratori : Return My.Resources.strArcNameRefrig
            Case Valvano.EcDitte.eArcDB.Riduttori : Return My.Resources.strArcNameRiduttori
            Case Valvano.EcDitte.eArcDB.Scambiatori : Return My.Resources.strArcNameScamb
            Case Valvano.EcDitte.eArcDB.Sprinkler : Return My.Resources.strArcNameSprinkler
            Case Valvano.EcDitte.eArcDB.Strutture : Return My.Resources.strArcNameStrutture
            Case Valvano.EcDitte.eArcDB.Tubi : Return My.Resources.strArcNameTubi
            Case Valvano.EcDitte.eArcDB.UTA : Return My.Resources.strArcNameUTA
            Case Valvano.EcDitte.eArcDB.Valvole : Return My.Resources.strArcNameValvGen
            Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione : Return My.Resources.strArcNameValvInt
            Case Valvano.EcDitte.eArcDB.ValvoleSicurezza : Return My.Resources.strArcNameValvSic
            Case Valvano.EcDitte.eArcDB.Vari : Return My.Resources.strArcNameVari
            Case Valvano.EcDitte.eArcDB.Vasi : Return My.Resources.strArcNameVasi
            Case Valvano.EcDitte.eArcDB.VentilConv : Return My.Resources.strArcNameVentilC
            ' Any value not listed, including an integer cast to eArcDB that matches no case,
            ' returns Nothing, so callers must check for Nothing before using the name as a
            ' string.
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Returns a two-element array of table codes for an archive number. It is the only Public
    ''' function of the four; the others are Friend and visible only inside the assembly.
    ''' </summary>
    Public Function creaCodTabella(ByVal vintArc As Integer) As Integer()

        ' Declaring intArrReturn(1) creates two slots, indices 0 and 1, both initialised to 0 by
        ' the language, so a case that sets only index 0 still returns 0 in index 1.
        Dim intArrReturn(1) As Integer

        ' Mod 100 keeps the last two decimal digits of a non-negative number, so 312 and 12 both
        ' resolve to the case whose enumeration value is 12. A negative argument keeps its sign
        ' under VB's Mod, for example -312 Mod 100 is -12, so it matches only a member with that
        ' negative value.
        Select Case vintArc Mod 100
            ' Every listed case except Ditte writes the same pair, 0 and 1. Results therefore
            ' differ only for Ditte and for unlisted values, and a change meant for one archive
            ' must go in that archive's own case.
            Case Valvano.EcDitte.eArcDB.Anagrafiche
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Bocchette
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Bruciatori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Camini
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Collettori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Antincendio
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.CompCentrale
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.CompL46
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            ' Ditte sets only index 0, and index 1 keeps its default of 0, so the result here is
            ' {0, 0} rather than {0, 1}.
            Case Valvano.EcDitte.eArcDB.Ditte
                intArrReturn(0) = 0
            Case Valvano.EcDitte.eArcDB.Finestre
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Generatori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Idranti
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Isolanti
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Materiali
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Pannelli
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.PannelliFoto
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Pannelli_Solari
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.PannSoffitto
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Piccoli_Elementi
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Pompe
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.PompeCalore
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Radiatori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Refrigeratori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Riduttori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Scambiatori
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Sprinkler
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Strutture
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Tubi
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.UTA
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Valvole
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.ValvoleSicurezza
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Vari
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.Vasi
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            Case Valvano.EcDitte.eArcDB.VentilConv
                intArrReturn(0) = 0
                intArrReturn(1) = 1
            ' An unmatched remainder returns Nothing instead of the zero-filled array, so a caller
            ' can tell an unknown archive from one whose codes are 0. Indexing the result without
            ' a Nothing check raises a NullReferenceException.
            Case Else
                Return Nothing
        End Select

        ' Reached only after a matched case. The array is created anew on each call, so a caller
        ' may modify it without affecting later calls.
        Return intArrReturn
    End Function

    ''' <summary>
    ''' Returns a pair of integer field codes for the image paths of an archive number, reduced with
    ''' Mod 100 as in creaCodTabella. Index 0 and index 1 are set independently per archive, and
    ''' only Anagrafiche and Ditte put -1 in index 1 instead of a field code.
    ''' </summary>
    Friend Function creaCodCampoImgPath(ByVal vintArc As Integer) As Integer()

        Dim intArrReturn(1) As Integer

        ' Finestre, PannSoffitto, Piccoli_Elementi and PompeCalore have no case here, although
        ' creaNomeArchivio and creaCodTabella handle them, so for those archives this function
        ' returns Nothing through Case Else.
        Select Case vintArc Mod 100
            Case Valvano.EcDitte.eArcDB.Anagrafiche
                ' For example, passing 100 plus the Anagrafiche value reduces to Anagrafiche and
                ' returns {19, -1}.
                intArrReturn(0) = 19
                intArrReturn(1) = -1
            Case Valvano.EcDitte.eArcDB.Bocchette
                intArrReturn(0) = 5
                intArrReturn(1) = 10
            Case Valvano.EcDitte.eArcDB.Bruciatori
                intArrReturn(0) = 9
                intArrReturn(1) = 8
            Case Valvano.EcDitte.eArcDB.Camini
                intArrReturn(0) = 19
                intArrReturn(1) = 10
            Case Valvano.EcDitte.eArcDB.Collettori
                intArrReturn(0) = 3
                intArrReturn(1) = 11
            Case Valvano.EcDitte.eArcDB.Antincendio
                intArrReturn(0) = 5
                intArrReturn(1) = 10
            Case Valvano.EcDitte.eArcDB.CompCentrale
                intArrReturn(0) = 25
                intArrReturn(1) = 12
            Case Valvano.EcDitte.eArcDB.CompL46
                intArrReturn(0) = 6
                intArrReturn(1) = 11
            Case Valvano.EcDitte.eArcDB.Ditte
                intArrReturn(0) = 11
                intArrReturn(1) = -1
            ' Generatori directly follows Ditte because Finestre is not listed. With distinct
            ' values the order of cases does not change the result, since only the first matching
            ' case runs.
            Case Valvano.EcDitte.eArcDB.Generatori
                intArrReturn(0) = 18
                intArrReturn(1) = 29
            Case Valvano.EcDitte.eArcDB.Idranti
                intArrReturn(0) = 5
                intArrReturn(1) = 15
            Case Valvano.EcDitte.eArcDB.Isolanti
                intArrReturn(0) = 3
                intArrReturn(1) = 5
            Case Valvano.EcDitte.eArcDB.Materiali
                intArrReturn(0) = 7
                intArrReturn(1) = 18
            Case Valvano.EcDitte.eArcDB.Pannelli
                intArrReturn(0) = 4
                intArrReturn(1) = 13
            Case Valvano.EcDitte.eArcDB.PannelliFoto
                intArrReturn(0) = 6
                intArrReturn(1) = 8
            Case Valvano.EcDitte.eArcDB.Pannelli_Solari
                intArrReturn(0) = 6
                intArrReturn(1) = 13
            Case Valvano.EcDitte.eArcDB.Pompe
                intArrReturn(0) = 6
                intArrReturn(1) = 7
            Case Valvano.EcDitte.eArcDB.Radiatori
                intArrReturn(0) = 11
                intArrReturn(1) = 16
            Case Valvano.EcDitte.eArcDB.Refrigeratori
                intArrReturn(0) = 5
                intArrReturn(1) = 12
            Case Valvano.EcDitte.eArcDB.Riduttori
                intArrReturn(0) = 5
                intArrReturn(1) = 14
            Case Valvano.EcDitte.eArcDB.Scambiatori
                intArrReturn(0) = 6
                intArrReturn(1) = 13
            Case Valvano.EcDitte.eArcDB.Sprinkler
                intArrReturn(0) = 4
                intArrReturn(1) = 14
            Case Valvano.EcDitte.eArcDB.Strutture
                intArrReturn(0) = 5
                intArrReturn(1) = 15
            Case Valvano.EcDitte.eArcDB.Tubi
                intArrReturn(0) = 15
                intArrReturn(1) = 14
            Case Valvano.EcDitte.eArcDB.UTA
                intArrReturn(0) = 5
                intArrReturn(1) = 14
            Case Valvano.EcDitte.eArcDB.Valvole
                intArrReturn(0) = 5
                intArrReturn(1) = 16
            Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione
                intArrReturn(0) = 3
                intArrReturn(1) = 17
            Case Valvano.EcDitte.eArcDB.ValvoleSicurezza
                intArrReturn(0) = 3
                intArrReturn(1) = 15
            Case Valvano.EcDitte.eArcDB.Vari
                intArrReturn(0) = 4
                intArrReturn(1) = 12
            Case Valvano.EcDitte.eArcDB.Vasi
                intArrReturn(0) = 3
                intArrReturn(1) = 13
            Case Valvano.EcDitte.eArcDB.VentilConv
                intArrReturn(0) = 12
                intArrReturn(1) = 27
            ' Unlike creaCodCampoIDMarca, an unknown archive yields Nothing rather than a number,
            ' so callers must test for Nothing before reading either index.
            Case Else
                Return Nothing
        End Select

        Return intArrReturn
    End Function
    ''' <summary>
    ''' Returns a single integer field code for the brand identifier of an archive number, reduced
    ''' with Mod 100. Every listed result is negative: -2 for Bruciatori, CompCentrale, Generatori,
    ''' Tubi and Vari, -3 for Valvole, and -1 for all other listed archives.
    ''' </summary>
    Friend Function creaCodCampoIDMarca(ByVal vintArc As Integer) As Integer

        ' The result starts at -1 and there is no Case Else. Any unlisted remainder, including
        ' Ditte, Finestre, PannSoffitto, Piccoli_Elementi and PompeCalore, therefore returns -1,
        ' and callers cannot tell an unknown archive from one mapped explicitly to -1.
        Dim intArrReturn As Integer = -1

        Select Case vintArc Mod 100
            Case Valvano.EcDitte.eArcDB.Anagrafiche
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Bocchette
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Bruciatori
                ' Bruciatori is one of the five archives given -2. These differ from the default
                ' only through explicit assignments like this one.
                intArrReturn = -2
            Case Valvano.EcDitte.eArcDB.Camini
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Collettori
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Antincendio
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.CompCentrale
                intArrReturn = -2
            Case Valvano.EcDitte.eArcDB.CompL46
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Generatori
                intArrReturn = -2
            Case Valvano.EcDitte.eArcDB.Idranti
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Isolanti
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Materiali
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Pannelli
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.PannelliFoto
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Pannelli_Solari
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Pompe
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Radiatori
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Refrigeratori
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Riduttori
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Scambiatori
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Sprinkler
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Strutture
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Tubi
                intArrReturn = -2
            Case Valvano.EcDitte.eArcDB.UTA
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Valvole
                ' Valvole is the only archive given -3.
                intArrReturn = -3
            Case Valvano.EcDitte.eArcDB.ValvoleIntercettazione
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.ValvoleSicurezza
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.Vari
                intArrReturn = -2
            Case Valvano.EcDitte.eArcDB.Vasi
                intArrReturn = -1
            Case Valvano.EcDitte.eArcDB.VentilConv
                intArrReturn = -1
        End Select

        ' The code is returned as a plain Integer, so unlike the two array-returning functions
        ' this one never yields Nothing.
        Return intArrReturn
    End Function

End Module
End Namespace

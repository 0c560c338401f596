Imports Valvano
Imports Valvano.EcBase

Namespace EcArch
Partial Public Module modArchivi


#Region " Funzioni private "

    ''' <summary>
    ''' Creates or re-initializes the archive object for one archive kind and stores it in
    ''' mtabArchivi. The slot is chosen from the archive code plus the archive type, and every
    ''' branch passes the same four settings. The function always returns True, so callers cannot
    ''' detect a failure through its result.
    ''' </summary>
    Private Function InitArchivio(ByVal vobjArchivio As EcDitte.eArcDB, ByVal vobjTipoArc As EcDitte.eArcType, _
                                  ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean) As Boolean
        Dim lngIndex As Integer

        Dim blnAppartenenzaDitta As Boolean

        ' EC archives use the bare enum value as their key and are marked as belonging to the
        ' company. US archives are shifted by 100 and are not. For example, an archive whose code
        ' is 5 is stored at key 5 as EC and at key 105 as US. Any other type value leaves the key
        ' at 0 and the flag False.
        Select Case vobjTipoArc
            Case EcDitte.eArcType.EC
                lngIndex = vobjArchivio
                blnAppartenenzaDitta = True
            Case EcDitte.eArcType.US
                lngIndex = vobjArchivio + 100
                blnAppartenenzaDitta = False
        End Select

        ' Each case repeats the same pattern for a different concrete archive class. A new archive
        ' kind needs its own case here, or nothing is created or reset for it.
        Select Case vobjArchivio
            Case EcDitte.eArcDB.Anagrafiche
                ' When the key is still empty, a new instance is added. Otherwise the existing
                ' instance is cast to the same class and re-initialized in place, so references
                ' already held elsewhere stay valid. The cast assumes the slot was filled by this
                ' same case earlier.
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioAnagraf(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioAnagraf).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Bocchette
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioBocchette(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioBocchette).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Bruciatori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioBruciatori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioBruciatori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Collettori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioCollettori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioCollettori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Antincendio
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioCompAntinc(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioCompAntinc).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.CompCentrale
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioCompCentr(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioCompCentr).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.CompL46
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioCompL46(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioCompL46).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Ditte
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioDitte(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioDitte).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Finestre
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioFinestre(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioFinestre).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Generatori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioGeneratori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioGeneratori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Idranti
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioIdranti(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioIdranti).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Isolanti
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioIsolanti(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioIsolanti).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Materiali
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioMateriali(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioMateriali).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Pannelli
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPannelli(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPannelli).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.PannelliFoto
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPannFotoVol(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPannFotoVol).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.PannSoffitto
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPannSoffitto(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPannSoffitto).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Pannelli_Solari
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPannSol(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPannSol).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Piccoli_Elementi
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPiccoliElementi(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPiccoliElementi).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Pompe
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPompe(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPompe).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.PompeCalore
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioPompeCalore(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioPompeCalore).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Radiatori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioRadiatori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioRadiatori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Refrigeratori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioRefrigeratori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioRefrigeratori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Riduttori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioRiduttori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioRiduttori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Scambiatori
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioScambiatori(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioScambiatori).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Sprinkler
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioSprinkler(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioSprinkler).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Strutture
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioStrutture(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioStrutture).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Tubi
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioTubazioni(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioTubazioni).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.UTA
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioUTA(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioUTA).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Valvole
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioValvole(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioValvole).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.ValvoleIntercettazione
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioValvInt(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioValvInt).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.ValvoleSicurezza
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioValvSicurezza(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioValvSicurezza).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Vari
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioVari(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioVari).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.Vasi
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioVasiChiusi(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioVasiChiusi).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
            Case EcDitte.eArcDB.VentilConv
                If mtabArchivi(lngIndex) Is Nothing Then
                    mtabArchivi.Add(lngIndex, New clsArchivioVentilconv(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly))
                Else
                    CType(mtabArchivi(lngIndex), clsArchivioVentilconv).Initialize(blnAppartenenzaDitta, vobjTipoArc, vobjTipoFinestra, vblnAllReadOnly)
                End If
        End Select

        ' Reached for every input, including archive codes with no matching case, where nothing is
        ' created.
        Return True
    End Function

    ''' <summary>
    ''' Looks up the group record that owns the current archive record and stores it in
    ''' mobjCurrentGroup. It returns 0 when exactly one group matches and 1 in every other case,
    ''' including when the archive cannot be opened.
    ''' </summary>
    Private Function selezionaGruppo(ByVal vintArchivio As Integer, ByVal vintCodTabelle() As Integer, _
                                     ByVal vobjECArch As EcDitte.eArcType) As Integer
        Dim lngRes As Integer
        Dim objListOut As List(Of Hashtable)
        Dim lngArchivio As Integer
        Dim intIDTabArchivio(18) As Integer
        Dim intIDTabGruppi(18) As Integer

        ' Converts the archive code and type into the key used by the archive tables, so it
        ' matches the slot InitArchivio filled.
        lngArchivio = checkArcType(vobjECArch, vintArchivio)

        ' If the archive is not yet loaded, it is opened in selection mode and not read-only
        ' before any field lookup. A failed open ends the call with 1 and leaves mobjCurrentGroup
        ' untouched.
        If Not TabArchivi.ContainsKey(lngArchivio) Then
            If Not ApriArchivio(vintArchivio, vobjECArch, eCodFinestra.Selezione, False) Then Return 1
        End If

        ' Element 1 of vintCodTabelle selects the archive table's field layout and element 0 the
        ' groups table's layout. The arrays declared above are replaced by the returned ones, so
        ' their initial size does not limit them.
        intIDTabArchivio = modUtility.creaArrayCampi(vintArchivio, vintCodTabelle(1))
        intIDTabGruppi = modUtility.creaArrayCampi(vintArchivio, vintCodTabelle(0))

        ' Builds a filter of the form @<group field id>@=<value>. The value is the current
        ' record's field at archive position 1, run through checkString. The groups table is
        ' filtered on its field at position 0.
        objListOut = CType(mtabArchivi(lngArchivio), clsGenericArchive).TabGruppi.FiltraDati("@" & intIDTabGruppi(0) & "@=" & modUtility.checkString(CurrentRecord(intIDTabArchivio(1))), String.Empty)
        ' Zero matches and several matches are treated alike: the current group is cleared and 1
        ' is returned, so a duplicate group key never selects one of the duplicates.
        If objListOut IsNot Nothing AndAlso objListOut.Count = 1 Then
            mobjCurrentGroup = objListOut.Item(0)
            lngRes = 0
        Else
            mobjCurrentGroup = Nothing
            lngRes = 1
        End If

        Return lngRes
    End Function

    ''' <summary>
    ''' Legge il file SETTINGS.DAT e gestisce il contenuto del file
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Private Function ReadSettingsDat() As Boolean
        ' Reads the settings from the default location; all parsing and validation happens in the
        ' overload that takes a path.
        Return ReadSettingsDat(SettingsDatFolderPath)
    End Function

    ''' <summary>
    ''' Computes the check value stored in the settings file from the enabled archive codes and the
    ''' company id. ReadSettingsDat accepts the file only when the stored value equals this result.
    ''' A Nothing array yields 0.
    ''' </summary>
    Private Function CreateSettingsDatCheckSum(ByVal vintNumOpzioni As Integer, ByVal vdblDittaID As Double, ByVal vaeArchivi() As EcDitte.eArcDB) As Long
        Dim lngTemp As Double = 0
        Dim dblValueToCheck As Double = 0
        Dim i As Double

        If vaeArchivi Is Nothing Then
            Return 0
        End If

        ' Codes 10 up to vintNumOpzioni take the low bits, in order: code 10 is bit 0, code 11 is
        ' bit 1, and so on. If vintNumOpzioni is below 10 this loop adds nothing and the counter
        ' stays 0.
        For i = 10 To vintNumOpzioni
            dblValueToCheck += CInt(IIf((Array.IndexOf(vaeArchivi, CType(i, EcDitte.eArcDB)) >= 0), 1, 0)) * 2 ^ lngTemp
            lngTemp += 1
        Next i
        ' Codes 1 to 9 follow in the next bits. Code 0 is never tested, so a 0 entry in the array
        ' does not change the result.
        For i = 1 To 9
            dblValueToCheck += CInt(IIf((Array.IndexOf(vaeArchivi, CType(i, EcDitte.eArcDB)) >= 0), 1, 0)) * 2 ^ lngTemp
            lngTemp += 1
        Next i

        ' After both loops the counter equals the number of bits used. For vintNumOpzioni 12 that
        ' is 12 bits. With codes 1 and 10 enabled the mask is 1 + 8 = 9, and company id 5 adds 5 *
        ' 12 = 60.
        dblValueToCheck += vdblDittaID * lngTemp

        ' Adds three times the bit count. In the example above that is 36, giving 9 + 60 + 36 =
        ' 105.
        dblValueToCheck += 3 * lngTemp
        ' The sum is built in Double because of the powers of two. It is converted to Long only
        ' here, with the usual rounding of CLng.
        Return CLng(dblValueToCheck)

    End Function

#End Region

#Region " Funzioni Pubbliche "

    ''' <summary>
    ''' Legge il file SETTINGS.DAT e gestisce il contenuto del file
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function ReadSettingsDat(ByVal vstrFilePath As String) As Boolean
        ' Element 0 of this array is never assigned below, so it keeps the default value 0.
        ' Enabled codes start at index 1.
        Dim eArcDB(0) As EcDitte.eArcDB
        Dim lngGestDitteID As Integer = -1
        Dim intEcShow As Integer = 0
        Dim strMail As String
        Dim lngCheck As Long = -1

        ' A missing file returns False without touching the stored settings or showing a message.
        If IO.File.Exists(vstrFilePath) Then
            Dim lngCountGruppo As Integer = 1
            Dim lngOptionNum As Integer
            ' BtnCount gives the highest option number to read, defaulting to 35. The same value
            ' is passed to the checksum as its upper bound, so the file and the checksum must
            ' agree on it.
            lngOptionNum = CInt(EcSystem.IniGet(vstrFilePath, "Settings", "BtnCount", CStr(35)))


            ' The loop includes lngOptionNum itself and starts at 0. Only entries whose value is
            ' exactly "1" count as enabled.
            For i As Integer = 0 To lngOptionNum
                If EcSystem.IniGet(vstrFilePath, "Settings", "Btn" & i, "0") = "1" Then
                    'Skip "ARCLOCAL" settings (!!! 24 dicembre 2007 rimosso controllo per consentire di nascondere gruppi nella sezione del locale)
                    If i < 35 Then
                        ' Codes 35 and above are never added to the array. They still fall inside
                        ' the checksum's bit range, where they always count as 0. The array grows
                        ' by one slot per enabled code.
                        ReDim Preserve eArcDB(lngCountGruppo)
                        eArcDB(lngCountGruppo) = CType(i, EcDitte.eArcDB)
                        lngCountGruppo += 1
                    End If
                End If
            Next

            ' Integer.TryParse sets the target to 0 when parsing fails, so a non-numeric Name
            ' becomes company id 0, not the initial -1. The same applies to Check and ShowEc
            ' below.
            Integer.TryParse(EcSystem.IniGet(vstrFilePath, "Settings", "Name", "0"), lngGestDitteID)
            strMail = EcSystem.IniGet(vstrFilePath, "Settings", "Mail", "")

            Long.TryParse(EcSystem.IniGet(vstrFilePath, "Settings", "Check", "0"), lngCheck)

            Integer.TryParse(EcSystem.IniGet(vstrFilePath, "Settings", "ShowEc", "0"), intEcShow)

            ' The settings are stored in the module fields only when the stored check value equals
            ' the recomputed one. Any edit to the enabled options, the company name value or
            ' BtnCount without updating Check is therefore rejected.
            If lngCheck = CreateSettingsDatCheckSum(lngOptionNum, lngGestDitteID, eArcDB) Then
                maeGestDitteArch = eArcDB
                mintGestDitteID = lngGestDitteID
                mstrGestDitteMail = strMail
                meGestDitteFullArch = CType(intEcShow, eGestDitteFullArch)
            Else
                ' On a mismatch the user sees a critical message and the previously stored
                ' settings stay as they were.
                MsgBox(ECStringFormat(My.Resources.strGestDitteErr01), MsgBoxStyle.Critical, My.Resources.strWarning)
                Return False
            End If

        Else
            Return False
        End If

        ' Cleared only on a successful read; both failure paths return earlier and leave it
        ' unchanged.
        mblnReadSettingsDat = False

        Return True

    End Function

    ''' <summary>
    ''' Records which image path each view currently wants and sets the named image property on the
    ''' control. The image is loaded from that path if the file exists; otherwise the property is
    ''' cleared to Nothing. It is called from the UI side and from the download worker.
    ''' </summary>
    Friend Sub UpdateImageThreadSafe(ByVal vobjControl As Control, ByVal vstrImageProperty As String, _
                                     ByVal vstrImagePath As String, ByVal vePlaceOfView As eUpdateImagePlaceOfView)

        ' Serializes path updates and property sets. When called from UpdateImage_DoWork this lock
        ' is taken while mhtSyncList.SyncRoot is already held, so other code taking both locks
        ' should follow the same order.
        SyncLock mobjShowImageLock

            Try
                ' The stored path per view is what UpdateImage_DoWork later compares with a
                ' finished download. Only views still showing that file are refreshed, so a stale
                ' download does not overwrite a newer selection.
                Select Case vePlaceOfView
                    Case eUpdateImagePlaceOfView.eFormTree
                        mstrFormTreeImagePath = vstrImagePath

                    Case eUpdateImagePlaceOfView.eFormDetails
                        mstrFormDetailsImagePath = vstrImagePath

                    Case eUpdateImagePlaceOfView.eFormImage
                        mstrFormImageImagePath = vstrImagePath

                End Select

                Dim objProperty As Reflection.PropertyInfo
                ' The property is found by name through reflection. A name the control type does
                ' not expose makes the call do nothing beyond recording the path.
                objProperty = vobjControl.GetType.GetProperty(vstrImageProperty)
                If objProperty IsNot Nothing Then
                    ' A missing file clears the image, which is also what happens when a download
                    ' failed and no local copy exists.
                    If IO.File.Exists(vstrImagePath) Then
                        SetPropertyValue(objProperty, vobjControl, CreaBitmapDaFile(vstrImagePath))
                    Else
                        SetPropertyValue(objProperty, vobjControl, Nothing)
                    End If
                End If

            Catch ex As Exception

            End Try

        End SyncLock

    End Sub


    ''' <summary>
    ''' Sets a property on a control from any thread. Off the UI thread the set is queued with
    ''' BeginInvoke and runs later, so it may complete after the caller and its lock have already
    ''' moved on.
    ''' </summary>
    Private Sub SetPropertyValue(ByVal vobjProperty As Reflection.PropertyInfo, ByVal vobjControl As Control, ByVal vobjValue As Object)
        If vobjControl.InvokeRequired Then
            vobjControl.BeginInvoke(New Action(Sub() vobjProperty.SetValue(vobjControl, vobjValue, Nothing)))
        Else
            vobjProperty.SetValue(vobjControl, vobjValue, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Starts a background check and download of one image only when web access is allowed. Without
    ''' web access nothing happens and the caller keeps whatever it already displayed.
    ''' </summary>
    Friend Sub UpdateImageAsync(ByVal veIDArchivio As EcDitte.eArcDB, ByVal vintIDDitta As Integer, ByVal vstrNomeImmagine As String, _
                                ByVal vobjControllo As Control, ByVal vstrPropImgControllo As String, ByVal vePlaceOfView As eUpdateImagePlaceOfView)
        If CanAccessTheWeb Then

            Dim objBckWrkDwnFile As New System.ComponentModel.BackgroundWorker

            AddHandler objBckWrkDwnFile.DoWork, AddressOf UpdateImage_DoWork
            AddHandler objBckWrkDwnFile.RunWorkerCompleted, AddressOf UpdateImage_RunWorkerCompleted
            ' All values the worker needs are packed into one argument object, because DoWork runs
            ' on a pool thread and receives only e.Argument.
            objBckWrkDwnFile.RunWorkerAsync(New UpdateImage_Argument(veIDArchivio, vintIDDitta, vstrNomeImmagine, vobjControllo, vstrPropImgControllo, vePlaceOfView))

        End If

    End Sub

    ''' <summary>
    ''' Runs on a background thread. It compares the local image's last write time with the server's
    ''' Last-Modified header. When the server copy is newer, it downloads once per local path and
    ''' then refreshes every control that asked for that file meanwhile.
    ''' </summary>
    Private Sub UpdateImage_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Any other argument type makes the worker finish without doing anything.
        If e.Argument IsNot Nothing AndAlso TypeOf e.Argument Is UpdateImage_Argument Then
            Dim argument As UpdateImage_Argument = CType(e.Argument, UpdateImage_Argument)

            Dim datLocalFileChange As DateTime
            Dim datNewFileChange As DateTime
            Dim lngNewFileSize As Long
            Dim objFileInfo As IO.FileInfo

            Dim strLocalFilePath As String
            Dim strNewFileURL As String


            ' Both dates start at the same fixed value. A missing local file therefore loses to
            ' any real server date, and a failed HEAD request never looks newer than the local
            ' file.
            datLocalFileChange = New DateTime(1990, 1, 1)
            datNewFileChange = New DateTime(1990, 1, 1)
            lngNewFileSize = 0

            ' The local copy always lives in the EC image folder for the archive and company, with
            ' the image name appended.
            strLocalFilePath = EcSystem.AddSlash(GetImagePath(EcDitte.eArcType.EC, argument.IDArchivio, argument.IDDitta)) & argument.NomeImmagine
            If IO.File.Exists(strLocalFilePath) Then
                datLocalFileChange = IO.File.GetLastWriteTime(strLocalFilePath)
            End If

            strNewFileURL = GetFileURL(argument.IDDitta, argument.NomeImmagine)
            ' An empty URL skips the HEAD request, so the dates stay equal and no download is
            ' attempted.
            If strNewFileURL.Length > 0 Then
                Dim objHttpResp As Net.HttpWebResponse
                objHttpResp = HeadHttpRequest(strNewFileURL, Nothing)
                If objHttpResp IsNot Nothing Then
                    datNewFileChange = objHttpResp.LastModified
                    ' ContentLength is -1 when the server does not report a size. The size check
                    ' further down accepts any non-empty file in that case.
                    lngNewFileSize = objHttpResp.ContentLength

                    objHttpResp.Close()

                End If

            End If

            ' Only a strictly newer server date triggers a download. After a download the local
            ' file is stamped with the server date, so the next check finds them equal and skips
            ' it.
            If datNewFileChange > datLocalFileChange Then

                'Il file da scaricare è più recente di quello esistente in locale, avvio lo scaricamento
                Dim blnStartNewThread As Boolean

                ' mhtSyncList maps each local path to the requests waiting for it. The first
                ' request for a path creates the list and becomes the downloader. Later requests
                ' for the same path only add themselves and return, so one file is never
                ' downloaded twice at once.
                SyncLock mhtSyncList.SyncRoot
                    If Not mhtSyncList.Contains(strLocalFilePath) Then
                        Dim objForm As New List(Of UpdateImage_Argument)
                        objForm.Add(argument)
                        mhtSyncList.Add(strLocalFilePath, objForm)
                        blnStartNewThread = True
                    Else
                        CType(mhtSyncList(strLocalFilePath), List(Of UpdateImage_Argument)).Add(argument)
                    End If
                End SyncLock

                ' Only the thread that created the list entry reaches here. Waiting requests are
                ' served by this same thread at the end.
                If blnStartNewThread Then
                    Dim objWebClient As WebClientEx

                    objWebClient = New WebClientEx()
                    ' Timeout is in milliseconds, so each download waits up to 10 seconds.
                    objWebClient.Timeout = 10000
                    objWebClient.Proxy = WebAccessProxy

                    'Se non esiste la cartella, la creo
                    If Not IO.Directory.Exists(IO.Path.GetDirectoryName(strLocalFilePath)) Then
                        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strLocalFilePath))
                    End If

                    '1. Scarico il file con estensione *.new
                    Try
                        ' The file is downloaded next to the target with a .new suffix so a failed
                        ' or partial download never replaces the existing image. The outcome is
                        ' recorded in WebAccessError.
                        objWebClient.DownloadFile(strNewFileURL, strLocalFilePath & ".new")
                        WebAccessError = False

                    Catch ex As Exception
                        WebAccessError = True

                    End Try

                    'Verifiche del file
                    Dim blnNewFileOK As Boolean

                    blnNewFileOK = False
                    If IO.File.Exists(strLocalFilePath & ".new") Then
                        objFileInfo = New IO.FileInfo(strLocalFilePath & ".new")
                        If objFileInfo IsNot Nothing Then
                            ' The temporary file is accepted only if it is non-empty and, when the
                            ' server reported a size, exactly that size. For example, a reported
                            ' length of 2048 rejects a 2000-byte file. A reported length of -1
                            ' accepts it.
                            If objFileInfo.Length > 0 AndAlso (lngNewFileSize < 0 OrElse objFileInfo.Length = lngNewFileSize) Then
                                blnNewFileOK = True
                            End If
                        End If
                    End If

                    Try
                    ' On success the old file is deleted before the move, because File.Move does
                    ' not overwrite. The creation and write times are set to the server's
                    ' Last-Modified date. On failure the temporary file is removed. Errors here
                    ' are swallowed so the waiting requests below are still served.
                    If blnNewFileOK Then
                        If IO.File.Exists(strLocalFilePath) Then
                            IO.File.Delete(strLocalFilePath)
                        End If
                        IO.File.Move(strLocalFilePath & ".new", strLocalFilePath)
                        IO.File.SetCreationTime(strLocalFilePath, datNewFileChange)
                        IO.File.SetLastWriteTime(strLocalFilePath, datNewFileChange)
                    Else
                        If IO.File.Exists(strLocalFilePath & ".new") Then
                            IO.File.Delete(strLocalFilePath & ".new")
                        End If
                    End If
                    Catch ex As Exception

                    End Try

                    ' Every request queued for this path is handled under the same lock that
                    ' guarded the queue, so no new waiter can join after the list is read.
                    SyncLock mhtSyncList.SyncRoot
                        For Each obj As UpdateImage_Argument In CType(mhtSyncList(strLocalFilePath), List(Of UpdateImage_Argument))
                            ' A control is refreshed only if its view still points at this exact
                            ' local path. This runs whether or not the download succeeded, so the
                            ' control then shows the old file or no image.
                            If (obj.PlaceOfView = eUpdateImagePlaceOfView.eFormTree AndAlso mstrFormTreeImagePath = strLocalFilePath) OrElse
                                (obj.PlaceOfView = eUpdateImagePlaceOfView.eFormDetails AndAlso mstrFormDetailsImagePath = strLocalFilePath) OrElse
                                (obj.PlaceOfView = eUpdateImagePlaceOfView.eFormImage AndAlso mstrFormImageImagePath = strLocalFilePath) Then
                                UpdateImageThreadSafe(obj.Controllo, obj.PropImgControllo, strLocalFilePath, obj.PlaceOfView)
                            End If
                        Next
                        ' Removing the entry lets a later request for the same path start a fresh
                        ' check and download.
                        mhtSyncList.Remove(strLocalFilePath)
                    End SyncLock

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Scarica il file indicato da vstrURL. Il file verrà salvato nel percorso vstrLocalPath
    ''' </summary>
    ''' <param name="vstrURL">Indirizzo internet del file da scaricare</param>
    ''' <param name="vstrLocalPath">Cartella locale e nome del file scaricato</param>
    ''' <returns>Restituisce la dimensione in bytes del file ottenuto. 0 se l'operazione fallisce</returns>
    ''' <remarks></remarks>
    Private Function DownloadFile(ByVal vstrURL As String, ByVal vstrLocalPath As String) As Integer
        ' Counts bytes actually received and is the return value. It stays 0 when the response
        ' reports no positive length.
        Dim lngContentLength As Integer = 0

        'http://msdn2.microsoft.com/en-us/library/cta8yb6h(VS.80).aspx
        'Create the request object.
        Dim httpRequest As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(vstrURL), System.Net.HttpWebRequest)

        'Set values for the request back
        httpRequest.Method = System.Net.WebRequestMethods.Http.Get
        ' Timeout is 10 seconds in milliseconds and applies to obtaining the response. Errors from
        ' GetResponse, such as timeouts or HTTP error statuses, reach the caller because that call
        ' sits before the Try.
        httpRequest.Timeout = 10000
        httpRequest.Proxy = WebAccessProxy


        'Get response
        Dim httpResp As System.Net.HttpWebResponse = CType(httpRequest.GetResponse, System.Net.HttpWebResponse)
        Try
        ' A body is read only when the server reports a positive length. The buffer is sized from
        ' that length, so a server sending more than it announced is cut at that size.
        If httpResp IsNot Nothing AndAlso httpResp.ContentLength > 0 Then
            ' The array bound is the last index, hence length minus one. For example, a length of
            ' 1000 gives indices 0 to 999.
            Dim arrByteData(CInt(httpResp.ContentLength - 1)) As Byte
            Dim objFileStream As IO.FileStream 'Binary file
            Dim objReader As IO.BinaryReader
            Dim objWriter As IO.BinaryWriter

            Dim datLastActivity As Date
            Dim lngReaded As Integer

            objReader = New IO.BinaryReader(httpResp.GetResponseStream)

            datLastActivity = Now
            lngReaded = 0
            ' Each read fills the buffer from the current offset up to the remaining length. The
            ' loop ends when the buffer is full or when 5 whole seconds pass without any bytes.
            ' For example, 400 bytes followed by a stall writes a 400-byte file and returns 400.
            Do
                lngReaded = objReader.Read(arrByteData, lngContentLength, CInt(httpResp.ContentLength) - lngContentLength)
                If lngReaded > 0 Then
                    lngContentLength += lngReaded
                    datLastActivity = Now
                End If

            Loop While lngContentLength < httpResp.ContentLength AndAlso DateDiff(DateInterval.Second, datLastActivity, Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) < 5
            ' Closing the reader also closes the response stream. The response itself is closed in
            ' the Finally block.
            objReader.Close()

            ' Whatever was received is written, even if it is less than the reported length.
            ' Callers must compare the returned count with the expected size to detect a truncated
            ' file.
            If lngContentLength > 0 Then
                objFileStream = New IO.FileStream(vstrLocalPath, IO.FileMode.Create, IO.FileAccess.ReadWrite)

                objWriter = New IO.BinaryWriter(objFileStream)
                objWriter.Write(arrByteData, 0, lngContentLength)
                objWriter.Flush()
                objWriter.Close()


            End If

        End If
        Finally
            ' Runs on every path through the Try, so the connection is released even when reading
            ' or writing throws.
            If httpResp IsNot Nothing Then httpResp.Close()
        End Try

        ' Returns the number of bytes written. It is 0 when the response had no positive length or
        ' nothing was read.
        Return lngContentLength

    End Function

    ''' <summary>
    ''' Registered as the worker's completion handler but has no body, so the worker's outcome is
    ''' not used here.
    ''' </summary>
    Private Sub UpdateImage_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

    End Sub

#End Region

End Module

End Namespace

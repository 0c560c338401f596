' Builds four tables for this archive: groups at key 0, elements at key 1, and two more at keys 2
' and 3. The group and element tables receive the window code. The tables at keys 2 and 3 get only
' the archive and the read-only flag. Only keys 0 and 1 are reachable through TabGruppi and
' TabElementi; keys 2 and 3 are reached by index through TrovaTabella.
Namespace EcArch
Friend Class clsArchivioStrutture
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiStrutture
        Dim objElemento As clsTabElementiStrutture
        Dim objDettaglio As clsTabDettagliStrutture
        Dim objFrequenze As clsTabFrequenzeStrutture

        objGruppo = New clsTabGruppiStrutture(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiStrutture(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' These two constructors take no window code, so only the archive-wide read-only flag
        ' shapes them.
        objDettaglio = New clsTabDettagliStrutture(Me, mblnAllReadOnly)
        objFrequenze = New clsTabFrequenzeStrutture(Me, mblnAllReadOnly)
        ' Replace-or-add keeps each key's position fixed, so a repeated CreateTabs swaps the
        ' objects in place instead of throwing on Add.
        If Tabelle.ContainsKey(0) Then
            Tabelle(0) = objGruppo
        Else
            Tabelle.Add(0, objGruppo)
        End If
        If Tabelle.ContainsKey(1) Then
            Tabelle(1) = objElemento
        Else
            Tabelle.Add(1, objElemento)
        End If
        If Tabelle.ContainsKey(2) Then
            Tabelle(2) = objDettaglio
        Else
            Tabelle.Add(2, objDettaglio)
        End If
        If Tabelle.ContainsKey(3) Then
            Tabelle(3) = objFrequenze
        Else
            Tabelle.Add(3, objFrequenze)
        End If

        ' Only keys 0 and 1 get named accessors; keys 2 and 3 stay reachable only by number.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

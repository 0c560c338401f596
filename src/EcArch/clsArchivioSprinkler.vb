' Fills the archive's Hashtable with a group table at key 0 and an element table at key 1. It runs
' from the base constructor via Initialize, before this class's own constructor body.
Namespace EcArch
Friend Class clsArchivioSprinkler
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiSprinkler
        Dim objElemento As clsTabElementiSprinkler

        objGruppo = New clsTabGruppiSprinkler(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiSprinkler(Me, vobjTipoFinestra, mblnAllReadOnly)

        ' Either branch leaves key 0 pointing at the new group table, so calling CreateTabs again
        ' is harmless.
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

        ' Points TabElementi at key 1 and TabGruppi at key 0; until then, both fields are -1.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

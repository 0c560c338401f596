' Builds the two tables of this archive. Key 0 gets the group table and key 1 the element table,
' both tied to this archive and given the window code and the all-read-only flag. The base
' constructor calls this through Initialize.
Namespace EcArch
Friend Class clsArchivioScambiatori
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiScambiatori
        Dim objElemento As clsTabElementiScambiatori

        objGruppo = New clsTabGruppiScambiatori(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiScambiatori(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' Overwriting an existing key instead of calling Add means a second CreateTabs call
        ' replaces the table and does not throw on a duplicate key.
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

        ' These keys are what TabElementi and TabGruppi look up; until they are set, both fields
        ' are -1 and the lookups return Nothing.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

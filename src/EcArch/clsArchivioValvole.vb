' Builds three tables: groups at key 0, elements at key 1, and a third table at key 2 built only
' from the archive and the read-only flag. The base constructor runs this during construction, so
' the subclass never needs to call it itself.
Namespace EcArch
Friend Class clsArchivioValvole
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiValvole
        Dim objElemento As clsTabElementiValvole
        Dim objGiri As clsTabGiriValvole

        objGruppo = New clsTabGruppiValvole(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiValvole(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' This third table takes no window code.
        objGiri = New clsTabGiriValvole(Me, mblnAllReadOnly)
        ' Each key is overwritten when already present, so calling CreateTabs again swaps in fresh
        ' tables without a duplicate-key error.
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
            Tabelle(2) = objGiri
        Else
            Tabelle.Add(2, objGiri)
        End If

        ' Only keys 0 and 1 get named accessors; key 2 is reached through TrovaTabella(2).
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

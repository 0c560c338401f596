' Creates three tables: groups at key 0, elements at key 1, and a third at key 2 that receives
' only the archive and the read-only flag. It runs from the base constructor via Initialize, after
' the flag has been stored.
Namespace EcArch
Friend Class clsArchivioVari
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiVari
        Dim objElemento As clsTabElementiVari
        Dim objDettagli As clsTabDettagliVari

        objGruppo = New clsTabGruppiVari(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiVari(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' No window code is passed here, unlike the group and element constructors.
        objDettagli = New clsTabDettagliVari(Me, mblnAllReadOnly)
        ' Replace-or-add keeps repeated calls from throwing on an existing key.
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
            Tabelle(2) = objDettagli
        Else
            Tabelle.Add(2, objDettagli)
        End If

        ' Keys 0 and 1 back TabGruppi and TabElementi; the table at key 2 is reached only by
        ' index.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

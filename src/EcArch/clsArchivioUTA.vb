' Registers a group table at key 0 and an element table at key 1, both built with this archive,
' the window code and the read-only flag. The base constructor invokes it during construction.
Namespace EcArch
Friend Class clsArchivioUTA
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiUTA
        Dim objElemento As clsTabElementiUTA

        objGruppo = New clsTabGruppiUTA(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiUTA(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' Overwrite-or-add means a repeated call replaces both entries instead of throwing.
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

        ' Without these, both indexes stay -1 and TabElementi and TabGruppi return Nothing.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

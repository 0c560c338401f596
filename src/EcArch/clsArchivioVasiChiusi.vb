' Registers a group table at key 0 and an element table at key 1 for this archive. Both get the
' window code and the all-read-only flag, and the base constructor calls this during construction.
Namespace EcArch
Friend Class clsArchivioVasiChiusi
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overrides Overloads Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiVasiChiusi
        Dim objElemento As clsTabElementiVasiChiusi

        objGruppo = New clsTabGruppiVasiChiusi(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiVasiChiusi(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' Overwriting an existing key, rather than calling Add, means a second call replaces the
        ' table instead of throwing.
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

        ' Sets the keys that TabElementi and TabGruppi resolve; the defaults of -1 would make both
        ' return Nothing.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

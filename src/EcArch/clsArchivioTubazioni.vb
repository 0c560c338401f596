' Builds four tables: groups at key 0, elements at key 1, and two further tables at keys 2 and 3
' that are built without the window code. The base constructor runs this during construction,
' after storing the read-only flag, so mblnAllReadOnly already holds the caller's value here.
Namespace EcArch
Friend Class clsArchivioTubazioni
    Inherits clsGenericArchive

    Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
    End Sub

    Public Overloads Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        Dim objGruppo As clsTabGruppiTubi
        Dim objElemento As clsTabElementiTubi
        Dim objUsi As clsTabUsiTubi
        Dim objLinkImpieghi As clsTabLinkImpieghiTubi

        objGruppo = New clsTabGruppiTubi(Me, vobjTipoFinestra, mblnAllReadOnly)
        objElemento = New clsTabElementiTubi(Me, vobjTipoFinestra, mblnAllReadOnly)
        ' Unlike the group and element tables, these two receive only the archive and the
        ' read-only flag.
        objUsi = New clsTabUsiTubi(Me, mblnAllReadOnly)
        objLinkImpieghi = New clsTabLinkImpieghiTubi(Me, mblnAllReadOnly)
        ' Each key is overwritten if present and added otherwise, so a repeated call cannot fail
        ' on a duplicate key.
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
            Tabelle(2) = objUsi
        Else
            Tabelle.Add(2, objUsi)
        End If
        If Tabelle.ContainsKey(3) Then
            Tabelle(3) = objLinkImpieghi
        Else
            Tabelle.Add(3, objLinkImpieghi)
        End If

        ' Marks keys 1 and 0 as the element and group tables used by TabElementi and TabGruppi.
        mintTabElementi = 1
        mintTabGruppi = 0
    End Sub
End Class
End Namespace

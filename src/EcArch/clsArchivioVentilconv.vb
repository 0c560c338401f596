' Fills key 0 with the group table and key 1 with the element table, passing the window code and
' read-only flag. The base constructor calls this via Initialize.
Namespace EcArch
Friend Class clsArchivioVentilconv
	Inherits clsGenericArchive
	
	Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
		MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
	End Sub
	
	Public Overrides Overloads Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
		Dim objGruppo As clsTabGruppiVentilconv
		Dim objElemento As clsTabElementiVentilconv
		
		objGruppo = New clsTabGruppiVentilconv(Me, vobjTipoFinestra, mblnAllReadOnly)
		objElemento = New clsTabElementiVentilconv(Me, vobjTipoFinestra, mblnAllReadOnly)
		' Repeat calls overwrite these keys rather than failing on Add.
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
		
		' TabElementi reads key 1 and TabGruppi reads key 0.
		mintTabElementi = 1
		mintTabGruppi = 0
	End Sub
End Class
End Namespace

' Puts a group table at key 0 and an element table at key 1, each built with the archive, window
' code and read-only flag. Called from the base constructor.
Namespace EcArch
Friend Class clsArchivioValvSicurezza
	Inherits clsGenericArchive
	
	Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
		MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
	End Sub
	
	Public Overrides Overloads Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
		Dim objGruppo As clsTabGruppiValvSicurezza
		Dim objElemento As clsTabElementiValvSicurezza
		
		objGruppo = New clsTabGruppiValvSicurezza(Me, vobjTipoFinestra, mblnAllReadOnly)
		objElemento = New clsTabElementiValvSicurezza(Me, vobjTipoFinestra, mblnAllReadOnly)
		' Assigning over an existing key, instead of calling Add, avoids a duplicate-key exception
		' on repeat calls.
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
		
		' These replace the -1 defaults, so TabElementi and TabGruppi can find the two tables.
		mintTabElementi = 1
		mintTabGruppi = 0
	End Sub
End Class
End Namespace

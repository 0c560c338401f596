' Creates the group table at key 0 and the element table at key 1 for this archive. The base
' constructor calls it through Initialize, using the stored read-only flag.
Namespace EcArch
Friend Class clsArchivioValvInt
	Inherits clsGenericArchive
	
	Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
		MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
	End Sub
	
	Public Overrides Overloads Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
		Dim objGruppo As clsTabGruppiValvInt
		Dim objElemento As clsTabElementiValvInt
		
		objGruppo = New clsTabGruppiValvInt(Me, vobjTipoFinestra, mblnAllReadOnly)
		objElemento = New clsTabElementiValvInt(Me, vobjTipoFinestra, mblnAllReadOnly)
		' Existing keys are overwritten, so repeated calls replace the tables safely.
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
		
		' Key 1 feeds TabElementi and key 0 feeds TabGruppi.
		mintTabElementi = 1
		mintTabGruppi = 0
	End Sub
End Class
End Namespace

' The constructor hands its arguments to the base unchanged. CreateTabs builds a groups table and
' an items table bound to this archive, the window type and mblnAllReadOnly, stores them at keys 0
' and 1 of Tabelle, and records those keys in the two index fields.
Namespace EcArch
Friend Class clsArchivioPannFotoVol
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabGruppiPannFotoVol(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleElementi As New clsTabElementiPannFotoVol(Me, vobjTipoFinestra, mblnAllReadOnly)

    ' On the first call Add inserts the entry. On later calls the existing entry at the same key
    ' is overwritten instead.
    If (Tabelle.ContainsKey(0)) Then
      Tabelle.Item(0) = objTabelleGruppi
    Else
      Tabelle.Add(0, objTabelleGruppi)
    End If

    If (Tabelle.ContainsKey(1)) Then
      Tabelle.Item(1) = objTabelleElementi
    Else
      Tabelle.Add(1, objTabelleElementi)
    End If
    ' These indexes must stay equal to the keys filled above.
    mintTabElementi = 1
    mintTabGruppi = 0
  End Sub
End Class
End Namespace

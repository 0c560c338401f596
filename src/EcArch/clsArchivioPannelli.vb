' The constructor forwards its arguments to clsGenericArchive. CreateTabs builds four tables:
' groups at key 0, items at key 1, pipes at key 2 and rolls at key 3. Only the first two receive
' the window type. All four share this archive and the read-only flag, and only keys 0 and 1 go
' into the index fields.
Namespace EcArch
Friend Class clsArchivioPannelli
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabGruppiPannelli(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleElementi As New clsTabElementiPannelli(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleTubPann As New clsTabTubazioniPannelli(Me, mblnAllReadOnly)
    Dim objTabelleRotoliPann As New clsTabElementiRotoliPannelli(Me, mblnAllReadOnly)

    ' Every key is replaced if present and added if absent. A repeated call therefore keeps
    ' exactly four entries, keys 0 to 3.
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

    ' Keys 2 and 3 hold the pipe and roll tables. Neither is referenced by an index field set in
    ' this method.
    If (Tabelle.ContainsKey(2)) Then
      Tabelle.Item(2) = objTabelleTubPann
    Else
      Tabelle.Add(2, objTabelleTubPann)
    End If

    If (Tabelle.ContainsKey(3)) Then
      Tabelle.Item(3) = objTabelleRotoliPann
    Else
      Tabelle.Add(3, objTabelleRotoliPann)
    End If
    ' These two indexes must match the groups and items keys stored above.
    mintTabElementi = 1
    mintTabGruppi = 0
  End Sub
End Class
End Namespace

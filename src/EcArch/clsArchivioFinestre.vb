' The constructor forwards its arguments to clsGenericArchive. CreateTabs builds three tables:
' groups at key 0, items at key 1 and frequencies at key 2. The frequencies table is built from
' this archive and the read-only flag only, without the window type. Only keys 0 and 1 are
' recorded in the index fields.
Namespace EcArch
Friend Class clsArchivioFinestre
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabGruppiFinestre(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleElementi As New clsTabElementiFinestre(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleFrequenze As New clsTabFrequenzeFinestre(Me, mblnAllReadOnly)

    ' Each key is overwritten when present and added when absent, so a second call still leaves
    ' exactly three entries, at keys 0, 1 and 2.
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

    If (Tabelle.ContainsKey(2)) Then
      Tabelle.Item(2) = objTabelleFrequenze
    Else
      Tabelle.Add(2, objTabelleFrequenze)
    End If
    ' Only the items and groups keys get index fields. Key 2 is stored without one.
    mintTabElementi = 1
    mintTabGruppi = 0
  End Sub
End Class
End Namespace

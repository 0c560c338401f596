' This archive holds a single table. CreateTabs builds it from this archive, the window type and
' the read-only flag, stores it at key 0 of Tabelle and marks key 0 as the groups table.
Namespace EcArch
Friend Class clsArchivioDitte
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabDitte(Me, vobjTipoFinestra, mblnAllReadOnly)

    ' A repeated call replaces the entry at key 0 instead of adding it again.
    If (Tabelle.ContainsKey(0)) Then
      Tabelle.Item(0) = objTabelleGruppi
    Else
      Tabelle.Add(0, objTabelleGruppi)
    End If
    ' mintTabElementi is not set here, so it keeps whatever value the base class holds.
    mintTabGruppi = 0
  End Sub
End Class
End Namespace

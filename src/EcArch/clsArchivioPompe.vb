' The constructor forwards its four arguments to clsGenericArchive. CreateTabs builds five tables
' and stores them by key in Tabelle: groups at 0, items at 1, curves at 2, points at 3 and
' coefficients at 4. Only the groups and items tables receive the window type. The other three are
' built from this archive and the read-only flag alone. The index fields record only keys 0 and 1.
Namespace EcArch
Friend Class clsArchivioPompe
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabGruppiPompe(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleElementi As New clsTabElementiPompe(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleCurvePompe As New clsTabCurvePompe(Me, mblnAllReadOnly)
    Dim objTabelleGruppiPunti As New clsTabPuntiPompe(Me, mblnAllReadOnly)
    Dim objTabelleGruppiCoeffic As New clsTabCoefficientiPompe(Me, mblnAllReadOnly)

    ' Each key is overwritten when present and added when absent. Calling CreateTabs twice
    ' therefore still leaves five entries, keys 0 to 4.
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

    ' Keys 2, 3 and 4 hold the curve, point and coefficient tables in that order. No index field
    ' set here refers to them.
    If (Tabelle.ContainsKey(2)) Then
      Tabelle.Item(2) = objTabelleCurvePompe
    Else
      Tabelle.Add(2, objTabelleCurvePompe)
    End If

    If (Tabelle.ContainsKey(3)) Then
      Tabelle.Item(3) = objTabelleGruppiPunti
    Else
      Tabelle.Add(3, objTabelleGruppiPunti)
    End If

    If (Tabelle.ContainsKey(4)) Then
      Tabelle.Item(4) = objTabelleGruppiCoeffic
    Else
      Tabelle.Add(4, objTabelleGruppiCoeffic)
    End If

    ' These must name the groups and items keys used above.
    mintTabElementi = 1
    mintTabGruppi = 0
  End Sub
End Class
End Namespace

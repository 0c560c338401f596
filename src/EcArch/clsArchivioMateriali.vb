Namespace EcArch
''' <summary>
''' Groups at key 0, items at key 1 and images at key 3; key 2 is left empty. Favourites go to key 4
''' only when Valvano is False.
''' </summary>
Friend Class clsArchivioMateriali
  Inherits clsGenericArchive

  Public Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
    MyBase.New(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
  End Sub

  '#################################################################################################################
  '# Crea le tabelle che compongono l'archivio.
  '#
  Public Overrides Sub CreateTabs(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
    Dim objTabelleGruppi As New clsTabGruppiMateriali(Me, vobjTipoFinestra, mblnAllReadOnly)
    Dim objTabelleElementi As New clsTabElementiMateriali(Me, vobjTipoFinestra, mblnAllReadOnly)
    ' Built in every case, but stored only outside Valvano mode.
    Dim objTabelleGruppiPreferiti As New clsTabPreferitiMateriali(Me, mblnAllReadOnly)
    Dim objTabIm As New clsTabImmaginiMateriali(Me, mblnAllReadOnly)

    ' Overwriting an existing key lets CreateTabs run again without a duplicate entry.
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

    If (Tabelle.ContainsKey(3)) Then
      Tabelle.Item(3) = objTabIm
    Else
      Tabelle.Add(3, objTabIm)
    End If
    ' These indexes must match the keys used above.
    mintTabElementi = 1
    mintTabGruppi = 0
    If (Not Me.Valvano) Then
      If (Tabelle.ContainsKey(4)) Then
        Tabelle.Item(4) = objTabelleGruppiPreferiti
      Else
        Tabelle.Add(4, objTabelleGruppiPreferiti)
      End If
    End If
  End Sub
End Class
End Namespace

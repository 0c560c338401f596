' Configures grid cells as drop-down lists whose columns and values depend on the archive, table
' and field identified by the cell's Tag. creaCellaCombo sets list mode and a ten-row limit, then
' passes the cell's column list, value member and list object to GetComboCfgInfo, which appends
' columns, names the value field and loads the values through GetComboListValues.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Windows.Forms

Namespace EcArch
Partial Public Module modUtility

#Region "Funzioni e subroutine (metodi) generici"
  '----------------
  '-- Crea combo in una cella della griglia utenti/programmi
  '----------------
  Friend Function creaCellaCombo(ByRef robjCellaCombo As Valvano.ECGrid.UecTextDataGridViewCell) As Boolean
    Dim objIdentifier As clsIdentifier

    ' The Tag must hold a clsIdentifier; any other type makes CType throw.
    objIdentifier = CType(robjCellaCombo.Tag, clsIdentifier)

    With robjCellaCombo
      .ComboType = Valvano.ECGrid.UecTextDataGridViewCell.comboInitType.byList
      .MaxDropDownItems = 10

      ' These properties go ByRef, so the columns, value member and list are written straight into
      ' the cell.
      Call GetComboCfgInfo(objIdentifier, .ColonneCombo, .ValueMember, .ObjList)
    End With

    Return True
  End Function

  '----------------
  '-- Imposta colonne, value member e lista valori della combo
  '----------------
  Friend Sub GetComboCfgInfo(ByVal vobjIdentifier As clsIdentifier, ByRef vlstColonneCombo As System.Collections.ArrayList, ByRef rstrValueMember As String, ByRef robjList As Object)
    Dim objCol As Valvano.EcCtl.tCols

    ' Columns are appended without clearing, so a second call for one cell duplicates them.
    ' Generatori groups, fields 8 or 9, get code, hidden key and description columns.
    If vobjIdentifier.Archivio = Valvano.EcDitte.eArcDB.Generatori AndAlso vobjIdentifier.Tabella = Valvano.EcDitte.eArcTable.Gruppi AndAlso (vobjIdentifier.Campo = 8 OrElse vobjIdentifier.Campo = 9) Then
      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 1
      objCol.Caption = My.Resources.strComboCodice
      objCol.ColType = "T"
      objCol.ColFormat = ""
      objCol.Width = 75
      objCol.Field = "Field01"
      vlstColonneCombo.Add(objCol)

      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 0
      objCol.Caption = ""
      objCol.ColType = "N"
      objCol.ColFormat = ""
      objCol.Width = 0
      objCol.Field = "Field02"
      vlstColonneCombo.Add(objCol)
      ' Every branch makes the hidden numeric Field02 the value member, so the cell stores the key
      ' while showing text.
      rstrValueMember = objCol.Field

      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 1
      objCol.Caption = My.Resources.strComboDescrizione
      objCol.ColType = "T"
      objCol.ColFormat = ""
      objCol.Width = 150
      objCol.Field = "Field03"
      vlstColonneCombo.Add(objCol)

    ElseIf vobjIdentifier.Archivio = Valvano.EcDitte.eArcDB.CompCentrale AndAlso vobjIdentifier.Tabella = Valvano.EcDitte.eArcTable.Gruppi AndAlso vobjIdentifier.Campo = 26 Then
      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 1
      objCol.Caption = ""
      objCol.ColType = "T"
      objCol.ColFormat = ""
      objCol.Width = 225
      objCol.Field = "Field01"
      vlstColonneCombo.Add(objCol)

      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 0
      objCol.Caption = ""
      objCol.ColType = "N"
      objCol.ColFormat = ""
      objCol.Width = 0
      objCol.Field = "Field02"
      vlstColonneCombo.Add(objCol)
      rstrValueMember = objCol.Field

    Else
      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 1
      objCol.Caption = ""
      objCol.ColType = "T"
      objCol.ColFormat = ""
      objCol.Width = 225
      objCol.Field = "Field01"
      vlstColonneCombo.Add(objCol)

      objCol = New Valvano.EcCtl.tCols
      objCol.Visible = 0
      objCol.Caption = ""
      objCol.ColType = "N"
      objCol.ColFormat = ""
      objCol.Width = 0
      objCol.Field = "Field02"
      vlstColonneCombo.Add(objCol)
      rstrValueMember = objCol.Field
    End If

    ' The list loads after the columns, whichever branch ran.
    robjList = GetComboListValues(CInt(vobjIdentifier.Archivio), CInt(vobjIdentifier.Tabella), vobjIdentifier.Campo)
  End Sub

#End Region

End Module
End Namespace

' Binds the gruppi table of the Antincendio archive to a grid and to its detail dialog.
' createHelper fills mobjCaratterizzazione with each field's name and type, keyed by its
' eArcCompAntincTg code, and then builds the columns. loadData and both dialogs read that map:
' loadData turns each reader record into a row cloned from mobjRowTemplate and collects the rows
' in Tuple. ShowDetailsForm and ShowInsertForm open frmDettagliGruppo over the map, and
' ViewExecuteCommand routes clicks on some columns to StandardViewCommands.
Imports Valvano.ECGrid
Imports Valvano.EcDitte

Namespace EcArch
Friend Class clsTabGruppiCompAntinc
    Inherits clsGenericTable
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra,
            ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Antincendio, eArcTable.gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets createHelper run again; without it, each Add would meet a key that
        ' is already present.
        mobjCaratterizzazione.Clear()
        ' IDMarca is keyed -1, apart from the eArcCompAntincTg codes, yet it stays in the map that
        ' both detail dialogs receive.
        mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.Pagina), New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.Ditta), New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.Descrizione), New TabHelper("Descrizione", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.AnnoProduzione), New TabHelper("AnnoProduzione", VariantType.Short))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.Scheda), New TabHelper("Scheda", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompAntincTg.Impiego), New TabHelper("Impiego", VariantType.Long))
        createCols(eArcDB.Antincendio, eArcTable.gruppi)
        ' UltimoAggiornamento is locked only when the whole archive is read-only, and the call
        ' follows createCols, which works from the map just filled.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcCompAntincTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
        Dim lobjTempRow As DataGridViewRow

        Tuple.Clear()
        While robjDBReader.Read()
            ' Cloning the template gives each row the template's cell types, which the casts to
            ' UecTextDataGridViewCell below depend on.
            lobjTempRow = mobjRowTemplate.Clone

            For Each lDictItem As DictionaryEntry In mobjCaratterizzazione
                With CType(lDictItem.Value, TabHelper)
                    ' Entries with a negative Position are skipped: they are neither read from the
                    ' reader nor written to the row.
                    If .Position >= 0 Then
                        Select Case CType(lDictItem.Key, eArcCompAntincTg)
                            Case eArcCompAntincTg.Impiego
                                ' The cell shows the text creaStrImpieghi builds from the integer
                                ' code, while Value keeps the code itself, so the grid displays
                                ' one thing and stores another.
                                Dim newVal As String = creaStrImpieghi(eArcDB.Antincendio, eArcTable.gruppi, eArcCompAntincTg.Impiego, checkInt(robjDBReader.Item(.NomeCampo)))
                                CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = newVal

                                lobjTempRow.Cells(.Position).Value = checkInt(robjDBReader.Item(.NomeCampo))
                            Case eArcCompAntincTg.PathFileIMG, eArcCompAntincTg.Scheda
                                ' A DBNull or empty field shows strNo and stores String.Empty, so
                                ' nulls become empty strings; anything else shows strSi and keeps
                                ' the raw reader value.
                                If robjDBReader.Item(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(.NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    lobjTempRow.Cells(.Position).Value = robjDBReader.Item(.NomeCampo)
                                Else
                                    CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    lobjTempRow.Cells(.Position).Value = String.Empty
                                End If
                            Case Else
                                lobjTempRow.Cells(.Position).Value = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)
                        End Select
                    End If
                End With
            Next
            Tuple.Add(lobjTempRow)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        ' Despite its name, lintIDMArca holds the row's Pagina value, found through the grid
        ' position that infoTabella reports for that field.
        Dim lintIDMArca As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompAntincTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        Dim lintRecord As List(Of Hashtable)
        Dim lblnDoUpdate As Boolean = False

        ' The filter reads @code@=value with the Pagina code, so page 12 gives @code@=12; only the
        ' first matching record reaches the dialog.
        lintRecord = FiltraDati("@" & eArcCompAntincTg.Pagina & "@=" & lintIDMArca, String.Empty)
        ' The dialog opens in DettagliValvano mode when DataBase.Valvano is set and in
        ' DettagliUtente mode otherwise.
        Dim f As New frmDettagliGruppo(eArcDB.Antincendio, mobjCaratterizzazione, lintRecord(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
        ' An OK result in a read-only archive still returns False, so True means the dialog was
        ' accepted and the archive is writable.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            lblnDoUpdate = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its result has been read.
        f.Dispose()

        Return lblnDoUpdate
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As Windows.Forms.DataGridViewRow) As Boolean
        Dim lHashData As New Hashtable
        Dim lblnDoUpdate As Boolean = False
        ' The insert dialog starts from an empty Hashtable in Inserimento mode.
        Dim f As New frmDettagliGruppo(eArcDB.Antincendio, mobjCaratterizzazione, lHashData, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' f.Valori is copied into a new Hashtable before InsertDato, so the stored and
            ' displayed values no longer share the form's collection.
            lHashData = New Hashtable(f.Valori)
            InsertDato(lHashData)

            ' The grid row is refreshed from the same copy only after InsertDato has run.
            UpdateView(vobjRow, lHashData)
            lblnDoUpdate = True
        End If
        f.Dispose()
        Return lblnDoUpdate
    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow,
                                            ByVal vobjGRuppiRow As Windows.Forms.DataGridViewRow,
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing,
                                            Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        ' Each listed column maps to one eViewCommand; clicks on any other column, such as Pagina
        ' or Descrizione, do nothing.
        Select Case CType(vintCampo, eArcCompAntincTg)
            Case eArcCompAntincTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcCompAntincTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcCompAntincTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case eArcCompAntincTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            Case eArcCompAntincTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' The tree gets Pagina in both code positions and -1 where the CompCentrale group
            ' table passes IDMarca.
            Return createNode(1, -1, eArcCompAntincTg.Pagina, eArcCompAntincTg.Pagina, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Every value is accepted for every field.
        Return True
    End Function
End Class
End Namespace

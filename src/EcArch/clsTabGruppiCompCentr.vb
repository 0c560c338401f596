' Binds the gruppi table of the CompCentrale archive to a grid and to its detail dialog, following
' the same flow as the Antincendio group table but with more fields. createHelper fills
' mobjCaratterizzazione with ten Dato/UMDato pairs, the schema fields and the rest, keyed by
' eArcCompCentrTg, and then builds the columns. loadData fills Tuple from a reader through
' mobjRowTemplate. Both dialogs open frmDettagliGruppo over that map and pass the form's values to
' UpdateDatiTipologiaCompCentrDettagli: always on insert, and on edit only when IDtipologia
' changed. CheckDato refuses a missing IDtipologia.
Imports Valvano.ECGrid
Imports Valvano.EcDitte

Namespace EcArch
Friend Class clsTabGruppiCompCentr
    Inherits clsGenericTable
    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra,
            ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.CompCentrale, eArcTable.gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first keeps a repeated call from adding the same keys twice.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Pagina), New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String))
        ' Dato10 and its unit come first, but every entry is keyed by its enum code, so lookups by
        ' code do not depend on this order.
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato10), New TabHelper("Dato10", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato10), New TabHelper("UMDato10", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato1), New TabHelper("Dato1", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato1), New TabHelper("UMDato1", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato2), New TabHelper("Dato2", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato2), New TabHelper("UMDato2", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato3), New TabHelper("Dato3", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato3), New TabHelper("UMDato3", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato4), New TabHelper("Dato4", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato4), New TabHelper("UMDato4", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato5), New TabHelper("Dato5", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato5), New TabHelper("UMDato5", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato6), New TabHelper("Dato6", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato6), New TabHelper("UMDato6", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato7), New TabHelper("Dato7", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato7), New TabHelper("UMDato7", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato8), New TabHelper("Dato8", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato8), New TabHelper("UMDato8", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Dato9), New TabHelper("Dato9", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.UMDato9), New TabHelper("UMDato9", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Descrizione), New TabHelper("Descrizione", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.DescrTipologia), New TabHelper("DescrTipologia", VariantType.String, True))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.IDMarca), New TabHelper("IDMarca", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Ditta), New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.NumeroDati), New TabHelper("NumDati", VariantType.Integer, True))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.IDtipologia), New TabHelper("IDTipologia", VariantType.Integer))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Scheda), New TabHelper("Scheda", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Impiego), New TabHelper("Impiego", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Schema01), New TabHelper("Schema01", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Schema02), New TabHelper("Schema02", VariantType.String))
        mobjCaratterizzazione.Add(CInt(eArcCompCentrTg.Schema03), New TabHelper("Schema03", VariantType.String))
        createCols(eArcDB.CompCentrale, eArcTable.gruppi)
        ' UltimoAggiornamento is locked only when the whole archive is read-only, once createCols
        ' has run.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcCompCentrTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)
        Dim lobjTempRow As DataGridViewRow

        Tuple.Clear()
        While robjDBReader.Read()
            ' Each row is a clone of mobjRowTemplate, whose cells the UecTextDataGridViewCell
            ' casts below rely on.
            lobjTempRow = mobjRowTemplate.Clone

            For Each lDictItem As DictionaryEntry In mobjCaratterizzazione
                With CType(lDictItem.Value, TabHelper)
                    ' Entries with a negative Position are skipped entirely.
                    If .Position >= 0 Then
                        Select Case CType(lDictItem.Key, eArcCompCentrTg)
                            Case eArcCompCentrTg.PathFileIMG, eArcCompCentrTg.Scheda, eArcCompCentrTg.Schema01
                                ' Schema01 shares the yes/no display of PathFileIMG and Scheda:
                                ' null or empty shows strNo with Value String.Empty, and anything
                                ' else shows strSi with the raw value kept. Schema02 and Schema03
                                ' take the plain path instead.
                                If robjDBReader.Item(.NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(.NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    lobjTempRow.Cells(.Position).Value = robjDBReader.Item(.NomeCampo)
                                Else
                                    CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    lobjTempRow.Cells(.Position).Value = String.Empty
                                End If
                            Case eArcCompCentrTg.IDtipologia
                                ' IDtipologia is written to SelectedValue rather than Value, so
                                ' the cell's Value keeps whatever the template clone carried.
                                CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)
                            Case eArcCompCentrTg.Impiego
                                ' As in the Antincendio table, the cell shows creaStrImpieghi's
                                ' text for the code, while Value keeps the integer, read a second
                                ' time through checkInt.
                                CType(lobjTempRow.Cells(.Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.CompCentrale, eArcTable.gruppi, eArcCompCentrTg.Impiego, checkInt(robjDBReader.Item(.NomeCampo)))

                                lobjTempRow.Cells(.Position).Value = checkInt(robjDBReader.Item(.NomeCampo))
                            Case Else
                                ' The remaining fields go through checkNull with their declared
                                ' type.
                                lobjTempRow.Cells(.Position).Value = checkNull(robjDBReader.Item(.NomeCampo), .TipoCampo)
                        End Select
                    End If
                End With
            Next
            Tuple.Add(lobjTempRow)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        ' Despite its name, lintIDMArca holds the row's Pagina value.
        Dim lintIDMArca As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCompCentrTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        Dim lintRecord As List(Of Hashtable)
        Dim lblnDoUpdate As Boolean = False
        ' -1 stands for no previous type when the record lacks an IDtipologia entry; in that case
        ' any other result of checkInt on the form's value counts as a change.
        Dim lintPreviousTipoId As Integer = -1

        ' Only the first record matching the page is edited, and the page must match at least one
        ' record.
        lintRecord = FiltraDati("@" & eArcCompCentrTg.Pagina & "@=" & lintIDMArca, String.Empty)
        Dim f As New frmDettagliGruppo(eArcDB.CompCentrale, mobjCaratterizzazione, lintRecord(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
        If lintRecord(0).ContainsKey(CInt(eArcCompCentrTg.IDtipologia)) Then
            lintPreviousTipoId = checkInt(lintRecord(0)(CInt(eArcCompCentrTg.IDtipologia)))
        End If
        ' The type check runs only for an accepted dialog in a writable archive. For example, a
        ' previous type 3 changed to 5 calls UpdateDatiTipologiaCompCentrDettagli, while leaving
        ' it at 3 skips the call.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            If checkInt(f.Valori(CInt(eArcCompCentrTg.IDtipologia))) <> lintPreviousTipoId Then
                UpdateDatiTipologiaCompCentrDettagli(f.Valori)
            End If
            lblnDoUpdate = True
        End If
        ' The form is disposed after f.Valori has been read, since ShowDialog does not dispose it
        ' on close.
        f.Dispose()

        Return lblnDoUpdate
    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As Windows.Forms.DataGridViewRow) As Boolean
        Dim lHashData As New Hashtable
        Dim lblnDoUpdate As Boolean = False
        Dim f As New frmDettagliGruppo(eArcDB.CompCentrale, mobjCaratterizzazione, lHashData, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On insert there is no earlier type to compare, so
            ' UpdateDatiTipologiaCompCentrDettagli always runs. It runs before the copy, so the
            ' Hashtable given to InsertDato reflects f.Valori as that call leaves it.
            UpdateDatiTipologiaCompCentrDettagli(f.Valori)
            lHashData = New Hashtable(f.Valori)
            InsertDato(lHashData)

            ' UpdateView refreshes the grid row from the same copy once it has been inserted.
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
        ' Columns not listed, such as Schema02 and Schema03, trigger no command.
        Select Case CType(vintCampo, eArcCompCentrTg)
            Case eArcCompCentrTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcCompCentrTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcCompCentrTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcCompCentrTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case eArcCompCentrTg.Impiego
                ' Only the Impiego command gets an extra argument: text built by formatting
                ' strImpieghiArchivio with strArcNameCompCentr. The empty comma skips one optional
                ' parameter.
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameCompCentr))
            Case eArcCompCentrTg.Schema01
                ' The Schemi command is reached only through Schema01.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Unlike the Antincendio table, the tree gets IDMarca in the second position and
            ' Descrizione as the last code, alongside Pagina.
            Return createNode(1, eArcCompCentrTg.IDMarca, eArcCompCentrTg.Pagina, eArcCompCentrTg.Descrizione, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case eArcCompCentrTg.IDtipologia
                ' For IDtipologia only Nothing fails, so DBNull.Value or 0 pass; every other field
                ' always passes.
                If vobjValore IsNot Nothing Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return True
        End Select
    End Function

End Class
End Namespace

' Defines the grid table for solar panel groups, which loads each group "page" from a reader into
' grid rows and opens the detail and insert dialogs for a row. createHelper fills
' mobjCaratterizzazione with one TabHelper per database field and then builds the columns from it.
' loadData, ShowDetailsForm and ShowInsertForm all read that map. Image, data sheet and first
' diagram fields are shown as a yes/no flag while the cell keeps the real path. Clicks on some
' columns are routed to the base class's standard commands, and the maker and Serie fields drive
' the tree navigation.
Imports Valvano.ECGrid
Imports Valvano.EcDitte
Namespace EcArch
Friend Class clsTabGruppiPannSol
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                    ByVal vobjTipoFinestra As eCodFinestra, _
                    ByVal vblnAllReadOnly As Boolean)
        ' The base constructor receives the database, the table kind and the "PAGINE" string;
        ' every database and field code this class uses afterwards must match Pannelli_Solari.
        MyBase.New(eArcDB.Pannelli_Solari, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing the map first means a repeated call rebuilds it from scratch instead of failing
        ' on duplicate keys.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_UpdTime, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Descrizione, New TabHelper("Descrizione", VariantType.String, False, False, False))
        ' IDMarca is stored under key -1 because it has no field code; if it has a grid position,
        ' loadData sends it to Case Else as a plain value.
        mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Marca, New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Serie, New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Tipo, New TabHelper("Tipo", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_SchedaTecnica, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPannSolTg.PaginePannSolTg_Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

        ' createCols runs only after all entries are added, so it reads the complete map.
        createCols(eArcDB.Pannelli_Solari, eArcTable.Gruppi)

        ' In a read-only archive the last-update column is made read-only through its row-position
        ' data.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcPannSolTg.PaginePannSolTg_UpdTime, eDatoTabella.PosizioneRiga)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds Tuple from scratch, adding one cloned template row per reader record and filling
    ''' only the fields whose Position is zero or more.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim lrow As DataGridViewRow
        Dim ldctEnum As IDictionaryEnumerator
        Tuple.Clear()
        Do While robjDBReader.Read
            lrow = mobjRowTemplate.Clone
            ldctEnum = mobjCaratterizzazione.GetEnumerator
            While ldctEnum.MoveNext
                With CType(ldctEnum.Current, DictionaryEntry)
                    If DirectCast(.Value, TabHelper).Position >= 0 Then
                        Select Case CType(.Key, eArcPannSolTg)
                            ' Only these three fields become yes/no flags; Schema02 and Schema03
                            ' fall through to Case Else and show their raw text.
                            Case eArcPannSolTg.PaginePannSolTg_PathFileIMG, eArcPannSolTg.PaginePannSolTg_SchedaTecnica, eArcPannSolTg.PaginePannSolTg_Schema01
                                ' A path counts as present only if it is neither DBNull nor empty;
                                ' for example "a.jpg" shows strSi and keeps "a.jpg", while DBNull
                                ' or "" shows strNo and stores String.Empty.
                                If     (robjDBReader(DirectCast(.Value, TabHelper).NomeCampo) IsNot DBNull.Value) AndAlso _
                                        Not robjDBReader(DirectCast(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(DirectCast(.Value, TabHelper).NomeCampo)
                                Else
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If
                            Case eArcPannSolTg.PaginePannSolTg_Tipo
                                ' Tipo sets SelectedValue rather than Value, so the cell shows the
                                ' matching choice, not the raw code.
                                CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader(DirectCast(.Value, TabHelper).NomeCampo), DirectCast(.Value, TabHelper).TipoCampo)
                            Case eArcPannSolTg.PaginePannSolTg_Impiego
                                ' The displayed text is built by creaStrImpieghi from the integer
                                ' code, while Value keeps that integer, so the cell shows a
                                ' readable text but stores the code.
                                CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Pannelli_Solari, eArcTable.Gruppi, eArcPannSolTg.PaginePannSolTg_Impiego, checkInt(robjDBReader(DirectCast(.Value, TabHelper).NomeCampo)))
                                CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader(DirectCast(.Value, TabHelper).NomeCampo))
                            Case Else
                                lrow.Cells(DirectCast(.Value, TabHelper).Position).Value = checkNull(robjDBReader(DirectCast(.Value, TabHelper).NomeCampo), DirectCast(.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                End With
            End While
            Tuple.Add(lrow)
        Loop
    End Sub
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean
        Dim lngRowID As Integer
        Dim larrTmp As List(Of Hashtable)
        Dim lFrmDettagli As frmDettagliGruppo
        Dim lblnRet As Boolean = False

        ' Reads the page number from the row cell at the position that infoTabella gives, then
        ' searches for it with a filter of the form "@<field code>@=<page>".
        lngRowID = checkInt(vobjRow.Cells(infoTabella(eArcPannSolTg.PaginePannSolTg, eDatoTabella.PosizioneRiga)).Value)
        larrTmp = FiltraDati("@" & eArcPannSolTg.PaginePannSolTg & "@=" & lngRowID , String.Empty)

        ' Expects at least one match; indexing an empty list throws. The dialog mode depends on
        ' DataBase.Valvano.
        lFrmDettagli = New frmDettagliGruppo(eArcDB.Pannelli_Solari, mobjCaratterizzazione, larrTmp(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' Because And does not short-circuit and ShowDialog comes first, the dialog is always
        ' shown; in a read-only archive the result is still False even after OK.
        If (lFrmDettagli.ShowDialog = Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            lblnRet = True
        End If
        lFrmDettagli.Dispose()
        Return lblnRet
    End Function
    ''' <summary>
    ''' Opens an empty insert dialog. Only on OK is the row inserted and the view refreshed; on
    ''' cancel nothing changes and the result is False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim lhshInsert As New Hashtable
        Dim lfrmDettagli As frmDettagliGruppo
        Dim lblnRet As Boolean = False

        lfrmDettagli = New frmDettagliGruppo(eArcDB.Pannelli_Solari, mobjCaratterizzazione, lhshInsert, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If (lfrmDettagli.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' The values are copied into a new Hashtable before the form is disposed, so
            ' InsertDato and UpdateView work on data the form no longer holds.
            lhshInsert = New Hashtable(lfrmDettagli.Valori)
            InsertDato(lhshInsert)

            UpdateView(vobjRow, lhshInsert)
            lblnRet = True
        End If
        lfrmDettagli.Dispose()

        Return lblnRet
    End Function
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                            ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                                            ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                            Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        ' Only the six listed fields start a command, each with -1 as the third argument; clicks
        ' on any other field do nothing.
        Select Case vintCampo
            Case eArcPannSolTg.PaginePannSolTg_Marca
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcPannSolTg.PaginePannSolTg_UpdTime
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcPannSolTg.PaginePannSolTg_PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcPannSolTg.PaginePannSolTg_SchedaTecnica
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case eArcPannSolTg.PaginePannSolTg_Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            Case eArcPannSolTg.PaginePannSolTg_Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
        End Select
    End Sub
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Unlike the small elements table, this passes the Serie field code as the fourth
            ' argument instead of 0.
            Return createNode(eArcPannSolTg.PaginePannSolTg_Marca, -1, 0, eArcPannSolTg.PaginePannSolTg_Serie, False)
        End Get
    End Property

    ''' <summary>
    ''' Only Tipo is checked, and only against Nothing; a DBNull value is not Nothing and therefore
    ''' passes. Every other field is always accepted.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Dim lblnRet As Boolean
        Select Case vintcodiceCampo
            Case eArcPannSolTg.PaginePannSolTg_Tipo
                If vobjValore IsNot Nothing Then
                    lblnRet = True
                Else
                    lblnRet = False
                End If
            Case Else
                lblnRet = True
        End Select

        Return lblnRet
    End Function
End Class
End Namespace

' Defines the grid table for small element groups. It follows the same flow as the solar panel
' table with fewer fields. createHelper maps each database field to a TabHelper and builds the
' columns, and loadData fills the grid rows from that map. The details and insert dialogs also
' work from the same map. Only the data sheet and image fields are turned into yes/no flags, and
' every value is accepted on validation.
Imports Valvano.ECGrid
Imports Valvano.EcDitte

Namespace EcArch
Friend Class clsTabGruppiPiccoliElementi
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                    ByVal vobjTipoFinestra As eCodFinestra, _
                    ByVal vblnAllReadOnly As Boolean)
        ' Passes the Piccoli_Elementi database and the "PAGINE" string to the base class; the
        ' codes used below must belong to that database.
        MyBase.New(eArcDB.Piccoli_Elementi, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Clear()
        ' IDMarca has no field code, so it is stored under key -1; loadData handles it as a plain
        ' value whenever it has a grid position.
        mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_Marca, New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_Desrizione, New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_UpdTime, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcPiccoliElementiTg.PiccoliElemTg_Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' The columns are built after the map is complete; an entry added after this call is not
        ' seen by it.
        createCols(eArcDB.Piccoli_Elementi, eArcTable.Gruppi)

        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcPiccoliElementiTg.PiccoliElemTg_UpdTime, eDatoTabella.PosizioneRiga)
        End If
    End Sub
    ''' <summary>
    ''' Clears Tuple and adds one row per record. Entries with a negative Position are skipped, and
    ''' only the data sheet and image fields are turned into flags.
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
                        Select Case CType(.Key, eArcPiccoliElementiTg)
                            Case eArcPiccoliElementiTg.PiccoliElemTg_Scheda, eArcPiccoliElementiTg.PiccoliElemTg_PathFileIMG
                                ' For example, an empty Scheda shows strNo with an empty Value,
                                ' while a non-empty path shows strSi and keeps the path.
                                If (robjDBReader(DirectCast(.Value, TabHelper).NomeCampo) IsNot DBNull.Value) AndAlso _
                                   Not robjDBReader(DirectCast(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(DirectCast(.Value, TabHelper).NomeCampo)
                                Else
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(lrow.Cells(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' Unlike the solar panel table, Impiego lands here and shows its raw
                            ' value through checkNull, with no text built by creaStrImpieghi.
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

        ' The lookup key is the Pagina field taken from its row position; the filter takes the
        ' form "@<field code>@=<page>".
        lngRowID = checkInt(vobjRow.Cells(infoTabella(eArcPiccoliElementiTg.PiccoliElemTg_Pagina, eDatoTabella.PosizioneRiga)).Value)
        larrTmp = FiltraDati("@" & eArcPiccoliElementiTg.PiccoliElemTg_Pagina & "@=" & lngRowID, String.Empty)

        ' larrTmp(0) requires the filter to match at least one record, otherwise indexing the
        ' empty list throws.
        lFrmDettagli = New frmDettagliGruppo(eArcDB.Piccoli_Elementi, mobjCaratterizzazione, larrTmp(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' The dialog always opens, but a read-only archive turns an OK into False.
        If (lFrmDettagli.ShowDialog = Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            lblnRet = True
        End If
        lFrmDettagli.Dispose()
        Return lblnRet
    End Function
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim lhshInsert As New Hashtable
        Dim lfrmDettagli As frmDettagliGruppo
        Dim lblnRet As Boolean = False

        lfrmDettagli = New frmDettagliGruppo(eArcDB.Piccoli_Elementi, mobjCaratterizzazione, lhshInsert, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If (lfrmDettagli.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' The form's values are copied before Dispose, then inserted into the archive and only
            ' after that pushed to the view row.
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
        ' Impiego has no case here, so clicking it starts no command, unlike in the solar panel
        ' table.
        Select Case vintCampo
            Case eArcPiccoliElementiTg.PiccoliElemTg_Marca
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcPiccoliElementiTg.PiccoliElemTg_UpdTime
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcPiccoliElementiTg.PiccoliElemTg_PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcPiccoliElementiTg.PiccoliElemTg_Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
        End Select
    End Sub
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Passing 0 as the fourth argument means the tree uses the maker field with no series
            ' field.
            Return createNode(eArcPiccoliElementiTg.PiccoliElemTg_Marca, -1, 0, 0, False)
        End Get
    End Property
    ''' <summary>
    ''' Accepts every value for every field, including Nothing.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Return True
    End Function
End Class
End Namespace

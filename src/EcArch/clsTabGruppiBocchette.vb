' Describes the group table of the Bocchette archive on clsGenericTable, keyed by Pagina.
' createHelper registers each eArcBocchetteTg field in mobjCaratterizzazione and builds the
' columns. loadData turns reader rows into grid rows, showing Si or No for file-like fields and
' decoded text for Impiego. The dialog methods look up or add records by Pagina.
' ViewExecuteCommand sends clicked fields to StandardViewCommands, and Nodes builds a tree from
' the Ditta field.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports EcArch.modUtility
Imports EcArch.modConstants
Namespace EcArch
''' <summary>
''' Has the same structure as the Anagrafiche group table, with a different field set, a Ditta-based
''' tree and one extra check on Attacco.
''' </summary>
Friend Class clsTabGruppiBocchette
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Bocchette, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(eArcBocchetteTg.IDMarca, New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False, False))
        ' Ditta is the only field here built with True as the first flag. The same field also
        ' drives Nodes and the NomeMarca command.
        mobjCaratterizzazione.Add(eArcBocchetteTg.Ditta, New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Modello, New TabHelper("Modello", VariantType.String, False, False, False))
        ' Attacco is declared Integer, while the other numeric fields are Long.
        mobjCaratterizzazione.Add(eArcBocchetteTg.Attacco, New TabHelper("Attacco", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Scheda, New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Impiego, New TabHelper("Impiego", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Schema01, New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Schema02, New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(eArcBocchetteTg.Schema03, New TabHelper("Schema03", VariantType.String, False, False, False))

        ' createCols must follow the Add calls, because it builds the columns from this map.
        createCols(eArcDB.Bocchette, eArcTable.Gruppi)
        ' In a read-only archive, the UltimoAggiornamento column is also locked.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcBocchetteTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If

    End Sub
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objNextRow As DataGridViewRow
        ' Clearing Tuple makes every load replace the earlier rows.
        Tuple.Clear()

        While (robjDBReader.Read())
            objNextRow = mobjRowTemplate.Clone

            For Each obj As Object In mobjCaratterizzazione
                With DirectCast(obj, DictionaryEntry)
                    ' Fields without a grid column (negative Position) are skipped completely.
                    If DirectCast(.Value, TabHelper).Position >= 0 Then

                        Select Case CType(.Key, eArcBocchetteTg)
                            ' PathFileIMG, Scheda and Schema01 show Si only when the value is
                            ' neither DBNull nor empty. The Value keeps the text, or an empty
                            ' string otherwise. Schema02 and Schema03 go through checkNull like
                            ' plain fields.
                            Case eArcBocchetteTg.PathFileIMG, eArcBocchetteTg.Scheda, eArcBocchetteTg.Schema01
                                If robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo)
                                Else
                                    DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = String.Empty
                                End If
                            ' Impiego shows the creaStrImpieghi text for its integer, while the
                            ' Value keeps that integer.
                            Case eArcBocchetteTg.Impiego
                                Dim strValue As String
                                strValue = creaStrImpieghi(eArcDB.Bocchette, eArcTable.Gruppi, eArcBocchetteTg.Impiego, checkInt(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo)))
                                DirectCast(objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = strValue
                                objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo))

                            Case Else
                                ' Every other field is stored as checkNull returns it for the
                                ' field's TipoCampo.
                                objNextRow.Cells.Item(DirectCast(.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(DirectCast(.Value, TabHelper).NomeCampo), DirectCast(.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                End With
            Next

            Tuple.Add(objNextRow)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim intId As Integer
        Dim lstSelected As List(Of Hashtable)
        Dim blnChanged As Boolean
        Dim frmDettagli As frmDettagliGruppo

        ' The Pagina cell of the clicked row identifies the record, and FiltraDati returns the
        ' matching records.
        intId = checkInt(vobjRow.Cells(CInt(infoTabella(eArcBocchetteTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnChanged = False

        lstSelected = FiltraDati("@" & eArcBocchetteTg.Pagina & "@=" & intId, String.Empty)

        ' Only the first match is passed to the form. The mode is DettagliValvano or
        ' DettagliUtente depending on DataBase.Valvano.
        frmDettagli = New frmDettagliGruppo(eArcDB.Bocchette, mobjCaratterizzazione, lstSelected(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' A change is reported only for OK on a writable archive. And evaluates both sides, so the
        ' dialog always opens.
        If frmDettagli.ShowDialog = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnChanged = True
        End If
        frmDettagli.Dispose()

        Return blnChanged
    End Function
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim frmDettagli As frmDettagliGruppo
        Dim objNewValues As Hashtable
        Dim blnChanged As Boolean

        objNewValues = New Hashtable
        blnChanged = False
        ' The insert form starts from an empty Hashtable.
        frmDettagli = New frmDettagliGruppo(eArcDB.Bocchette, mobjCaratterizzazione, objNewValues, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If frmDettagli.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Valori is copied before Dispose. The copy is then saved with InsertDato and shown in
            ' the caller's row with UpdateView, and the result is True whatever
            ' DataBase.ArcReadOnly says.
            objNewValues = New Hashtable(frmDettagli.Valori)

            InsertDato(objNewValues, -1, -1)

            UpdateView(vobjRow, objNewValues)

            blnChanged = True
        End If
        frmDettagli.Dispose()

        Return blnChanged


    End Function
    Public Overloads Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)


        ' Each field maps to one eViewCommand. Impiego passes a title built from
        ' strImpieghiArchivio with the archive name, and only Schema01 opens Schemi.
        Select Case CType(vintCampo, eArcBocchetteTg)
            Case eArcBocchetteTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, String.Empty)
            Case eArcBocchetteTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, String.Empty)
            Case eArcBocchetteTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, String.Empty)
            Case eArcBocchetteTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, String.Empty)
            Case eArcBocchetteTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, String.Empty, String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameBocchette))
            Case eArcBocchetteTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow, String.Empty)
            ' Modello and Attacco run no command, the same as unlisted fields.
            Case eArcBocchetteTg.Modello, eArcBocchetteTg.Attacco
            Case Else
        End Select

    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' The tree nodes come from the Ditta field through createNode.
            Return createNode(eArcBocchetteTg.Ditta, -1, 0, 0, False)
        End Get
    End Property

    ''' <summary>
    ''' Only Attacco has a rule: it fails for a Nothing reference and passes any other object,
    ''' including DBNull.Value and 0. Every other field passes.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case eArcBocchetteTg.Attacco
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

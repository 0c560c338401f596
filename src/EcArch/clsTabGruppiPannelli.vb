' Manages the groups table of the panels archive in the same way as the materials groups class,
' but with fewer fields. createHelper fills the field map mobjCaratterizzazione and builds the
' columns, and loadData then uses that map to turn each reader row into a grid row collected in
' Tuple. The detail and insert dialogs get the same map. This class builds no joined query, has no
' Famiglia field, and its CheckDato accepts every value.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabGruppiPannelli
    Inherits clsGenericTable

#Region "Constructors"

    ''' <summary>
    ''' Ties the base table to the Pannelli archive and its Gruppi table. The caller supplies the
    ''' archive object, the window type and the read-only flag.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)

        MyBase.New(eArcDB.Pannelli, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub

#End Region '    Constructors

#Region "Proprietà"

#End Region '    Proprietà

#Region "Metodi"

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Clears the map before adding the fixed field entries, so a repeated call does not meet
        ' keys that already exist.
        mobjCaratterizzazione.Clear()

        ' Each entry maps a field code to its database column name and value type. Ditta is the
        ' only entry created with True as the third argument.
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.IDMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcPannGruppoTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' Builds the grid columns once the map holds every field.
        createCols(eArcDB.Pannelli, eArcTable.Gruppi)

        ' When the archive is read-only, the last-update field is also made read-only.
        If DataBase.ArcReadOnly Then CampoReadOnly(eArcPannGruppoTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)

    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As Common.DbDataReader)

        Dim objRow As DataGridViewRow
        Dim dic As DictionaryEntry
        Dim objEnumerator As IDictionaryEnumerator

        ' Each load replaces the rows in Tuple rather than adding to them.
        Tuple.Clear()

        Do While robjDBReader.Read
            objRow = mobjRowTemplate.Clone

            objEnumerator = mobjCaratterizzazione.GetEnumerator

            Do While objEnumerator.MoveNext

                dic = objEnumerator.Current

                ' Only fields with a grid position of zero or more are filled. Fields with no cell
                ' are skipped.
                If CType(dic.Value, TabHelper).Position >= 0 Then

                    Select Case CType(dic.Key, eArcPannGruppoTg)

                        Case eArcPannGruppoTg.PathFileIMG, eArcPannGruppoTg.Scheda

                            ' The cell shows Yes only when the value is neither DBNull nor an
                            ' empty string, and its Value then keeps the stored path. Otherwise
                            ' the cell shows No and its Value is set to "".
                            If (Not (robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo) Is System.DBNull.Value OrElse robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty))) Then
                                CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(CType(dic.Value, TabHelper).Position).Value = robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(CType(dic.Value, TabHelper).Position).Value = String.Empty
                            End If

                        Case eArcPannGruppoTg.Impiego
                            ' The display text comes from creaStrImpieghi, while the cell's Value
                            ' holds the integer read by checkInt.
                            CType(objRow.Cells(CType(dic.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Pannelli, eArcTable.Gruppi, eArcPannGruppoTg.Impiego, checkInt(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo)))
                            objRow.Cells(CType(dic.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo))

                        Case Else
                            ' All other fields take the reader value, converted by checkNull to
                            ' the type declared in the map.
                            objRow.Cells(CType(dic.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(dic.Value, TabHelper).NomeCampo), CType(dic.Value, TabHelper).TipoCampo)

                    End Select
                End If

            Loop

            Tuple.Add(objRow)
        Loop
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean

        Dim objDettagli As frmDettagliGruppo
        Dim lstrigs As List(Of Hashtable)
        Dim lngPagina As Integer

        ' Takes the page number from the row's Pagina cell in order to look up the full group
        ' record.
        lngPagina = checkInt(vobjRow.Cells(infoTabella(eArcPannGruppoTg.Pagina, eDatoTabella.PosizioneRiga)).Value)
        ShowDetailsForm = False

        'devo recuperare i dati del gruppo
        lstrigs = FiltraDati("@" & eArcPannGruppoTg.Pagina & "@=" & lngPagina, String.Empty)

        ' The filter must find the page, because lstrigs(0) throws on an empty list. The detail
        ' mode follows DataBase.Valvano.
        objDettagli = New frmDettagliGruppo(eArcDB.Pannelli, mobjCaratterizzazione, lstrigs(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)

        ' Returns True only for OK on a writable archive.
        If objDettagli.ShowDialog = DialogResult.OK And Not DataBase.ArcReadOnly Then
            ShowDetailsForm = True
        End If
        objDettagli.Dispose()

    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean

        Dim dctValori As New Hashtable
        Dim objDettagli As frmDettagliGruppo

        ShowInsertForm = False

        ' Opens the insert dialog with an empty value table.
        objDettagli = New frmDettagliGruppo(eArcDB.Pannelli, mobjCaratterizzazione, dctValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objDettagli.ShowDialog = DialogResult.OK Then
            ' Copies the dialog's values before using them. The record is written by InsertDato
            ' first, and only then shown in the row by UpdateView.
            dctValori = New Hashtable(objDettagli.Valori)
            InsertDato(dctValori)
            UpdateView(vobjRow, dctValori)

            ShowInsertForm = True
        End If
        objDettagli.Dispose()

    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)

        Select Case CType(vintCampo, eArcPannGruppoTg)
            Case eArcPannGruppoTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "")
            Case eArcPannGruppoTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "")
            Case eArcPannGruppoTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "")
            Case eArcPannGruppoTg.Scheda
                'serve la scheda: richiama l'uploader
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "")
            Case eArcPannGruppoTg.Impiego
                'mando in esecuzione Documenti
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "")
            ' Serie and IDMarca have no command.
            Case eArcPannGruppoTg.Serie, eArcPannGruppoTg.IDMarca
        End Select

    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Builds the tree nodes from Ditta, IDMarca, Pagina and Serie.
            Nodes = createNode(eArcPannGruppoTg.Ditta, eArcPannGruppoTg.IDMarca, eArcPannGruppoTg.Pagina, eArcPannGruppoTg.Serie, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        ' Every field value is accepted, with no check by field.
        CheckDato = True
    End Function

#End Region '    Metodi

End Class
End Namespace

' Presents the Gruppi table of the VENTILCONV archive as a clsGenericTable. createHelper registers
' each column's field name and type in mobjCaratterizzazione and builds a query joining the table
' to the brand table. loadData turns reader records into grid rows through those helpers. The
' dialog methods open frmDettagliGruppo to view or insert a group. Several columns show a yes/no
' text while the cell keeps the raw value, and UpdateFieldDisplayValue reapplies that text for the
' AncheFreddo flag when it gets a new Boolean value.
Imports Valvano.EcDataObj
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Data.Common

Namespace EcArch
Friend Class clsTabGruppiVentilconv
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, vblnAllReadOnly As Boolean)
        ' Binds this instance to the Gruppi table of the VENTILCONV database; the base constructor
        ' receives the archive, window type and read-only flag unchanged.
        MyBase.New(eArcDB.VENTILCONV, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    Public Overloads Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' Clearing first lets createHelper run again without adding keys that are already present
        ' in the dictionary.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(eArcVentilCTg.AncheFreddo, New TabHelper("Anche_freddo", VariantType.Boolean))
        mobjCaratterizzazione.Add(eArcVentilCTg.Descrizione, New TabHelper("Descrizione", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Pagina, New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(eArcVentilCTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String))
        ' IDMarca is keyed by -1 rather than by an eArcVentilCTg member, so none of the field-code
        ' Select Case branches in this class can match it.
        mobjCaratterizzazione.Add(-1, New TabHelper(CStr("IDMarca"), VariantType.Long))
        mobjCaratterizzazione.Add(eArcVentilCTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Modello, New TabHelper("Modello", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Ditta, New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(eArcVentilCTg.Scheda, New TabHelper("Scheda", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Impiego, New TabHelper("Impiego", VariantType.Long))
        mobjCaratterizzazione.Add(eArcVentilCTg.Schema01, New TabHelper("Schema01", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Schema02, New TabHelper("Schema02", VariantType.String))
        mobjCaratterizzazione.Add(eArcVentilCTg.Schema03, New TabHelper("Schema03", VariantType.String))

        ' Pairs each group row with the codice and ditta columns of the table named by
        ' modUtility.NomeDitta, matching on idmarca = codice.
        mstrJoinedTables = "select * " & _
                           "from " & Me.Name & _
                           ", (select codice,ditta from " & modUtility.NomeDitta & ") as c " & _
                           "where " & Me.Name & ".idmarca=c.codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

        ' Runs only after every helper and the joined query have been set up.
        createCols(eArcDB.VENTILCONV, eArcTable.Gruppi)

        ' In read-only archives these two fields are also passed to CampoReadOnly with the
        ' row-position data kind.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(eArcVentilCTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            CampoReadOnly(eArcVentilCTg.AncheFreddo, eDatoTabella.PosizioneRiga)
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds Tuple from scratch, producing one cloned template row per record read.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objRow As DataGridViewRow
        Tuple.Clear()
        Do While robjDBReader.Read()
            ' Cloning mobjRowTemplate gives each row the same cell types, which the casts to
            ' UecTextDataGridViewCell below rely on.
            objRow = CType(mobjRowTemplate.Clone, DataGridViewRow)
            For Each objCurrent As DictionaryEntry In mobjCaratterizzazione
                ' Helpers with a negative Position have no grid cell and are skipped.
                If CType(objCurrent.Value, TabHelper).Position >= 0 Then
                    Select Case CType(objCurrent.Key, eArcVentilCTg)
                        ' Only these three columns get the yes/no treatment; Schema02 and Schema03
                        ' fall through to Case Else and show their raw value.
                        Case eArcVentilCTg.PathFileIMG, eArcVentilCTg.Scheda, eArcVentilCTg.Schema01
                            ' For example, a DBNull or "" PathFileIMG shows strNo and stores
                            ' String.Empty, while a non-empty path shows strSi and keeps the path
                            ' as the cell value.
                            If robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo).ToString().Equals(String.Empty) Then
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = String.Empty
                            End If
                        ' The flag shows strSi or strNo, and the cell value is stored through
                        ' checkNull with the helper's declared type.
                        Case eArcVentilCTg.AncheFreddo
                            If CBool(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)) = True Then
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If
                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                        ' The display text comes from modUtility.creaStrImpieghi for this database
                        ' and field, while the cell value keeps the integer from checkInt.
                        Case eArcVentilCTg.Impiego
                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(CInt(eArcDB.VENTILCONV), 0, CInt(eArcVentilCTg.Impiego), checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)))
                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo))
                        ' Every other positioned field is copied as-is, normalised by checkNull
                        ' according to its TabHelper type.
                        Case Else
                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                    End Select
                End If
            Next
            Tuple.Add(objRow)
        Loop
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim lstValori As List(Of Hashtable)
        ' The group code is read from the cell at the row position that infoTabella reports for
        ' column 0.
        Dim intCodice As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim blnCambiato As Boolean = False

        ' The filter string is "@", then the numeric Pagina code, then "@=" and the group code. A
        ' row with code 12 therefore filters Pagina = 12, and only the first match is passed to
        ' the dialog.
        lstValori = FiltraDati("@" & eArcVentilCTg.Pagina & "@=" & intCodice, String.Empty)
        ' The dialog mode depends on DataBase.Valvano.
        Dim objDialog As New frmDettagliGruppo(eArcDB.VENTILCONV, mobjCaratterizzazione, lstValori(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)

        ' A change is reported only when the user confirms and the archive is writable.
        If objDialog.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnCambiato = True
        End If
        objDialog.Dispose()
        ShowDetailsForm = blnCambiato
    End Function

    ''' <summary>
    ''' Opens the dialog in Inserimento mode on an empty Hashtable and writes the result only when
    ''' the user confirms.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim objNewValori As New Hashtable
        Dim blnCambiato As Boolean = False
        Dim objDialog As New frmDettagliGruppo(eArcDB.VENTILCONV, mobjCaratterizzazione, objNewValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objDialog.ShowDialog = DialogResult.OK Then
            ' The values are copied out of the dialog before it is disposed below.
            objNewValori = New Hashtable(objDialog.Valori)
            ' The record is inserted first, and the grid row is then updated with the same values.
            InsertDato(objNewValori)
            UpdateView(vobjRow, objNewValori)
            blnCambiato = True
        End If
        objDialog.Dispose()

        ShowInsertForm = blnCambiato
    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        ' Fields with no case here (Descrizione, Pagina, Modello, Schema02, Schema03) do nothing.
        Select Case CType(vintCampo, eArcVentilCTg)
            Case eArcVentilCTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.AncheFreddo
                StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            Case eArcVentilCTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)

        End Select
    End Sub


    ''' <summary>
    ''' Every field code passes validation, whatever the value.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case Else
                CheckDato = True
        End Select
    End Function

    ''' <summary>
    ''' Only the AncheFreddo entry is handled. A Nothing or non-Boolean value leaves the display
    ''' text unchanged, as does any other key.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
        If checkInt(objCurrent.Key) = eArcVentilCTg.AncheFreddo Then
            If Not objCurrent.Value Is Nothing Then
                If TypeOf objCurrent.Value Is Boolean Then
                    If CBool(objCurrent.Value) = True Then
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                    Else
                        CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                    End If
                End If

            End If
        End If
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' The tree nodes come entirely from the inherited createNode, called with fixed
            ' arguments for this table.
            Return createNode(1, -1, 0, 2, False)
        End Get
    End Property

End Class
End Namespace

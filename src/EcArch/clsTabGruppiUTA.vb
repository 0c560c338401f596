' Describes and loads the grid of air-handling unit group pages, and opens the dialogs that show
' or add one page. The constructor hands the base class the UTA archive, the group table kind, the
' window type, the read-only flag and the label "PAGINE". createHelper fills
' mobjCaratterizzazione, the map from each field code to its column name and type, and then builds
' the columns. loadData, the two dialogs and the view commands all read that same map, so
' createHelper has to have run before them. Each loaded record becomes a clone of mobjRowTemplate
' kept in Tuple.
Namespace EcArch
''' <summary>
''' Grid table for the pages of air-handling unit groups. Each loaded row is one page read from the
''' UTA table.
''' </summary>
Friend Class clsTabGruppiUTA
    Inherits clsGenericTable

    ''' <summary>
    ''' Passes the UTA database and group table identifiers, with the caller's archive, window type
    ''' and all-read-only flag, straight to the base constructor; no other state is set here.
    ''' </summary>
    Sub New(ByRef robjArchivio As clsGenericArchive, _
            ByVal vobjTipoFinestra As modConstants.eCodFinestra, _
            ByVal vblnAllReadOnly As Boolean)
        MyBase.New(Valvano.EcDitte.eArcDB.UTA, _
                   Valvano.EcDitte.eArcTable.Gruppi, _
                   robjArchivio, _
                   vobjTipoFinestra, _
                   vblnAllReadOnly, _
                   "PAGINE")
    End Sub


    ''' <summary>
    ''' Rebuilds the field map for this table. Clearing first means a second call starts from an
    ''' empty map instead of adding the same keys again. The window type argument is not read here.
    ''' </summary>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)

        mobjCaratterizzazione.Clear()


        ' Each entry pairs a field code with the column name later read from the data reader and
        ' the type later given to checkNull; only the Ditta entry passes the extra True argument.
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.Apparecchio, New TabHelper("Apparecchio", VariantType.String))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.pagina, New TabHelper("Pagina", VariantType.Long))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.IDMarca, New TabHelper("IDMarca", VariantType.Long))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.pathFileImg, New TabHelper("PathFileIMG", VariantType.String))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.ditta, New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.serie, New TabHelper("Serie", VariantType.String))
        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.scheda, New TabHelper("Scheda", VariantType.String))

        mobjCaratterizzazione.Add(Valvano.EcDitte.eArcUTATg.Impiego, New TabHelper("Impiego", VariantType.Long))


        ' Called once every entry is in the map, so the columns are created with the full set of
        ' fields in place.
        Me.createCols(Valvano.EcDitte.eArcDB.UTA, 0)

        ' In a read-only archive the UltimoAggiornamento field is passed to CampoReadOnly with the
        ' row position selector; otherwise it stays as createCols left it.
        If DataBase.ArcReadOnly Then
            Me.CampoReadOnly(Valvano.EcDitte.eArcUTATg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid contents with one row per reader record. For each record a fresh clone of
    ''' the row template is filled by walking the field map, and helpers with a negative Position
    ''' have no column and are skipped. Cells are addressed by Position, so the map's enumeration
    ''' order does not change the result.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim mobjRow As DataGridViewRow
        Dim dtEnum As IDictionaryEnumerator
        Dim mobjDict As DictionaryEntry

        ' Clearing first makes a reload replace the earlier rows rather than append to them.
        Tuple.Clear()
        While robjDBReader.Read
            mobjRow = mobjRowTemplate.Clone
            dtEnum = mobjCaratterizzazione.GetEnumerator()
            While dtEnum.MoveNext()
                mobjDict = dtEnum.Current
                If (CType(mobjDict.Value, TabHelper).Position >= 0) Then
                    Select Case CType(mobjDict.Key, Valvano.EcDitte.eArcUTATg)
                        ' These fields show a yes or no text instead of the stored value: a
                        ' non-null, non-empty value displays strSi and keeps the raw value, while
                        ' DBNull or an empty string displays strNo and stores String.Empty, so the
                        ' cell value is never DBNull.
                        Case Valvano.EcDitte.eArcUTATg.pathFileImg, Valvano.EcDitte.eArcUTATg.scheda
                            If robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo) IsNot DBNull.Value _
                                AndAlso Not (robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo).ToString).Equals(String.Empty) Then
                                DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo)
                            Else
                                DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = String.Empty
                            End If
                        Case Valvano.EcDitte.eArcUTATg.Impiego
                            ' The integer from checkInt is kept as the cell value, while the
                            ' displayed text is built by creaStrImpieghi from that same integer.
                            DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(Valvano.EcDitte.eArcDB.UTA, 0, Valvano.EcDitte.eArcUTATg.Impiego, modUtility.checkInt(robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo)))
                            DirectCast(mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position), Valvano.ECGrid.UecTextDataGridViewCell).Value = modUtility.checkInt(robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo))
                        Case Else
                            ' All other mapped fields are passed through checkNull together with
                            ' the helper's declared type.
                            mobjRow.Cells(CType(mobjDict.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(mobjDict.Value, TabHelper).NomeCampo), CType(mobjDict.Value, TabHelper).TipoCampo)
                    End Select

                End If
            End While
            Tuple.Add(mobjRow)
        End While
    End Sub
    ''' <summary>
    ''' Opens the detail dialog for the page in the given row. The page number is read from the cell
    ''' whose position infoTabella gives for the pagina field, turned into a filter and passed to
    ''' FiltraDati to fetch that page's stored values. Returns True when the dialog closes with OK.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean
        Dim lintPagina As Integer
        Dim lstrFiltro As String
        Dim mlstrDatiGruppo As List(Of Hashtable)
        Dim dlgFrmDett As frmDettagliGruppo
        Dim lblnModificato As Boolean

        lintPagina = modUtility.checkInt(vobjRow.Cells(CInt(infoTabella(Valvano.EcDitte.eArcUTATg.pagina, eDatoTabella.PosizioneRiga))).Value)
        lblnModificato = False

        ' For page 3 the filter is "@", then the numeric code of the pagina field, then "@=3"; the
        ' field is named by its enum code, not by its column name.
        lstrFiltro = CStr("@" & Valvano.EcDitte.eArcUTATg.pagina & "@=" & CStr(lintPagina))
        mlstrDatiGruppo = FiltraDati(lstrFiltro, String.Empty)

        ' Only the first matching record is handed to the dialog, and an empty result makes
        ' Item(0) throw. Archives flagged with DataBase.Valvano open it in DettagliValvano mode,
        ' all others in DettagliUtente mode.
        dlgFrmDett = New frmDettagliGruppo(Valvano.EcDitte.eArcDB.UTA, mobjCaratterizzazione, mlstrDatiGruppo.Item(0),
                                           CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)
        If dlgFrmDett.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lblnModificato = True
        End If
        dlgFrmDett.Dispose()
        Return lblnModificato
    End Function
    ''' <summary>
    ''' Opens the dialog in insert mode on an empty hashtable. On OK in a writable archive it stores
    ''' the entered values with InsertDato and shows them in the given row through UpdateView, and
    ''' only then returns True.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim dlgFrmDettInsGrp As frmDettagliGruppo
        Dim mlstrDatiGruppo As New Hashtable
        Dim lblnModificato As Boolean

        lblnModificato = False
        dlgFrmDettInsGrp = New frmDettagliGruppo(Valvano.EcDitte.eArcDB.UTA, mobjCaratterizzazione, mlstrDatiGruppo, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        ' Because And evaluates both sides, the dialog is always shown; in a read-only archive an
        ' OK result is ignored and nothing is inserted.
        If dlgFrmDettInsGrp.ShowDialog() = System.Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            ' InsertDato and UpdateView receive a shallow copy of Valori taken before the dialog
            ' is disposed.
            mlstrDatiGruppo = New Hashtable(dlgFrmDettInsGrp.Valori)
            Me.InsertDato(mlstrDatiGruppo)
            UpdateView(vobjRow, mlstrDatiGruppo)
            lblnModificato = True
        End If
        dlgFrmDettInsGrp.Dispose()

        Return lblnModificato
    End Function

    ''' <summary>
    ''' Runs the standard view command that matches the clicked field; each handled field passes the
    ''' same fixed remaining arguments. serie, Apparecchio and any unlisted field code do nothing,
    ''' and the group row and optional grid arguments are not used.
    ''' </summary>
    Public Overloads Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        Select Case CType(vintCampo, Valvano.EcDitte.eArcUTATg)
            Case Valvano.EcDitte.eArcUTATg.ditta
                Me.StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcUTATg.UltimoAggiornamento
                Me.StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcUTATg.scheda
                Me.StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcUTATg.pathFileImg
                Me.StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcUTATg.serie, Valvano.EcDitte.eArcUTATg.Apparecchio
            Case Valvano.EcDitte.eArcUTATg.Impiego
                Me.StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
        End Select
    End Sub

    ''' <summary>
    ''' Built by createNode on every read, from the pagina and serie field codes.
    ''' </summary>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            Nodes = createNode(1, -1, Valvano.EcDitte.eArcUTATg.pagina, Valvano.EcDitte.eArcUTATg.serie, False)
        End Get
    End Property

    ''' <summary>
    ''' The Select has no cases, so every value is accepted for every field code.
    ''' </summary>
    Public Overloads Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
        End Select

        Return True
    End Function


End Class
End Namespace

' Presents the group records of the pump archive as grid rows, with a detail dialog for viewing
' and inserting them. createHelper fills mobjCaratterizzazione, which maps each eArcPompeTg code
' to a TabHelper holding its column name, type and grid Position. loadData, the form methods and
' UpdateFieldDisplayValue all read that map, so createHelper must run first. Some fields show a
' strSi/strNo or decoded text in the cell while the cell's Value keeps the stored data.
' ViewExecuteCommand, Nodes and CheckDato add behaviour for single fields.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports EcLib2

Imports ECComponents
Imports EcArch.modConstants
Imports EcArch.modUtility
Imports Valvano.EcDitte
Imports Valvano.EcLib.Core
Imports Valvano.EcLib.Utils
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabGruppiPompe
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(eArcDB.Pompe, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets a repeated call rebuild the map from scratch instead of keeping
        ' earlier entries.
        With mobjCaratterizzazione
            .Clear()
            .Add(eArcPompeTg.Pagina, New TabHelper("Pagina", VariantType.Long, False, False))
            .Add(eArcPompeTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento", VariantType.String, False, False))
            .Add(eArcPompeTg.Elettronica, New TabHelper("Elettronica", VariantType.Boolean, False, False))
            .Add(eArcPompeTg.IDMarca, New TabHelper("IDMarca", VariantType.Long, False, False))
            .Add(eArcPompeTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String, False, False))
            .Add(eArcPompeTg.Impiego_Tipo, New TabHelper("Impiego-Tipo", VariantType.String, False, False))
            ' Ditta is the only field registered with the third flag set to True.
            .Add(eArcPompeTg.Ditta, New TabHelper("Ditta", VariantType.String, True, False))
            .Add(eArcPompeTg.PerGeneratori, New TabHelper("PerGeneratori", VariantType.Integer, False, False))
            .Add(eArcPompeTg.Tipo, New TabHelper("Tipo", VariantType.String, False, False))
            .Add(eArcPompeTg.Scheda, New TabHelper("Scheda", VariantType.String, False, False))
            .Add(eArcPompeTg.Impiego, New TabHelper("Impiego", VariantType.Long, False, False))
            .Add(eArcPompeTg.Schema01, New TabHelper("Schema01", VariantType.String, False, False))
            .Add(eArcPompeTg.Schema02, New TabHelper("Schema02", VariantType.String, False, False))
            .Add(eArcPompeTg.Schema03, New TabHelper("Schema03", VariantType.String, False, False))

            createCols(6, 0)
            ' In a read-only archive, UltimoAggiornamento and Elettronica are passed to
            ' CampoReadOnly with PosizioneRiga.
            If DataBase.ArcReadOnly Then
                CampoReadOnly(eArcPompeTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
                CampoReadOnly(eArcPompeTg.Elettronica, eDatoTabella.PosizioneRiga)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tuple is emptied first, so it holds exactly one row per record the reader returns, each
    ''' cloned from mobjRowTemplate and filled field by field from the map.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Tuple.Clear()

        Do While robjDBReader.Read
            Dim objRow As DataGridViewRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)
            Dim objEnum As IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator

            Do While objEnum.MoveNext
                Dim objCurrent As DictionaryEntry = CType(objEnum.Current, DictionaryEntry)

                ' Fields with a negative Position have no grid cell and are skipped entirely.
                If CType(objCurrent.Value, TabHelper).Position >= 0 Then
                    Select Case CType(objCurrent.Key, eArcPompeTg)
                        ' For these three fields the cell shows only whether a value exists. For
                        ' example, PathFileIMG "a.jpg" displays strSi and keeps "a.jpg" as Value,
                        ' while DBNull or "" displays strNo and stores String.Empty. Schema02 and
                        ' Schema03 go to Case Else instead.
                        Case eArcPompeTg.Scheda, eArcPompeTg.PathFileIMG, eArcPompeTg.Schema01
                            If Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                ' The cell at this Position must be a UecTextDataGridViewCell, or
                                ' the cast throws.
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case eArcPompeTg.Elettronica
                            ' The display text follows checkBool, but the Value is stored through
                            ' checkNull with the declared Boolean type.
                            If (checkBool(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo))) Then
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If

                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)

                        Case eArcPompeTg.Impiego
                            ' The grid shows the text creaStrImpieghi builds from the integer
                            ' code, while the Value stays the integer itself.
                            CType(objRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Pompe, 0, eArcPompeTg.Impiego, checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo)))
                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkInt(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo))

                        Case Else
                            objRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                    End Select
                End If
            Loop
            ' The row is added only after every mapped field has been filled.
            Tuple.Add(objRow)
        Loop
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim intCodice As Integer
        Dim colData As Generic.List(Of Hashtable)
        Dim blnRet As Boolean = False

        ' The record key is read from the cell whose position infoTabella(0, PosizioneRiga) gives.
        ' The filter then matches the Pagina field against it, so code 12 yields a filter ending
        ' in "=12".
        intCodice = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        colData = FiltraDati("@" & eArcPompeTg.Pagina & "@=" & intCodice, String.Empty)

        ' colData(0) takes the first matching record, so the filter must match at least one
        ' record. DataBase.Valvano selects which detail mode the form opens in.
        Using objDettagli As New frmDettagliGruppo(eArcDB.Pompe, mobjCaratterizzazione, colData(0), CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), vobjRow.DataGridView)
            ' The method reports True only when the user confirms with OK and the archive is
            ' writable.
            If objDettagli.ShowDialog = System.Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then blnRet = True
        End Using
        Return blnRet
    End Function

    ''' <summary>
    ''' The form starts from an empty Hashtable in Inserimento mode. On OK, its values are inserted
    ''' into the table and then written into vobjRow. If InsertDato throws, the row is left
    ''' unchanged, and the Finally block still disposes the form.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim colVal As Hashtable = New Hashtable
        Dim blnRet As Boolean = False
        Dim objForm As frmDettagliGruppo


        objForm = New frmDettagliGruppo(eArcDB.Pompe, mobjCaratterizzazione, colVal, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        Try
            If objForm.ShowDialog = DialogResult.OK Then
                ' The values are copied into a new Hashtable before the form is disposed.
                colVal = New Hashtable(CType(objForm.Valori, IDictionary))
                InsertDato(colVal)
                UpdateView(vobjRow, colVal)
                blnRet = True
            End If
        Finally
            objForm.Dispose()
        End Try
        Return blnRet
    End Function

    ''' <summary>
    ''' Each listed field code is routed to one eViewCommand. Any other code, such as Pagina, Tipo,
    ''' Schema02 or Schema03, does nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case vintCampo
            Case eArcPompeTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcPompeTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcPompeTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcPompeTg.Elettronica
                StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow)
            Case eArcPompeTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case eArcPompeTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            Case eArcPompeTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
        End Select
    End Sub

    ''' <summary>
    ''' Only Elettronica has its display text refreshed here. objCurrent.Value is the new value, and
    ''' the cell position is looked up from the map by the same key.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As DataGridViewRow, ByVal objCurrent As DictionaryEntry)

        Select Case CType(objCurrent.Key, eArcPompeTg)
            Case eArcPompeTg.Elettronica
                If (checkBool(objCurrent.Value)) Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione.Item(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' The tree is built by createNode from Ditta, Pagina and Tipo.
            Return createNode(eArcPompeTg.Ditta, -1, eArcPompeTg.Pagina, eArcPompeTg.Tipo, False)
        End Get
    End Property

    ''' <summary>
    ''' Impiego passes only when checkInt yields a positive code, so 0 or a negative code is
    ''' rejected. Every other field is accepted unchanged.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case eArcPompeTg.Impiego
                Return (checkInt(vobjValore) > 0)
            Case Else
                Return True
        End Select
    End Function

End Class
End Namespace

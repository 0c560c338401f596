' Defines the Gruppi table of the Isolanti archive on top of clsGenericTable. It mirrors
' clsTabGruppiIdranti but has no Serie or Tipo column and sets no joined query of its own.
' createHelper fills the column map, and loadData walks that map for each reader record to fill a
' row cloned from the template, so createHelper must run first. Details and insert both go through
' frmDettagliGruppo on that map, ViewExecuteCommand forwards clicked columns to the shared view
' commands, and CheckDato accepts every value.
Imports Valvano
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabGruppiIsolanti
    Inherits clsGenericTable

    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' Binds this table to the Gruppi table of the Isolanti archive; the remaining arguments go
        ' unchanged to the base class.
        MyBase.New(EcDitte.eArcDB.Isolanti, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub


    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Emptying the map first keeps repeated createHelper calls from adding the same keys
        ' again.
        Me.mobjCaratterizzazione.Clear()

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.IdGruppo), New TabHelper("Pagina", VariantType.Long, False, False, False))
        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))

        ' IDMarca is registered under -1 rather than a column code.
        Me.mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.PathFileimg), New TabHelper("PathFileIMG", VariantType.String, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.NomeDitta), New TabHelper("Ditta", VariantType.String, True, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIsolTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' The columns are created only once the map holds every helper.
        Me.createCols(EcDitte.eArcDB.Isolanti, 0)

        ' UltimoAggiornamento is made read-only, found by its row position, only when the archive
        ' itself is read-only.
        If DataBase.ArcReadOnly Then
            Me.CampoReadOnly(EcDitte.eArcIsolTg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
        End If
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim mobjNewRecord As DataGridViewRow

        ' Any rows from a previous load are removed, so the table ends up holding just this
        ' reader's records.
        Tuple.Clear()
        Dim oDict As DictionaryEntry

        While robjDBReader.Read
            ' Clono il template della riga

            mobjNewRecord = CType(Me.mobjRowTemplate.Clone, DataGridViewRow)
            ' Popolo la riga
            For Each oDict In Me.mobjCaratterizzazione
                ' A negative Position means the helper has no grid cell, so nothing is written for
                ' it.
                If CType(oDict.Value, TabHelper).Position >= 0 Then
                    Select Case CType(oDict.Key, EcDitte.eArcIsolTg)
                        ' The cell shows Si when the value is neither DBNull nor empty and keeps
                        ' it as the cell value; otherwise it shows No with an empty value. For
                        ' example, 'x.jpg' gives Si and keeps 'x.jpg', while DBNull gives No and
                        ' ''.
                        Case EcDitte.eArcIsolTg.Scheda, EcDitte.eArcIsolTg.Pathfileimg
                            If Not robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo)
                            Else
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        ' The text comes from creaStrImpieghi over the integer from checkInt, and
                        ' the cell value stays that integer.
                        Case EcDitte.eArcIsolTg.Impiego
                            CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Isolanti, 0, EcDitte.eArcIsolTg.Impiego, checkInt(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo)))
                            CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo))
                        ' Any other field takes the reader value converted by checkNull for the
                        ' helper's TipoCampo.
                        Case Else
                            mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo), CType(oDict.Value, TabHelper).TipoCampo)
                    End Select
                End If

            Next


            Tuple.Add(mobjNewRecord)
        End While
    End Sub

    ''' <summary>
    ''' Reads the group number from the row's IdGruppo cell and opens the first record FiltraDati
    ''' returns for it, so at least one match is expected. The dialog mode depends on
    ''' DataBase.Valvano, and the result is True only on OK in a writable archive.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim k As Integer
        Dim mobjNewCampi As List(Of Hashtable)
        k = checkInt(vobjRow.Cells(CInt(Me.infoTabella(EcDitte.eArcIsolTg.IdGruppo, modConstants.eDatoTabella.PosizioneRiga))).Value)

        Dim mblnInsert As Boolean = False

        mobjNewCampi = Me.FiltraDati("@" & EcDitte.eArcIsolTg.IdGruppo & "@=" & k, String.Empty)
        Dim mobjDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Isolanti, Me.mobjCaratterizzazione, mobjNewCampi(0), _
                                                  CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), _
                                                  vobjRow.DataGridView)


        ' Because And evaluates both sides, the dialog still opens in a read-only archive; the
        ' flag only keeps the result False.
        If mobjDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
            mblnInsert = True
        End If
        mobjDettagli.Dispose()
        Return mblnInsert
    End Function

    ''' <summary>
    ''' Shows the insert dialog on an empty field table. Only on OK are the values copied, inserted
    ''' and written into vobjRow, and True is returned.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim mblnInsert As Boolean = False
        Dim mobjNewCampi As Hashtable

        mobjNewCampi = New Hashtable
        Dim mobjDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Isolanti, Me.mobjCaratterizzazione, mobjNewCampi, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If mobjDettagli.ShowDialog() = DialogResult.OK Then
            ' A new Hashtable holds its own copy of Valori, taken before the dialog is disposed.
            mobjNewCampi = New Hashtable(mobjDettagli.Valori)

            Me.InsertDato(mobjNewCampi)

            Me.UpdateView(CType(vobjRow, DataGridViewRow), mobjNewCampi)

            mblnInsert = True
        End If
        mobjDettagli.Dispose()

        Return mblnInsert

    End Function

    ''' <summary>
    ''' Sends each handled column to its shared view command with the fixed arguments -1, empty
    ''' strings, Nothing and -100. Unlike the Idranti table, Impiego passes no label.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)

        Select Case CType(vintCampo, EcDitte.eArcIsolTg)
            Case EcDitte.eArcIsolTg.NomeDitta
                Me.StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIsolTg.UltimoAggiornamento
                Me.StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIsolTg.PathFileimg
                Me.StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIsolTg.Scheda
                Me.StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIsolTg.Impiego
                Me.StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Else
                'DO Nothing
        End Select

    End Sub

    ''' <summary>
    ''' IdGruppo is passed in both the third and fourth places, where the Idranti table passes
    ''' Serie, since this table has no Serie column.
    ''' </summary>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            Nodes = Me.createNode(EcDitte.eArcIsolTg.NomeDitta, -1, EcDitte.eArcIsolTg.IdGruppo, EcDitte.eArcIsolTg.IdGruppo, False)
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

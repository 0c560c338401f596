' Defines the Gruppi table of the Idranti archive on top of clsGenericTable. createHelper fills
' the column map with one TabHelper per field and builds a query that joins each group to the
' company table. loadData then walks that same map for each reader record, filling a row cloned
' from the row template, so createHelper has to have run first. The details and insert methods
' both open frmDettagliGruppo on the map. ViewExecuteCommand forwards a clicked column to the
' shared view commands, and CheckDato validates single field values.
Imports Valvano
Imports Valvano.ECGrid

Namespace EcArch
Friend Class clsTabGruppiIdranti
    Inherits clsGenericTable

    ''' <summary>
    ''' Binds this table to the Gruppi table of the Idranti archive; the window type and the
    ''' all-read-only flag go straight to the base class.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(EcDitte.eArcDB.Idranti, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub


    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Clearing first lets createHelper run again without the same keys being added a second
        ' time.
        Me.mobjCaratterizzazione.Clear()

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.IdGruppo), New TabHelper("Pagina", VariantType.Long, False, False, False))
        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))

        ' IDMarca is keyed -1 instead of by a column code; the join below matches groups to
        ' companies on this field.
        Me.mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.PathFileimg), New TabHelper("PathFileIMG", VariantType.String, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.NomeDitta), New TabHelper("Ditta", VariantType.String, True, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.tipo), New TabHelper("Tipo", VariantType.Integer, False, False, False))


        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))

        Me.mobjCaratterizzazione.Add(CInt(EcDitte.eArcIdrantiTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' The join through idmarca=codice brings the company's ditta into each group record; the
        ' WHERE and ORDER BY tokens are appended with no spaces around them and stay as literal
        ' text here.
        Me.mstrJoinedTables = "select * from " & Name & ", (select codice,ditta from " & modUtility.NomeDitta & ") as c " & "where " & Name & ".idmarca=c.codice" & "PLACEHOLDER_WHERE" & "PLACEHOLDER_ORDERBY"
        Me.createCols(EcDitte.eArcDB.Idranti, 0)


        ' In a read-only archive the UltimoAggiornamento column, located through its row position,
        ' is made read-only.
        If DataBase.ArcReadOnly Then
            Me.CampoReadOnly(EcDitte.eArcIdrantiTg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
        End If

    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim mobjNewRecord As DataGridViewRow

        ' Rows from an earlier load are dropped, so each call replaces the content with the
        ' reader's records instead of appending.
        Tuple.Clear()
        Dim oDict As DictionaryEntry

        While robjDBReader.Read
            ' Clono il template della riga

            mobjNewRecord = CType(Me.mobjRowTemplate.Clone, DataGridViewRow)
            ' Popolo la riga
            For Each oDict In Me.mobjCaratterizzazione
                ' Only helpers with a grid column (Position 0 or more) get a cell; the others are
                ' skipped.
                If CType(oDict.Value, TabHelper).Position >= 0 Then
                    Select Case CType(oDict.Key, EcDitte.eArcIdrantiTg)
                        ' IdMarca gets no cell value here.
                        Case EcDitte.eArcIdrantiTg.IdMarca
                            ' DO NOTHING
                        Case EcDitte.eArcIdrantiTg.Scheda, EcDitte.eArcIdrantiTg.Pathfileimg
                            ' A non-null, non-empty value shows the Si text and keeps the real
                            ' value in the cell, while null or empty shows No with an empty value.
                            ' For example, 'a.pdf' gives Si with 'a.pdf', and DBNull or '' gives
                            ' No with ''.
                            If Not robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo)
                            Else
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If


                        Case EcDitte.eArcIdrantiTg.Impiego
                            ' The shown text comes from creaStrImpieghi applied to the integer
                            ' read by checkInt, while the cell value keeps that integer.
                            CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Idranti, 0, EcDitte.eArcIdrantiTg.Impiego, checkInt(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo)))

                            CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo))


                        Case EcDitte.eArcIdrantiTg.Tipo
                            ' Tipo is set through SelectedValue instead of Value, so the cell
                            ' selects the entry matching the stored code.
                            CType(mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position), UecTextDataGridViewCell).SelectedValue = checkNull(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo), CType(oDict.Value, TabHelper).TipoCampo)

                        Case Else
                            mobjNewRecord.Cells(CType(oDict.Value, TabHelper).Position).Value = checkNull(robjDBReader.Item(CType(oDict.Value, TabHelper).NomeCampo), CType(oDict.Value, TabHelper).TipoCampo)
                    End Select
                End If

            Next


            Tuple.Add(mobjNewRecord)
        End While
    End Sub

    ''' <summary>
    ''' Reads the row's IdGruppo cell, fetches that group's full record with FiltraDati and shows it
    ''' in the details dialog. It expects at least one record back and uses the first. For group 12
    ''' the filter is '@', then the numeric IdGruppo code, then '@=12'. The dialog mode depends on
    ''' DataBase.Valvano.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim k As Integer
        Dim mobjNewCampi As List(Of Hashtable)
        k = checkInt(vobjRow.Cells(CInt(Me.infoTabella(EcDitte.eArcIdrantiTg.IdGruppo, modConstants.eDatoTabella.PosizioneRiga))).Value)

        Dim mblnInsert As Boolean = False

        mobjNewCampi = Me.FiltraDati("@" & EcDitte.eArcIdrantiTg.IdGruppo & "@=" & k, String.Empty)
        Dim mobjDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Idranti, Me.mobjCaratterizzazione, mobjNewCampi(0), _
                                                 CType(IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), eTipoDettaglio), _
                                                 vobjRow.DataGridView)

        ' And does not short-circuit, so the dialog is shown even in a read-only archive, but the
        ' result stays False there.
        If mobjDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
            mblnInsert = True
        End If
        mobjDettagli.Dispose()
        Return mblnInsert

    End Function

    ''' <summary>
    ''' Opens the dialog in insert mode on an empty field table. On OK it copies the entered values,
    ''' inserts them, writes them into vobjRow and returns True; any other result changes nothing
    ''' and returns False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim mblnInsert As Boolean = False
        Dim mobjNewCampi As Hashtable

        mobjNewCampi = New Hashtable
        Dim mobjDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Idranti, Me.mobjCaratterizzazione, mobjNewCampi, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If mobjDettagli.ShowDialog() = DialogResult.OK Then
            ' Takes a separate copy of the dialog's Valori before the dialog is disposed below.
            mobjNewCampi = New Hashtable(mobjDettagli.Valori)

            Me.InsertDato(mobjNewCampi)

            ' The view is refreshed only after InsertDato, from the same copied values.
            Me.UpdateView(CType(vobjRow, DataGridViewRow), mobjNewCampi)


            mblnInsert = True
        End If
        mobjDettagli.Dispose()

        Return mblnInsert

    End Function

    ''' <summary>
    ''' Maps the clicked column code to a shared view command; unlisted columns do nothing. Every
    ''' call passes the same fixed -1, empty strings, Nothing and -100, and only Impiego adds the
    ''' label 'Impieghi idrante'.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case CType(vintCampo, EcDitte.eArcIdrantiTg)



            Case EcDitte.eArcIdrantiTg.NomeDitta
                Me.StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIdrantiTg.UltimoAggiornamento
                Me.StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)

            Case EcDitte.eArcIdrantiTg.PathFileimg
                Me.StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIdrantiTg.Scheda
                Me.StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case EcDitte.eArcIdrantiTg.Impiego
                Me.StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", "Impieghi idrante", Nothing, -100)
            Case Else
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Builds the tree from the NomeDitta, IdGruppo and Serie columns, with -1 and False as
            ' fixed arguments.
            Nodes = Me.createNode(EcDitte.eArcIdrantiTg.NomeDitta, -1, EcDitte.eArcIdrantiTg.IdGruppo, EcDitte.eArcIdrantiTg.Serie, False)
        End Get

    End Property

    ''' <summary>
    ''' Only Tipo is checked. Nothing fails, while any other value passes, DBNull included since it
    ''' is not Nothing. Every other field is accepted.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Dim mRet As Boolean

        Select Case vintcodiceCampo

            Case EcDitte.eArcIdrantiTg.Tipo
                If Not vobjValore Is Nothing Then
                    mRet = True
                Else
                    mRet = False

                End If

            Case Else
                mRet = True

        End Select


        Return mRet
    End Function
End Class
End Namespace

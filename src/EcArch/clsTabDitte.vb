' Shows the DITTE table of the Ditte archive as a grid, one row per ditta record, and drives its
' detail and insert dialogs. createHelper registers thirteen field helpers and builds the columns.
' loadData then fills one cloned row per reader record, with a strSi/strNo display for two flag
' fields. ShowDetailsForm reloads the selected record by its code and opens frmDettagliDitta; on
' OK it writes the edited values back and refreshes the row. ShowInsertForm seeds a new key,
' inserts the record on OK and refreshes the row, and Nodes builds tree nodes on the ditta field.
Imports Valvano.EcDitte
Imports System.Data.Common
Imports Valvano.ECGrid

Namespace EcArch
    ''' <summary>
    ''' Grid table for the DITTE table of Ditte. Each entry in mobjCaratterizzazione maps a field
    ''' code to a database column and a grid cell position.
    ''' </summary>
    Friend Class clsTabDitte
        Inherits clsGenericTable

#Region "Costruttore"

        ''' <summary>
        ''' Unlike the element tables, the window type here is chosen by the caller and passed
        ''' through to the base.
        ''' </summary>
        Public Sub New(ByRef robjArchivio As clsGenericArchive, _
                   ByVal vobjTipoFinestra As eCodFinestra, _
                   ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Ditte, _
                       eArcTable.Gruppi, _
                       robjArchivio, _
                       vobjTipoFinestra, _
                       vblnAllReadOnly, _
                       "DITTE")
        End Sub

#End Region


        ''' <summary>
        ''' The window type argument is not used here; every window gets the same helpers.
        ''' </summary>
        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

            ' Clearing first lets createHelper run again without adding keys that are already
            ' present.
            mobjCaratterizzazione.Clear()

            mobjCaratterizzazione.Add(eArcDittaTg.CAP, New TabHelper("CAP", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Comune, New TabHelper("Comune", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.EMail, New TabHelper("Email", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Fax, New TabHelper("Fax", VariantType.String))
            ' The ID helper is the only one given a fifth argument (True); the two optional
            ' arguments before it keep their defaults.
            mobjCaratterizzazione.Add(eArcDittaTg.ID, New TabHelper("Codice", VariantType.Long, , , True))
            mobjCaratterizzazione.Add(eArcDittaTg.PathFileIMG, New TabHelper("PathFileIMG", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Indirizzo, New TabHelper("Indirizzo", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Internet, New TabHelper("Internet", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.ditta, New TabHelper("Ditta", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Note, New TabHelper("Note", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Provincia, New TabHelper("Provincia", VariantType.String))
            mobjCaratterizzazione.Add(eArcDittaTg.Telefono, New TabHelper("Telefono", VariantType.String))
            ' Apart from Codice, Ordine is the only numeric field, read as Short; every other
            ' field is a String.
            mobjCaratterizzazione.Add(eArcDittaTg.Ordine, New TabHelper("Ordine", VariantType.Short))

            createCols(eArcDB.Ditte, eArcTable.Gruppi)

        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As DbDataReader)
            Dim objRow As DataGridViewRow
            Dim objItem As DictionaryEntry

            'svuoto la collection
            Tuple.Clear()

            ' Only Tuple is reset; unlike the element tables, this loader keeps no row-header
            ' list.
            While robjDBReader.Read()

                objRow = DirectCast(mobjRowTemplate.Clone(), DataGridViewRow)
                For Each objItem In mobjCaratterizzazione
                    If CType(objItem.Value, TabHelper).Position >= 0 Then
                        Select Case CType(objItem.Key, eArcDittaTg)
                            Case eArcDittaTg.HasConfigurazione, eArcDittaTg.HasListini
                                ' A flag counts as set only when the value is neither DBNull nor
                                ' an empty string. Example: "cfg01" shows strSi and keeps "cfg01"
                                ' as the cell value, while DBNull or "" shows strNo and stores an
                                ' empty string.
                                If robjDBReader.Item(CType(objItem.Value, TabHelper).NomeCampo) IsNot System.DBNull.Value AndAlso robjDBReader.Item(CType(objItem.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) = False Then
                                    CType(objRow.Cells(CType(objItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    objRow.Cells(CType(objItem.Value, TabHelper).Position).Value = robjDBReader(CType(objItem.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(objItem.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    objRow.Cells(CType(objItem.Value, TabHelper).Position).Value = String.Empty
                                End If

                            Case Else
                                ' Every other field is converted by CheckNull with the helper's
                                ' type and gets no separate display value.
                                objRow.Cells(CType(objItem.Value, TabHelper).Position).Value = CheckNull(robjDBReader.Item(CType(objItem.Value, TabHelper).NomeCampo), CType(objItem.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                Next
                Tuple.Add(objRow)

            End While

        End Sub

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, _
                                ByVal vobjRow As DataGridViewRow, _
                                ByVal vobjGruppiRow As DataGridViewRow, _
                                Optional ByVal GruppiTbl As IGenericTable = Nothing, _
                                Optional ByVal ElementsGrid As UecDataGridView = Nothing)
            '
            Select Case CType(vintCampo, eArcDittaTg)
                ' Both flag fields make the same StandardViewCommands call with the field code and
                ' row; any other field code does nothing.
                Case eArcDittaTg.HasConfigurazione
                    StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow, "", "", Nothing, -100)

                Case eArcDittaTg.HasListini
                    StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow, "", "", Nothing, -100)

            End Select

        End Sub

#Region "Eventi di base"

        ''' <summary>
        ''' Overrides the single-row form of the base method and returns True only when the edits
        ''' were saved.
        ''' </summary>
        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
            Dim intCodice As Integer
            Dim objForm As frmDettagliDitta
            Dim objListResults As List(Of Hashtable)

            Dim blnResult As Boolean = False


            ' The code is read from the row cell whose position infoTabella reports for ID, so the
            ' row must follow this table's layout.
            intCodice = checkInt(vobjRow.Cells(CInt(infoTabella(eArcDittaTg.ID, eDatoTabella.PosizioneRiga))).Value)


            ' The filter uses the @field@=value form with the ID key's numeric value: for key
            ' value k and code 12 it reads "@k@=12". Only the first match is used, so at least one
            ' record must match or the (0) index throws.
            objListResults = FiltraDati("@" & CInt(eArcDittaTg.ID) & "@=" & intCodice, String.Empty)


            ' DataBase.Valvano decides whether the dialog opens in Valvano detail mode or user
            ' detail mode.
            objForm = New frmDettagliDitta(objListResults(0), _
                                           IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), _
                                           intCodice)

            ' The dialog is modal, so execution waits here until it closes.
            objForm.ShowDialog()

            ' Edits are saved only on OK and only when the archive isn't read-only. The same
            ' filter string then picks the record to update.
            If objForm.DialogResult = DialogResult.OK And DataBase.ArcReadOnly = False Then
                Me.UpdateDato(objForm.Valori, "@" & CInt(eArcDittaTg.ID) & "@=" & intCodice)

                ' Refreshes the visible row from the dialog's values so that the grid shows the
                ' edits.
                Me.UpdateView(vobjRow, objForm.Valori)

                blnResult = True

            End If

            ' A form shown with ShowDialog isn't disposed when it closes, so it is disposed here
            ' after its values have been read.
            objForm.Dispose()



            Return blnResult
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
            Dim intNewKey As Integer
            ' clsMappaCampi is used through its Hashtable type, keyed by field code.
            Dim objColl As Hashtable = New clsMappaCampi
            Dim blnResult As Boolean = False

            ' NuovaChiave is read once, so the same key goes into the seed map and into the
            ' dialog.
            intNewKey = Me.NuovaChiave

            ' Seeding ID lets the dialog open with the proposed key; all other values come back
            ' through objForm.Valori.
            objColl.Add(eArcDittaTg.ID, intNewKey)

            '----------Form Dettaglio----------
            Using objForm As New frmDettagliDitta(objColl, eTipoDettaglio.Inserimento, intNewKey)
                ' On Cancel nothing is inserted and the proposed key is dropped; Using disposes
                ' the form on both paths.
                If objForm.ShowDialog() = DialogResult.OK Then

                    objColl = objForm.Valori

                    ' Inserimento della ditta nell'archivio
                    Me.InsertDato(objColl, True)

                    ' Aggiornamento della vista
                    Me.UpdateView(vobjRow, objColl)

                    blnResult = True
                End If
            End Using

            Return blnResult
        End Function

        Public Overrides ReadOnly Property Nodes() As TreeNode()
            Get
                ' Builds the nodes with createNode on the ditta field of Ditte/Gruppi; the
                ' arguments 0 and True are passed as they stand.
                Return createNode(eArcDittaTg.ditta, _
                                  eArcDB.Ditte, _
                                  eArcTable.Gruppi, _
                                  0, _
                                  True)
            End Get
        End Property

        Public Overrides Function CheckDato(ByVal vobjValore As Object, _
                                            ByVal vintcodiceCampo As Integer) As Boolean

            ' Accepts any value for any field code, so this table never rejects an edit.
            Return True
        End Function

#End Region



    End Class


End Namespace

' Adapts the generic table base to the safety-valve group pages. createHelper fills the shared
' field map in mobjCaratterizzazione, which pairs each field code with a column name, type and
' grid position. loadData, the two dialogs, ViewExecuteCommand and Nodes all read that map, so
' createHelper must run before any of them. File-path fields show yes/no text while the cell keeps
' the real path. Nodes passes Pagina twice to createNode, because this table has no category
' field.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Table of safety-valve group pages in the ValvoleSicurezza database. It keeps the general valve
''' table's layout but has no Categoria or Regolabile field.
''' </summary>
Friend Class clsTabGruppiValvSicurezza
    Inherits clsGenericTable

    '-------------------------------------------------------------------------------
    ' COSTRUTTORI
    '-------------------------------------------------------------------------------
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(EcDitte.eArcDB.ValvoleSicurezza, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    '-------------------------------------------------------------------------------
    ' METODI
    '-------------------------------------------------------------------------------
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        '   ---< PAGINE >---
        With mobjCaratterizzazione
            ' Clearing first lets a repeated call rebuild the map instead of adding the same field
            ' codes a second time.
            .Clear()
            ' Each entry pairs a field code with its column name and value type; entries without a
            ' type use the TabHelper default.
            .Add(EcDitte.eArcValvSicTg.Pagina, New TabHelper("Pagina", VariantType.Long))
            .Add(EcDitte.eArcValvSicTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento"))
            .Add(EcDitte.eArcValvSicTg.IDMarca, New TabHelper("IDMarca", VariantType.Long))
            .Add(EcDitte.eArcValvSicTg.PathImmagine, New TabHelper("PathFileIMG"))
            .Add(EcDitte.eArcValvSicTg.Ditta, New TabHelper("Ditta", VariantType.String, True))
            .Add(EcDitte.eArcValvSicTg.Scheda, New TabHelper("Scheda"))
            .Add(EcDitte.eArcValvSicTg.Impiego, New TabHelper("Impiego", VariantType.Long))
            ' Only Schema01 gets the yes/no display in loadData; Schema02 and Schema03 load as
            ' plain values.
            .Add(EcDitte.eArcValvSicTg.Schema1, New TabHelper("Schema01", VariantType.String))
            .Add(EcDitte.eArcValvSicTg.Schema2, New TabHelper("Schema02", VariantType.String))
            .Add(EcDitte.eArcValvSicTg.Schema3, New TabHelper("Schema03", VariantType.String))
        End With
        '   crea le colonne delle tabelle se finestra principale
        createCols(EcDitte.eArcDB.ValvoleSicurezza, EcDitte.eArcTable.Gruppi)

        ' Only the last-update field is flagged read-only here, located by its row position.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcValvSicTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If
        Return
    End Sub

    ''' <summary>
    ''' Rebuilds Tuple from scratch: each reader record becomes a clone of the row template with one
    ''' cell per mapped field. Fields with a negative Position have no grid column and are skipped.
    ''' The reader is read to its end, so it cannot be reused afterwards.
    ''' </summary>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objNewRow As DataGridViewRow            'nuova riga
        Dim objCurrent As DictionaryEntry           'elemento corrente della caratterizzazione

        '   pulisci la collezione
        Tuple.Clear()
        '   loopa sui record del db
        Do While robjDBReader.Read
            '   crea una nuova riga nella griglia
            objNewRow = mobjRowTemplate.Clone
            'loopa sulla collezione di elementi caratterizzanti la tabella
            For Each objCurrent In mobjCaratterizzazione
                '   se è un dato da check allora metti la scritta sì-no altrimenti normale
                If CType(objCurrent.Value, TabHelper).Position >= 0 Then
                    Select Case CType(objCurrent.Key, EcDitte.eArcValvSicTg)
                        Case EcDitte.eArcValvSicTg.PathImmagine, EcDitte.eArcValvSicTg.Scheda, EcDitte.eArcValvSicTg.Schema1

                            ' A path counts as present only when it is neither DBNull nor an empty
                            ' string. For example, "p12.jpg" shows the yes text and keeps the path
                            ' as the value, while NULL or "" shows the no text with an empty
                            ' value.
                            If robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        Case EcDitte.eArcValvSicTg.Impiego
                            ' creaStrImpieghi turns the integer usage code into display text; the
                            ' cell value stays the integer itself.
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.ValvoleSicurezza, EcDitte.eArcTable.Gruppi, EcDitte.eArcValvSicTg.Impiego, checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)))
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo))

                        Case Else
                            ' Every other mapped field, including Schema02 and Schema03, takes
                            ' checkNull's result for its declared type, and no display text is
                            ' set.
                            objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)
                    End Select
                End If
            Next
            '   aggiungila alla lista
            Tuple.Add(objNewRow)
        Loop
    End Sub

    ''' <summary>
    ''' The page number is read from the column index that infoTabella gives for Pagina. The record
    ''' is then fetched again with a filter "@" + Pagina's code + "@=" + page, so page 12 ends in
    ''' "@=12". Only the first found record goes to the form. The form opens in Valvano details mode
    ''' when DataBase.Valvano is set, and in user mode otherwise.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim objListaTrovati As List(Of Hashtable)   'collezione con i dati letti da DB
        Dim intIDPagina As Integer                  'codice della riga selezionata
        Dim blnRetValue As Boolean                  'valore di ritorno

        '   inizializzazioni
        ShowDetailsForm = False
        '   recupera l'ID del dato selezionato
        intIDPagina = checkInt(vobjRow.Cells(CInt(infoTabella(eArcValvSicTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnRetValue = False
        '   recupera dati da DB
        objListaTrovati = FiltraDati("@" & eArcValvSicTg.Pagina & "@=" & intIDPagina, String.Empty)
        '   riempi le proprietà pubbliche
        Using objDettagli As New frmDettagliGruppo(EcDitte.eArcDB.ValvoleSicurezza, mobjCaratterizzazione, objListaTrovati(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
            '   se confermato e db non in sola lettura allora potrai modificare
            If objDettagli.ShowDialog() = DialogResult.OK And Not DataBase.ArcReadOnly Then
                ' True requires both a confirmed dialog and a writable archive; a read-only
                ' archive still shows the dialog but returns False.
                blnRetValue = True
            End If
        End Using
        Return blnRetValue
    End Function

    ''' <summary>
    ''' Opens the form in insert mode on an empty table. On OK, the form's values are copied into a
    ''' new Hashtable while the form is still alive, saved by InsertDato and then written into the
    ''' grid row by UpdateView. Cancelling writes nothing.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim objVals As New Hashtable                'collezione dei valori inseriti nel nuovo record

        '   inizializzazioni
        ShowInsertForm = False
        '   riempi le proprietà pubbliche
        Using objDettagli As New frmDettagliGruppo(EcDitte.eArcDB.ValvoleSicurezza, mobjCaratterizzazione, objVals, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
            '   se torna hai fatto clic su conferma
            If objDettagli.ShowDialog() = DialogResult.OK Then
                '   ok introdotto, aggiorna il db
                objVals = New Hashtable(objDettagli.Valori)
                '   inserisci nuovo record
                InsertDato(objVals)
                UpdateView(vobjRow, objVals)
                Return True
            End If
        End Using
        '   ritorna falso se non confermato
        Return False
    End Function

    ''' <summary>
    ''' Sends the clicked field to the matching standard viewer, always with -1 as the third
    ''' argument. Only Schema1 opens the schemes viewer; Schema2, Schema3, Pagina and any other code
    ''' do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case vintCampo
            Case EcDitte.eArcValvSicTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvSicTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvSicTg.PathImmagine
                '   visualizza il dato
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvSicTg.Scheda
                '   visualizza il dato
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvSicTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvSicTg.Schema1
                '   visualizza il dato
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)

        End Select
    End Sub


    '-------------------------------------------------------------------------------
    ' PROPRIETA'
    '-------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Nodes As System.Windows.Forms.TreeNode()
        Get
            '   ritorna l'elenco dei nodi
            Return createNode(eArcValvSicTg.Ditta, eArcValvSicTg.IDMarca, eArcValvSicTg.Pagina, eArcValvSicTg.Pagina, False)
        End Get
    End Property

    ''' <summary>
    ''' Returns True for every value and every field code.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            Case Else
                'tutto ok
                CheckDato = True
        End Select
    End Function

End Class
End Namespace

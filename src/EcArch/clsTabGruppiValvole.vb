' Adapts the generic table base to the general valve group pages, following the same pattern as
' the safety-valve table but adding a category and an adjustable flag. createHelper fills the
' shared field map in mobjCaratterizzazione, which every later member reads, so it must run first.
' The adjustable flag is stored as a Boolean but shown as yes/no text. Two members set that text:
' loadData when rows are built and UpdateFieldDisplayValue for a single entry. Nodes passes
' Categoria to createNode where the safety-valve table passes Pagina twice.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.ECGrid

Namespace EcArch
''' <summary>
''' Table of general valve-group pages in the Valvole database. Each row is one catalogue page.
''' Attached file paths show in the grid as yes/no markers instead of as text.
''' </summary>
Friend Class clsTabGruppiValvole
    Inherits clsGenericTable

    '-------------------------------------------------------------------------------
    ' COSTRUTTORI
    '-------------------------------------------------------------------------------
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        MyBase.New(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub

    '-------------------------------------------------------------------------------
    ' METODI
    '-------------------------------------------------------------------------------
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        '   ---< PAGINE >---
        With mobjCaratterizzazione
            ' Clearing first lets a repeated call rebuild the map rather than adding the same
            ' field codes twice.
            .Clear()
            ' Categoria has no type given, so it uses the TabHelper default and loads through the
            ' plain branch of loadData.
            .Add(EcDitte.eArcValvGenTg.Categoria, New TabHelper("Categoria"))
            .Add(EcDitte.eArcValvGenTg.Pagina, New TabHelper("Pagina", VariantType.Long))
            .Add(EcDitte.eArcValvGenTg.UltimoAggiornamento, New TabHelper("UltimoAggiornamento"))
            .Add(EcDitte.eArcValvGenTg.IDMarca, New TabHelper("IDMarca", VariantType.Long))
            .Add(EcDitte.eArcValvGenTg.PathImmagine, New TabHelper("PathFileIMG"))
            .Add(EcDitte.eArcValvGenTg.Ditta, New TabHelper("Ditta", VariantType.String, True))
            ' Regolabile is declared Boolean, so loadData stores its value through checkNull with
            ' that type while showing yes/no text.
            .Add(EcDitte.eArcValvGenTg.Regolabile, New TabHelper("Regolabile", VariantType.Boolean))
            .Add(EcDitte.eArcValvGenTg.Scheda, New TabHelper("Scheda", VariantType.String))
            .Add(EcDitte.eArcValvGenTg.Impiego, New TabHelper("Impiego", VariantType.Long))
            ' Only Schema01 gets the yes/no display; Schema02 and Schema03 load as plain values.
            .Add(EcDitte.eArcValvGenTg.Schema1, New TabHelper("Schema01", VariantType.String))
            .Add(EcDitte.eArcValvGenTg.Schema2, New TabHelper("Schema02", VariantType.String))
            .Add(EcDitte.eArcValvGenTg.Schema3, New TabHelper("Schema03", VariantType.String))
        End With
        '   crea le colonne delle tabelle se finestra principale
        createCols(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Gruppi)

        ' In a read-only archive both the update date and the adjustable flag are flagged
        ' read-only by row position; no other field is flagged here.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcValvGenTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
            CampoReadOnly(EcDitte.eArcValvGenTg.Regolabile, eDatoTabella.PosizioneRiga)
        End If
        Return
    End Sub

    ''' <summary>
    ''' Rebuilds Tuple from scratch: each reader record becomes a clone of the row template with one
    ''' cell per mapped field whose Position is zero or more. The reader is read to its end, so it
    ''' cannot be reused afterwards.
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
                    Select Case CType(objCurrent.Key, EcDitte.eArcValvGenTg)
                        Case EcDitte.eArcValvGenTg.PathImmagine, EcDitte.eArcValvGenTg.Scheda, EcDitte.eArcValvGenTg.Schema1

                            ' A path counts as present only when it is neither DBNull nor an empty
                            ' string. For example, "p12.jpg" shows the yes text and keeps the
                            ' path, while NULL or "" shows the no text with an empty value.
                            If robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)
                            Else
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = String.Empty
                            End If

                        Case EcDitte.eArcValvGenTg.Regolabile
                            ' Display text comes from checkBool on the raw value, while the cell
                            ' value comes from checkNull with the Boolean type. A stored true
                            ' therefore shows the yes text and keeps a Boolean value. This branch
                            ' must stay in step with UpdateFieldDisplayValue.
                            If checkBool(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)) Then
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                            Else
                                CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                            End If
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkNull(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo), CType(objCurrent.Value, TabHelper).TipoCampo)

                        Case EcDitte.eArcValvGenTg.Impiego
                            ' creaStrImpieghi turns the integer usage code into display text for
                            ' this database and table; the cell value stays the integer.
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Gruppi, EcDitte.eArcValvGenTg.Impiego, checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo)))
                            CType(objNewRow.Cells(CType(objCurrent.Value, TabHelper).Position), UecTextDataGridViewCell).Value = checkInt(robjDBReader(CType(objCurrent.Value, TabHelper).NomeCampo))
                        Case Else
                            ' Categoria, Pagina, Ditta, Schema02, Schema03 and the other plain
                            ' fields take checkNull's result for their declared type, and no
                            ' display text is set.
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
    ''' is fetched again with the filter "@" + Pagina's code + "@=" + page, so page 7 ends in "@=7".
    ''' Only the first found record fills the form. The form opens in Valvano details mode when
    ''' DataBase.Valvano is set, and in user mode otherwise.
    ''' </summary>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim objListaTrovati As List(Of Hashtable)   'collezione con i dati letti da DB
        Dim intIDPagina As Integer                  'codice della riga selezionata
        Dim blnRetValue As Boolean                  'valore di ritorno

        '   inizializzazioni
        ShowDetailsForm = False
        '   recupera l'ID del dato selezionato
        intIDPagina = checkInt(vobjRow.Cells(CInt(infoTabella(eArcValvGenTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnRetValue = False
        '   recupera dati da DB
        objListaTrovati = FiltraDati("@" & eArcValvGenTg.Pagina & "@=" & intIDPagina, String.Empty)
        '   riempi le proprietà pubbliche
        Using objDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Valvole, mobjCaratterizzazione, objListaTrovati(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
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
    ''' new Hashtable before the form is disposed, saved by InsertDato and then written into the
    ''' grid row by UpdateView. Cancelling writes nothing and returns False.
    ''' </summary>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim objVals As New Hashtable                'collezione dei valori inseriti nel nuovo record

        '   inizializzazioni
        ShowInsertForm = False
        '   riempi le proprietà pubbliche
        Using objDettagli As New frmDettagliGruppo(EcDitte.eArcDB.Valvole, mobjCaratterizzazione, objVals, eTipoDettaglio.Inserimento, vobjRow.DataGridView)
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
    ''' argument. Regolabile uses the NotValue command. Only Schema1 opens the schemes viewer;
    ''' Schema2, Schema3, Categoria, Pagina and any other code do nothing.
    ''' </summary>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As UecDataGridView = Nothing)
        Select Case vintCampo
            Case EcDitte.eArcValvGenTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.PathImmagine
                '   visualizza il dato
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.Regolabile
                StandardViewCommands(eViewCommand.NotValue, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.Scheda
                '   visualizza il dato
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)

            Case EcDitte.eArcValvGenTg.Schema1
                '   visualizza il dato
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)

        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the yes/no text for one updated entry. The entry's Key is the field code, and its
    ''' Value is the new value, not a TabHelper. The cell is found through the map entry for that
    ''' key. Only Regolabile is handled, so every other entry leaves its cell text unchanged.
    ''' </summary>
    Public Overrides Sub UpdateFieldDisplayValue(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal objCurrent As System.Collections.DictionaryEntry)
        Select Case CType(objCurrent.Key, EcDitte.eArcValvGenTg)
            Case EcDitte.eArcValvGenTg.Regolabile
                ' Uses the same checkBool test as loadData, so a flag changed to true shows the
                ' same yes text a freshly loaded true row would.
                If checkBool(objCurrent.Value) Then
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                Else
                    CType(vobjRow.Cells(CType(mobjCaratterizzazione(objCurrent.Key), TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                End If
        End Select
    End Sub

    '-------------------------------------------------------------------------------
    ' PROPRIETA'
    '-------------------------------------------------------------------------------
    Public Overrides ReadOnly Property Nodes As System.Windows.Forms.TreeNode()
        Get
            '   ritorna l'elenco dei nodi
            Return createNode(eArcValvGenTg.Ditta, eArcValvGenTg.IDMarca, eArcValvGenTg.Pagina, eArcValvGenTg.Categoria, False)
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

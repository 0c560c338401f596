Imports Valvano

Namespace EcArch
''' <summary>
''' Field list, grid loading and dialogs for the group pages table of the sprinkler archive. It
''' follows the heat-exchanger table but adds Tipologia and has no Apparecchio, fluid or schema
''' fields.
''' </summary>
Class clsTabGruppiSprinkler
    Inherits clsGenericTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)

        ' Binds this instance to the sprinkler archive and its PagineDiGruppo table, so the field
        ' codes below must come from eArcSprinkTg.
        MyBase.New(EcDitte.eArcDB.Sprinkler, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub

    ''' <summary>
    ''' Crea la caratterizzazione dei campi della tabella
    ''' </summary>
    ''' <param name="vobjTipoFinestra">Tipo di finestra</param>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Cleared first so a repeated call does not add the same keys twice, which a dictionary
        ' Add rejects.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        ' IDMarca has no eArcSprinkTg code and is keyed -1. No other uncoded field can reuse that
        ' key.
        mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Img), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
        ' Tipologia is declared Integer, unlike the Long code fields. It is the only field that
        ' CheckDato validates.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcSprinkTg.Tipologia), New TabHelper("Tipologia", VariantType.Integer, False, False, False))

        createCols(EcDitte.eArcDB.Sprinkler, EcDitte.eArcTable.Gruppi)

        ' UltimoAggiornamento is locked only when the archive is read-only.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcSprinkTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If

    End Sub


    ''' <summary>
    ''' Restituisce il ramo che rappresenta i Gruppi Sprinkler
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            Return createNode(EcDitte.eArcSprinkTg.Ditta, -1, EcDitte.eArcSprinkTg.Pagina, EcDitte.eArcSprinkTg.Serie, False)
        End Get
    End Property

    ''' <summary>
    ''' La funzione carica il DB ed esegue le elaborazioni necessarie per visualizzare i dati anche nello stato connessi
    ''' </summary>
    ''' <param name="robjDBReader">Riferimento al data reader con il recordset da caricare</param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        ' Rebuilds Tuple on every call, with one cloned template row per record. An empty reader
        ' leaves it empty. Every field with a grid position must exist as a reader column.
        Dim objRow As DataGridViewRow
        Dim objEnum As IDictionaryEnumerator

        ' Inizializza nuova linea dati
        Tuple.Clear()

        ' leggi DB
        Do While robjDBReader.Read

            ' Prepara linea dati
            objRow = CType(mobjRowTemplate.Clone(), DataGridViewRow)

            ' Carica la cella corrispondente al campo caratterizzazione
            objEnum = mobjCaratterizzazione.GetEnumerator()
            While objEnum.MoveNext
                With CType(objEnum.Current, DictionaryEntry)
                    ' Fields with a negative Position have no column and are not read.
                    If CType(.Value, TabHelper).Position >= 0 Then
                        Select Case CType(.Key, EcDitte.eArcSprinkTg)
                            ' Only Img and Scheda get the yes/no flag here. Value keeps the stored
                            ' path, or String.Empty when it is null or empty.
                            Case EcDitte.eArcSprinkTg.Img, EcDitte.eArcSprinkTg.Scheda
                                ' AndAlso skips ToString on DBNull. A value of only spaces still
                                ' shows as present.
                                If robjDBReader(CType(.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' The displayed text comes from creaStrImpieghi, while Value keeps the
                            ' integer code.
                            Case EcDitte.eArcSprinkTg.Impiego ' ### Eccezione per questo campo
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Sprinkler, EcDitte.eArcTable.Gruppi, EcDitte.eArcSprinkTg.Impiego, checkInt(robjDBReader(CType(.Value, TabHelper).NomeCampo)))
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = checkInt(robjDBReader(CType(.Value, TabHelper).NomeCampo))
                            Case Else ' qualsiasi altro campo
                                ' Tipologia lands here and is converted by checkNull as an
                                ' Integer.
                                objRow.Cells(CType(.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(.Value, TabHelper).NomeCampo), CType(.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                End With
            End While

            ' Carica pagina nell'array delle tuple
            Tuple.Add(objRow)
        Loop


    End Sub


    ''' <summary>
    ''' Visualizza la finestra per gestire l'archivio come dettaglio
    ''' </summary>
    ''' <param name="vobjRow">Riga contenente i dati</param>
    ''' <returns>TRUE = Modificati dati</returns>
    ''' <remarks></remarks>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean

        ' The page number in the position cell selects the record. The first match is shown, and a
        ' page with no record makes objList(0) throw.
        Dim lngPosizione As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim blnRitorno As Boolean = False

        ' Recupera elemento nel DB
        Dim objList As List(Of System.Collections.Hashtable) = FiltraDati("@" & EcDitte.eArcSprinkTg.Pagina & "@=" & lngPosizione, String.Empty)

        ' - Decide come impostare la visualizzazione
        Dim objForm As New frmDettagliGruppo(EcDitte.eArcDB.Sprinkler, mobjCaratterizzazione, objList(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
        ' Nothing is saved here. True only asks the caller to refresh the grid after OK on a
        ' writable archive.
        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then

            ' Controllo per rivedere il grid
            blnRitorno = True

        End If
        objForm.Dispose()

        Return blnRitorno

    End Function

    ''' <summary>
    ''' Visualizza la finestra per creare un nuovo elemento
    ''' </summary>
    ''' <param name="vobjRow">Riga da considerare</param>
    ''' <returns>TRUE = Modificati dati</returns>
    ''' <remarks></remarks>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim objValori As New System.Collections.Hashtable
        Dim blnRitorno As Boolean = False

        ' The insert dialog starts from an empty value set.
        Dim objForm As New frmDettagliGruppo(EcDitte.eArcDB.Sprinkler, mobjCaratterizzazione, objValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' - Aggiornamento diretto nel DB
            objValori = New System.Collections.Hashtable(objForm.Valori)
            ' The dialog's values are copied first, so the database insert and the grid update use
            ' the same snapshot, in that order.
            InsertDato(objValori)

            ' Controllo per rivedere il grid
            UpdateView(vobjRow, objValori)
            blnRitorno = True
        End If
        objForm.Dispose()

        ' Cancel leaves the database and grid untouched and returns False.
        Return blnRitorno

    End Function

    ''' <summary>
    ''' Esegui i comandi del view menu 
    ''' </summary>
    ''' <param name="vintCampo">Campo modificato</param>
    ''' <param name="vobjRow">Riga del grid da considerare</param>
    ''' <remarks></remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As System.Int32, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As EcGrid.UecDataGridView = Nothing)
        ' Codes not listed, including Pagina, Serie and Tipologia, run no command.
        Select Case vintCampo
            Case EcDitte.eArcSprinkTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case EcDitte.eArcSprinkTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case EcDitte.eArcSprinkTg.Img
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case EcDitte.eArcSprinkTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case EcDitte.eArcSprinkTg.Impiego ' ### Eccezione per questo campo
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)

        End Select
    End Sub


    ''' <summary>
    ''' Controllo aggiuntivo sui dati inseriti; che non possono essere verificati dal grid.
    ''' </summary>
    ''' <param name="vobjValore">Valore da controllare</param>
    ''' <param name="vintcodiceCampo">Codice del campo</param>
    ''' <returns>TRUE = Valore accettabile</returns>
    ''' <remarks></remarks>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Select Case vintcodiceCampo
            ' Only a missing reference (Nothing) is rejected. DBNull.Value, zero or an empty
            ' string passes this check.
            Case EcDitte.eArcSprinkTg.Tipologia ' ### Eccezione per questo campo
                If Not vobjValore Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            ' Every other field is accepted without an extra check.
            Case Else ' qualsiasi altro campo
                Return True
        End Select
    End Function

End Class
End Namespace

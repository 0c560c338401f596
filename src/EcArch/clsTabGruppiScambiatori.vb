' Links the heat-exchanger groups table to the grid and its forms. createHelper registers each
' database column under a field code with its type, then createCols builds the columns from that
' registry. loadData fills one clone of the row template per record, showing path fields as yes/no
' and usage integers as text. ShowDetailsForm and ShowInsertForm open frmDettagliGruppo on the
' same registry, and insertion passes the returned values to InsertDato and UpdateView.
' ViewExecuteCommand maps context-menu fields to the base class's standard commands.
Imports Valvano

Namespace EcArch
Class clsTabGruppiScambiatori
    Inherits clsGenericTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)

        ' Binds this table to the Gruppi table of the Scambiatori archive, passing the window type
        ' and read-only flag through to the base class unchanged.
        MyBase.New(EcDitte.eArcDB.Scambiatori, EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")



    End Sub

    ''' <summary>
    ''' Crea la caratterizzazione dei campi della tabella
    ''' </summary>
    ''' <param name="vobjTipoFinestra">Tipo di finestra</param>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)

        ' Clearing first lets createHelper run again, since dictionary Add fails on a key that is
        ' already present.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Apparecchio), New TabHelper("Apparecchio", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.FluidoPrimario), New TabHelper("Fluido_primario", VariantType.String, False, False, False))
        ' IDMarca is keyed by -1 instead of a field code, so it stays apart from the enum-coded
        ' columns that loadData, ViewExecuteCommand and CheckDato switch on.
        mobjCaratterizzazione.Add(-1, New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Img), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        ' Ditta is the only field registered with the first flag set to True; it is also the first
        ' field that Nodes groups on.
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Ditta), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(EcDitte.eArcScambTg.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

        ' Called only after every entry is added, so the columns are built from the complete
        ' registry.
        createCols(EcDitte.eArcDB.Scambiatori, EcDitte.eArcTable.Gruppi)

        ' Only the UltimoAggiornamento field is marked read-only, and only when the archive is
        ' read-only.
        If DataBase.ArcReadOnly Then
            CampoReadOnly(EcDitte.eArcScambTg.UltimoAggiornamento, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    ''' <summary>
    ''' Restituisce il ramo che rappresenta i Gruppi Scambatori
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' Builds the tree branch from the Ditta, Pagina and Serie fields. Pagina is also the
            ' field that ShowDetailsForm filters on to find a row's record.
            Return createNode(EcDitte.eArcScambTg.Ditta, -1, EcDitte.eArcScambTg.Pagina, EcDitte.eArcScambTg.Serie, False)
        End Get
    End Property


    ''' <summary>
    ''' La funzione carica il DB ed esegue le elaborazioni necessarie per visualizzare i dati anche nello stato connessi
    ''' </summary>
    ''' <param name="robjDBReader">Riferimento al data reader con il recordset da caricare</param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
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
            ' The registry is walked once per record. Entries with a negative Position have no
            ' grid cell and are skipped, so they are never read from the reader.
            While objEnum.MoveNext
                With CType(objEnum.Current, DictionaryEntry)
                    If CType(.Value, TabHelper).Position >= 0 Then
                        ' The key is cast back to the enum so that fields with special display
                        ' rules can be picked out. Schema02 and Schema03 are not listed and go to
                        ' Case Else.
                        Select Case CType(.Key, EcDitte.eArcScambTg)
                            Case EcDitte.eArcScambTg.Img, EcDitte.eArcScambTg.Scheda, EcDitte.eArcScambTg.Schema01
                                ' A null or empty path shows strNo and stores String.Empty. For
                                ' example, PathFileIMG = "a.jpg" shows strSi and keeps "a.jpg" as
                                ' the cell value, so commands still see the real path.
                                If robjDBReader(CType(.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(.Value, TabHelper).NomeCampo)
                                Else
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                    CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = String.Empty
                                End If
                            ' The stored integer goes through checkInt. creaStrImpieghi turns it
                            ' into display text, while the cell value keeps the integer itself.
                            Case EcDitte.eArcScambTg.Impiego
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(EcDitte.eArcDB.Scambiatori, EcDitte.eArcTable.Gruppi, EcDitte.eArcScambTg.Impiego, checkInt(robjDBReader(CType(.Value, TabHelper).NomeCampo)))
                                CType(objRow.Cells(CType(.Value, TabHelper).Position), EcGrid.UecTextDataGridViewCell).Value = checkInt(robjDBReader(CType(.Value, TabHelper).NomeCampo))
                            Case Else ' qualsiasi altro campo
                                ' All other fields are converted by checkNull according to the
                                ' type registered for them in createHelper.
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

        ' The row's position is read from the cell whose index infoTabella gives for
        ' PosizioneRiga. The filter then has the form "@<Pagina code>@=<position>"; a position of
        ' 12 gives "...@=12". objList(0) requires at least one matching record.
        Dim lngPosizione As Integer = checkInt(vobjRow.Cells(CInt(infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
        Dim blnRitorno As Boolean = False

        ' Recupera elemento nel DB
        Dim objList As List(Of System.Collections.Hashtable) = FiltraDati("@" & EcDitte.eArcScambTg.Pagina & "@=" & lngPosizione, String.Empty)

        ' - Decide come impostare la visualizzazione
        Dim objForm As New frmDettagliGruppo(EcDitte.eArcDB.Scambiatori, mobjCaratterizzazione, objList(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
        ' Because this uses And rather than AndAlso, both operands are evaluated and the dialog
        ' always opens. The result is True only when the user confirms and the archive is
        ' writable.
        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then

            ' Controllo per rivedere il grid
            blnRitorno = True

        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it has to be
        ' disposed here.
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
        ' The empty table is the starting set of values for the form in Inserimento mode.
        Dim objValori As New System.Collections.Hashtable
        Dim blnRitorno As Boolean = False

        Dim objForm As New frmDettagliGruppo(EcDitte.eArcDB.Scambiatori, mobjCaratterizzazione, objValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        ' A cancelled dialog inserts nothing and the function returns False.
        If objForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' - Aggiornamento diretto nel DB
            objValori = New System.Collections.Hashtable(objForm.Valori)
            ' The form's Valori are copied into a new Hashtable. The same copy is then passed to
            ' InsertDato and to UpdateView, so the grid row shows exactly what was inserted.
            InsertDato(objValori)

            ' Controllo per rivedere il grid
            UpdateView(vobjRow, objValori)
            blnRitorno = True
        End If
        objForm.Dispose()

        Return blnRitorno

    End Function

    ''' <summary>
    ''' Esegue i comandi del menu di contesto
    ''' </summary>
    ''' <param name="vintCampo">Campo modificato</param>
    ''' <param name="vobjRow">Riga del grid da considerare</param>
    ''' <remarks></remarks>
    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As System.Int32, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGruppiRow As DataGridViewRow, _
                                            Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As EcGrid.UecDataGridView = Nothing)
        ' Each handled field maps to one eViewCommand, always with -1 as the third argument.
        ' Fields with no case here, such as Serie, Pagina, Apparecchio, FluidoPrimario, Schema02
        ' and Schema03, do nothing.
        Select Case vintCampo
            Case EcDitte.eArcScambTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case EcDitte.eArcScambTg.UltimoAggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case EcDitte.eArcScambTg.Img
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case EcDitte.eArcScambTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)
            Case EcDitte.eArcScambTg.Impiego
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow)
            Case EcDitte.eArcScambTg.Schema01
                ' Only Schema01 triggers the Schemi command; the other schema fields have no
                ' entry.
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)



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
        ' Every field code reaches Case Else, so every value is accepted.
        Select Case vintcodiceCampo
            Case Else
                Return True
        End Select
    End Function

End Class
End Namespace

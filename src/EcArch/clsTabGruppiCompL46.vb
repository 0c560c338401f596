' Defines the group (page) table of the CompL46 archive and moves data between the database, the
' grid and a group dialog. createHelper must run first: it fills mobjCaratterizzazione, a map from
' each field code to a TabHelper holding the database column name and type, builds the join query
' and lays out the columns. loadData then walks that same map for every reader row to fill cloned
' grid rows into Tuple. ShowDetailsForm and ShowInsertForm open frmDettagliGruppo on the same map,
' ViewExecuteCommand turns a clicked field into a standard view command, and CheckDato validates
' field values.
Imports Valvano

Namespace EcArch
Friend Class clsTabGruppiCompL46
    Inherits clsGenericTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The base class gets the CompL46 archive, the Gruppi table and the fixed string "PAGINE";
        ' every other member here relies on the state the base sets up.
        MyBase.New(Valvano.EcDitte.eArcDB.CompL46, Valvano.EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub


    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' Clearing first lets createHelper run again without adding any field code twice, since
        ' Add refuses a key that is already present.
        mobjCaratterizzazione.Clear()
        ' Each key is the field code cast to Integer and each TabHelper holds the column name that
        ' loadData reads from the reader, plus its VariantType, which checkNull uses to convert
        ' the value.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        ' The Denominazione code reads the column named Descrizione; loadData always goes by
        ' NomeCampo, never by the enum name.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Denominazione), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.CodMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.PathlogoMarca), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        ' Ditta is the only entry with the first flag set. Its column comes from the company
        ' subquery in the join below, not from the group table.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Venditore), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Tipologia), New TabHelper("IDTipologia", VariantType.Integer, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcCompL46Tg.Impieghi), New TabHelper("Impiego", VariantType.Long, False, False, False))

        ' Each group row is paired with the row whose codice equals its idmarca, so a group whose
        ' idmarca matches no code is left out of the result. The placeholder tokens follow the
        ' join condition with no space, so whatever replaces them must supply its own spacing and
        ' keyword.
        mstrJoinedTables = "select * from " & Name & ", (select codice,ditta from " & modUtility.NomeDitta & ") as c where " & Name & ".idmarca=c.codicePLACEHOLDER_WHEREPLACEHOLDER_ORDERBY"

        createCols(Valvano.EcDitte.eArcDB.CompL46, 0)
        ' Only a read-only archive gets the update-date field marked read-only, and this runs
        ' after createCols has laid out the columns.
        If (DataBase.ArcReadOnly) Then
            CampoReadOnly(Valvano.EcDitte.eArcCompL46Tg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
        End If
    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim lobjRow As DataGridViewRow
        Dim lobjDVE As DictionaryEntry

        ' Tuple is emptied so that a reload replaces the rows instead of appending to them.
        Tuple.Clear()

        While robjDBReader.Read
            lobjRow = mobjRowTemplate.Clone
            Dim DictionaryEntryEser As System.Collections.IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
            While DictionaryEntryEser.MoveNext
                lobjDVE = DictionaryEntryEser.Current
                ' Map entries whose Position is negative have no grid cell and are skipped.
                If CType(lobjDVE.Value, TabHelper).Position >= 0 Then
                    Select Case CType(lobjDVE.Key, Valvano.EcDitte.eArcCompL46Tg)
                        ' For the sheet and logo fields the cell shows the strSi or strNo text
                        ' while Value keeps the stored path. For example, a column value of
                        ' "logo.png" gives strSi with Value "logo.png", and DBNull or "" gives
                        ' strNo with Value "".
                        Case Valvano.EcDitte.eArcCompL46Tg.Scheda, Valvano.EcDitte.eArcCompL46Tg.PathlogoMarca
                            'se non ho valore nel DB allora rimetto l'immagine 
                            If robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo)   'File
                            Else
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty  'File
                            End If
                        Case Valvano.EcDitte.eArcCompL46Tg.Tipologia
                            ' Tipologia goes into SelectedValue rather than Value, after checkNull
                            ' converts it as an Integer.
                            CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).SelectedValue = modUtility.checkNull(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo), CType(lobjDVE.Value, TabHelper).TipoCampo) 'Tipologia
                        Case Valvano.EcDitte.eArcCompL46Tg.Impieghi
                            ' The stored integer is kept in Value, and the readable text built
                            ' from it by creaStrImpieghi is shown.
                            CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = modUtility.creaStrImpieghi(Valvano.EcDitte.eArcDB.CompL46, 0, Valvano.EcDitte.eArcCompL46Tg.Impieghi, modUtility.checkInt(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo)))
                            CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkInt(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo)) 'Impiego
                        Case Else
                            ' Reading by column name makes the order of columns in the query
                            ' irrelevant, but every NomeCampo must exist in the result or the
                            ' indexer throws.
                            lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo), CType(lobjDVE.Value, TabHelper).TipoCampo)
                    End Select
                End If
            End While
            Tuple.Add(lobjRow)
        End While
    End Sub

    Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim lintPos As Integer
        Dim lblnRet As Boolean = False

        ' The Pagina cell gives the key of the chosen group, and checkInt turns the cell value
        ' into an Integer.
        lintPos = modUtility.checkInt(vobjRow.Cells(CInt(infoTabella(Valvano.EcDitte.eArcCompL46Tg.Pagina, modConstants.eDatoTabella.PosizioneRiga))).Value)  'in questa posizione ho il ID scelto

        ' questo serve a prendere le informazioni del record scelto  
        Dim lstr As List(Of Hashtable) = FiltraDati("@" & Valvano.EcDitte.eArcCompL46Tg.Pagina & "@=" & lintPos, String.Empty)

        'apro la forma per le modifiche 
        Dim TabDetails As New frmDettagliGruppo(Valvano.EcDitte.eArcDB.CompL46, mobjCaratterizzazione, lstr(0), IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        ' The result is True only when the user confirms and the archive is writable. Both sides
        ' of And are evaluated, so the dialog is shown even on a read-only archive.
        If (TabDetails.ShowDialog = System.Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            lblnRet = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        TabDetails.Dispose()

        Return lblnRet

    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim insertForm As frmDettagliGruppo
        Dim RowData As New Hashtable
        Dim blnRet As Boolean = False

        ' The dialog starts from an empty Hashtable in Inserimento mode.
        insertForm = New frmDettagliGruppo(Valvano.EcDitte.eArcDB.CompL46, mobjCaratterizzazione, RowData, modConstants.eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If insertForm.ShowDialog = DialogResult.OK Then
            ' The dialog values are copied into a new Hashtable before InsertDato writes them and
            ' UpdateView shows them in the row. On cancel nothing is written and the result is
            ' False.
            RowData = New Hashtable(insertForm.Valori)
            InsertDato(RowData)
            UpdateView(vobjRow, RowData)
            blnRet = True
        End If
        insertForm.Dispose()

        Return blnRet

    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As ECGrid.UecDataGridView = Nothing)
        'Selezione della marca da 1 a 1 
        Select Case vintCampo
            Case Valvano.EcDitte.eArcCompL46Tg.Venditore
                StandardViewCommands(modConstants.eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcCompL46Tg.Scheda
                StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcCompL46Tg.PathlogoMarca
                StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcCompL46Tg.UltimoAggiornamento
                StandardViewCommands(modConstants.eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcCompL46Tg.Impieghi
                ' Only the usage command gets a title, formatted from strImpieghiArchivio with the
                ' archive name. Any field code not listed does nothing.
                StandardViewCommands(modConstants.eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameBocchette), Nothing, -100)
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' createNode is called on every read of the property, with Venditore, Pagina and
            ' Denominazione as the codes.
            Return createNode(Valvano.EcDitte.eArcCompL46Tg.Venditore, -1, Valvano.EcDitte.eArcCompL46Tg.Pagina, Valvano.EcDitte.eArcCompL46Tg.Denominazione, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Select Case vintcodiceCampo
            ' Only Nothing fails this check. Any other object passes, DBNull.Value or an empty
            ' string included, and every field other than Tipologia is always accepted.
            Case Valvano.EcDitte.eArcCompL46Tg.Tipologia   'Tipologia non lo obbligo più , ad alcune pagine non serve prenderla però questo controllo rimane e lo fa vedere soprattutto chi ha le vecchie versioni e ha i gruppi non tutti compilati il codice è previsto nella gestione del file e nel doppio click dove se è vuota obbliga a sceglierla.
            If vobjValore IsNot Nothing Then
                CheckDato = True
            Else
                CheckDato = False
            End If
            Case Else
                CheckDato = True
        End Select
    End Function
End Class
End Namespace

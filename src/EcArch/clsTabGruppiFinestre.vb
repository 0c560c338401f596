' Defines the group (page) table of the Finestre archive, shaped like the other group table but
' with no Tipologia field. createHelper fills mobjCaratterizzazione, mapping field codes to
' database columns and types, then creates the columns. loadData walks that map for every reader
' row to build cloned grid rows into Tuple, so it depends on createHelper having run. The detail
' and insert methods open frmDettagliGruppo on the same map, ViewExecuteCommand dispatches clicked
' fields to standard view commands, and CheckDato makes a positive usage value mandatory.
Imports Valvano

Namespace EcArch
Friend Class clsTabGruppiFinestre
    Inherits clsGenericTable

    Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As modConstants.eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        ' The base receives the Finestre archive, the Gruppi table and "PAGINE".
        MyBase.New(Valvano.EcDitte.eArcDB.Finestre, Valvano.EcDitte.eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")

    End Sub

    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
        ' Emptying the map first stops a repeated call from adding a field code that is already
        ' present.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.CodMarca), New TabHelper("IDMarca", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))
        ' Ditta carries the only set first flag, and the reader must still provide a Ditta column
        ' for loadData to fill it.
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.Venditore), New TabHelper("Ditta", VariantType.String, True, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.Denominazione), New TabHelper("Descrizione", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.UltimoAggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.PathlogoMarca), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.Scheda), New TabHelper("Scheda", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(Valvano.EcDitte.eArcFinestreTg.Impieghi), New TabHelper("Impiego", VariantType.Long, False, False, False))


        ' createCols for Finestre runs only after the map is complete.
        createCols(Valvano.EcDitte.eArcDB.Finestre, 0)
        ' The update-date field is made read-only only when the archive itself is read-only.
        If (DataBase.ArcReadOnly) Then
            CampoReadOnly(Valvano.EcDitte.eArcFinestreTg.UltimoAggiornamento, modConstants.eDatoTabella.PosizioneRiga)
        End If

    End Sub

    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim lobjRow As DataGridViewRow
        Dim lobjDVE As DictionaryEntry

        ' Tuple is reset so that each load holds only the rows of this reader.
        Tuple.Clear()
        While robjDBReader.Read
            lobjRow = mobjRowTemplate.Clone
            Dim DictionaryEntryEser As System.Collections.IDictionaryEnumerator = mobjCaratterizzazione.GetEnumerator
            While DictionaryEntryEser.MoveNext
                lobjDVE = DictionaryEntryEser.Current
                ' A negative Position means the field has no grid cell, and nothing is read for
                ' it.
                If CType(lobjDVE.Value, TabHelper).Position >= 0 Then
                    Select Case CType(lobjDVE.Key, Valvano.EcDitte.eArcFinestreTg)
                        ' A path that is present shows strSi and keeps the path as Value. DBNull
                        ' or an empty string shows strNo and stores "".
                        Case Valvano.EcDitte.eArcFinestreTg.Scheda, Valvano.EcDitte.eArcFinestreTg.PathlogoMarca

                            'se non ho valore nel DB allora rimetto l'immagine 
                            If robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo) IsNot DBNull.Value AndAlso Not robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo)   'File

                            Else
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = String.Empty  'File
                            End If

                        Case Valvano.EcDitte.eArcFinestreTg.Impieghi
                            ' The code is read once for the text and once more for Value. Both go
                            ' through checkInt, so the text and the stored number agree.
                            Dim lstrImpieghi As String = modUtility.creaStrImpieghi(Valvano.EcDitte.eArcDB.Finestre, 0, Valvano.EcDitte.eArcFinestreTg.Impieghi, modUtility.checkInt(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo)))
                            CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).DisplayValue = lstrImpieghi
                            CType(lobjRow.Cells(CType(lobjDVE.Value, TabHelper).Position), ECGrid.UecTextDataGridViewCell).Value = modUtility.checkInt(robjDBReader(CType(lobjDVE.Value, TabHelper).NomeCampo))
                        Case Else
                            ' The remaining fields take the value checkNull converts to the type
                            ' in TipoCampo.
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

        ' The group key comes from the Pagina cell, located through infoTabella.
        lintPos = modUtility.checkInt(vobjRow.Cells(CInt(infoTabella(Valvano.EcDitte.eArcFinestreTg.Pagina, modConstants.eDatoTabella.PosizioneRiga))).Value)   'in questa posizione ho il ID scelto

        ' questo serve a prendere le informazioni del record scelto  
        Dim lstr As List(Of Hashtable) = FiltraDati("@" & Valvano.EcDitte.eArcFinestreTg.Pagina & "@=" & lintPos, String.Empty)

        ''apro la forma per le modifiche 
        Dim TabDetails As New frmDettagliGruppo(Valvano.EcDitte.eArcDB.Finestre, mobjCaratterizzazione, lstr(0), IIf(DataBase.Valvano, modConstants.eTipoDettaglio.DettagliValvano, modConstants.eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)

        'questo serve a dire che ho apportato modifiche e che di conseguenza le devo scrivere su DB
        If (TabDetails.ShowDialog = System.Windows.Forms.DialogResult.OK) And Not DataBase.ArcReadOnly Then
            lblnRet = True
        End If
        ' Disposed explicitly, because closing a modal form does not dispose it.
        TabDetails.Dispose()

        Return lblnRet

    End Function

    Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow) As Boolean
        Dim insertForm As frmDettagliGruppo
        Dim RowData As New Hashtable
        Dim blnRet As Boolean = False

        ' Insertion always opens in Inserimento mode on an empty Hashtable.
        insertForm = New frmDettagliGruppo(Valvano.EcDitte.eArcDB.Finestre, mobjCaratterizzazione, RowData, modConstants.eTipoDettaglio.Inserimento, vobjRow.DataGridView)
        If insertForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' A copy of the confirmed values is inserted first and then shown in vobjRow, and the
            ' method returns True only on this path.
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
            Case Valvano.EcDitte.eArcFinestreTg.Venditore
                StandardViewCommands(modConstants.eViewCommand.NomeMarca, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcFinestreTg.Scheda
                StandardViewCommands(modConstants.eViewCommand.Scheda, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcFinestreTg.PathlogoMarca
                StandardViewCommands(modConstants.eViewCommand.IMG, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcFinestreTg.UltimoAggiornamento
                StandardViewCommands(modConstants.eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow, "", "", Nothing, -100)
            Case Valvano.EcDitte.eArcFinestreTg.Impieghi
                ' The usage command is titled with the Finestre archive name, and fields not
                ' listed are ignored.
                StandardViewCommands(modConstants.eViewCommand.Impieghi, vintCampo, -1, vobjRow, "", String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameFinestre), Nothing, -100)
        End Select
    End Sub

    Public Overrides ReadOnly Property Nodes() As System.Windows.Forms.TreeNode()
        Get
            ' The node tree is requested from createNode on each read, with Pagina passed as both
            ' the third and the fourth code.
            Return createNode(Valvano.EcDitte.eArcFinestreTg.Venditore, -1, Valvano.EcDitte.eArcFinestreTg.Pagina, Valvano.EcDitte.eArcFinestreTg.Pagina, False)
        End Get
    End Property

    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean

        Select Case vintcodiceCampo
            Case Valvano.EcDitte.eArcFinestreTg.Impieghi 'l'impiego obbligatorio
            ' A value that checkInt turns into 0 or less fails, so a usage of 0 is rejected. Every
            ' other field code passes without any check.
            If modUtility.checkInt(vobjValore) > 0 Then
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

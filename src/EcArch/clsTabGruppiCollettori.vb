' Defines the table behaviour for collector groups along the same lines as the burner groups.
' createHelper registers TabHelper descriptors keyed by eArcCollTg in mobjCaratterizzazione and
' creates the grid columns. loadData turns each reader row into a clone of mobjRowTemplate, and
' the detail and insert methods open frmDettagliGruppo and report whether the grid should be
' refreshed. No joined query or computed power range is built here, and CheckDato accepts every
' value.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports System.Data.Common

Namespace EcArch

Friend Class clsTabGruppiCollettori
    Inherits clsGenericTable

#Region "Costruttore"

    ''' <summary>
    ''' Binds the instance to the Gruppi table of the Collettori database through the base
    ''' constructor.
    ''' </summary>
    Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        'tabelle non linkate.
        MyBase.New(eArcDB.Collettori, eArcTable.Gruppi, robjArchivio, vobjTipoFinestra, vblnAllReadOnly, "PAGINE")
    End Sub
#End Region

#Region "Funzioni Pubbliche"

    ''' <summary>
    ''' Funzione che crea la tabella Helper
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub createHelper(ByVal vobjTipoFinestra As eCodFinestra)
        ' Clearing first lets the helper be rebuilt without duplicate-key failures. Keys are CInt
        ' of the eArcCollTg codes, so lookups must convert the same way.
        mobjCaratterizzazione.Clear()
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Pagina), New TabHelper("Pagina", VariantType.Long, False, False, False))

        mobjCaratterizzazione.Add(CInt(eArcCollTg.Aggiornamento), New TabHelper("UltimoAggiornamento", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.IdxMarca), New TabHelper("IDMarca", VariantType.Long))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.PathFileIMG), New TabHelper("PathFileIMG", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Ditta), New TabHelper("Ditta", VariantType.String, True))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Scheda), New TabHelper("Scheda", VariantType.String, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Impiego), New TabHelper("Impiego", VariantType.Long, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Serie), New TabHelper("Serie", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Schema01), New TabHelper("Schema01", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Schema02), New TabHelper("Schema02", VariantType.String, False, False, False))
        mobjCaratterizzazione.Add(CInt(eArcCollTg.Schema03), New TabHelper("Schema03", VariantType.String, False, False, False))

        ' createCols is called only after all eleven descriptors are registered, so every field is
        ' in place when the columns are created.
        createCols(eArcDB.Collettori, eArcTable.Gruppi)

        If DataBase.ArcReadOnly Then
            ' For a read-only archive the field with code 2 is passed to CampoReadOnly; the code
            ' is written as a literal here rather than through eArcCollTg.
            CampoReadOnly(2, eDatoTabella.PosizioneRiga)
        End If

    End Sub

    ''' <summary>
    ''' Aggiorna il TUPLE in base ai dati passati
    ''' </summary>
    ''' <param name="robjDBReader">Valori che vengono inseriti in Tuple</param>
    ''' <remarks></remarks>
    Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
        Dim objDGVRow As DataGridViewRow
        ' Tuple is cleared first, so the load replaces the grid rows, and one cloned template row
        ' is added per reader row.
        Tuple.Clear()
        While robjDBReader.Read()
            objDGVRow = mobjRowTemplate.Clone
            For Each Elemento As DictionaryEntry In mobjCaratterizzazione
                ' Descriptors with a negative Position are not written to the row.
                If CType(Elemento.Value, TabHelper).Position >= 0 Then
                    Select Case CType(Elemento.Key, eArcCollTg)
                        ' Sheet, image and first-schema fields show strSi or strNo, while Value
                        ' keeps the stored path, or an empty string when the column is null or
                        ' empty.
                        Case eArcCollTg.Scheda, eArcCollTg.PathFileIMG, eArcCollTg.Schema01
                            If Not robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo) Is DBNull.Value AndAlso Not robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo).ToString.Equals(String.Empty) Then
                                CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strSi
                                objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo)
                            Else
                                CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = My.Resources.strNo
                                objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = String.Empty
                            End If
                        Case eArcCollTg.Impiego
                            ' The usage code is shown as the text creaStrImpieghi builds for it,
                            ' and the integer code stays in Value.
                            CType(objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position), UecTextDataGridViewCell).DisplayValue = creaStrImpieghi(eArcDB.Collettori, eArcTable.Gruppi, CInt(Elemento.Key), checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo)))
                            objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = checkInt(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo))
                        Case Else
                            ' Every other shown field is converted by checkNull according to its
                            ' TipoCampo.
                            objDGVRow.Cells(CType(Elemento.Value, TabHelper).Position).Value = checkNull(robjDBReader(CType(Elemento.Value, TabHelper).NomeCampo), CType(Elemento.Value, TabHelper).TipoCampo)
                    End Select
                End If
            Next
            Tuple.Add(objDGVRow)
        End While
    End Sub

    ''' <summary>
    ''' Mostra la finestra passando il Tuple e il DictionaryEntry del Tuple al form
    ''' </summary>
    ''' <param name="vobjRow">DataGridRow</param>
    ''' <remarks></remarks>
    Public Overrides Function ShowDetailsForm(ByVal vobjRow As DataGridViewRow) As Boolean
        Dim objForm As frmDettagliGruppo
        Dim objDettagli As List(Of Hashtable)
        Dim intCodice As Integer
        Dim blnRefresh As Boolean

        ' Reads the page number from the row's Pagina cell and reloads that record with a
        ' "@code@=page" filter, opening the first match. Unlike the burner table, no range entry
        ' is added before the form opens.
        intCodice = checkInt(vobjRow.Cells(CInt(infoTabella(eArcCollTg.Pagina, eDatoTabella.PosizioneRiga))).Value)
        blnRefresh = False

        objDettagli = FiltraDati("@" & eArcCollTg.Pagina & "@=" & intCodice, "")

        objForm = New frmDettagliGruppo(eArcDB.Collettori, mobjCaratterizzazione, objDettagli(0), IIf(DataBase.Valvano, eTipoDettaglio.DettagliValvano, eTipoDettaglio.DettagliUtente), vobjRow.DataGridView)
        objForm.ShowDialog()

        ' The outcome is read from the form's DialogResult after ShowDialog returns; True only for
        ' OK with a writable archive.
        If objForm.DialogResult = Windows.Forms.DialogResult.OK And Not DataBase.ArcReadOnly Then
            blnRefresh = True
        End If
        objForm.Dispose()
        Return blnRefresh
    End Function

    ''' <summary>
    ''' funzione di inserimento
    ''' </summary>
    ''' <param name="vobjRow">DataGridRow</param>
    ''' <remarks></remarks>
    Public Overrides Function ShowInsertForm(ByRef vobjRow As DataGridViewRow) As Boolean
        Dim objForm As frmDettagliGruppo
        Dim arrValori As Hashtable
        Dim blnRefresh As Boolean

        arrValori = New Hashtable
        blnRefresh = False
        ' Opens the form in Inserimento mode on an empty Hashtable. On OK the values are copied,
        ' inserted with InsertDato and added to the grid with UpdateView, returning True;
        ' otherwise False.
        objForm = New frmDettagliGruppo(eArcDB.Collettori, mobjCaratterizzazione, arrValori, eTipoDettaglio.Inserimento, vobjRow.DataGridView)

        If objForm.ShowDialog() = DialogResult.OK Then
            ' The values are copied before the form is disposed, and the copy is what gets
            ' inserted and displayed.
            arrValori = New Hashtable(objForm.Valori)
            InsertDato(arrValori)

            ' inserisco nel DGV
            UpdateView(vobjRow, arrValori)
            blnRefresh = True
        End If
        objForm.Dispose()

        Return blnRefresh
    End Function

    Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjRow As System.Windows.Forms.DataGridViewRow, _
                ByVal vobjGruppiRow As System.Windows.Forms.DataGridViewRow, _
                Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
        ' Pagina and Serie have no action, and fields not listed, such as IdxMarca, do nothing
        ' either.
        Select Case CType(vintCampo, eArcCollTg)
            Case eArcCollTg.Pagina
            Case eArcCollTg.Ditta
                StandardViewCommands(eViewCommand.NomeMarca, vintCampo, -1, vobjRow)
            Case eArcCollTg.Aggiornamento
                StandardViewCommands(eViewCommand.DataAggiornamento, vintCampo, -1, vobjRow)
            Case eArcCollTg.PathFileIMG
                StandardViewCommands(eViewCommand.IMG, vintCampo, -1, vobjRow)
            Case eArcCollTg.Scheda
                StandardViewCommands(eViewCommand.Scheda, vintCampo, -1, vobjRow)

            Case eArcCollTg.Impiego
                ' The usage caption is formatted with the collector archive name.
                StandardViewCommands(eViewCommand.Impieghi, vintCampo, -1, vobjRow, , String.Format(My.Resources.strImpieghiArchivio, My.Resources.strArcNameColl))
            Case eArcCollTg.Serie
            Case eArcCollTg.Schema01
                StandardViewCommands(eViewCommand.Schemi, vintCampo, -1, vobjRow)
        End Select
    End Sub

#End Region

#Region "Helper Property"
    Public Overrides ReadOnly Property Nodes() As TreeNode()
        Get
            ' The tree nodes are built from the Ditta and IdxMarca fields.
            Return createNode(eArcCollTg.Ditta, eArcCollTg.IdxMarca, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Every value is accepted for every field, so no edit is rejected here.
    ''' </summary>
    Public Overrides Function CheckDato(ByVal vobjValore As Object, ByVal vintcodiceCampo As Integer) As Boolean
        Dim blnRet As Boolean

        blnRet = True

        Return blnRet
    End Function
#End Region

End Class
End Namespace

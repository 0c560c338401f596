' Shows the IMMAGINI table of the materials archive in a grid whose image-path cell opens an image
' picker. createHelper registers seven helpers, builds the columns with createCols and, for a
' read-only archive, locks the path column. loadData clones the row template once per record and
' fills the cells through each helper's Position, writing DrawMode as a selected value.
' ViewExecuteCommand reads the path cell, shows frmIMG on an image folder chosen by database and
' writes the picked name back.
Imports Valvano.EcDitte
Imports Valvano.ECGrid
Imports Valvano.uecText
Namespace EcArch
    Friend Class clsTabImmaginiMateriali
        Inherits clsGenericElementsTable

        Public Sub New(ByRef robjArchivio As clsGenericArchive, ByVal vblnAllReadOnly As Boolean)
            MyBase.New(eArcDB.Materiali, eArcTable.Archivio, robjArchivio, eCodFinestra.Gestione, vblnAllReadOnly, "IMMAGINI")
        End Sub

        Public Overrides Sub createHelper(ByVal vobjTipoFinestra As modConstants.eCodFinestra)
            ' Emptying the map first lets createHelper run again without adding the same keys a
            ' second time.
            mobjCaratterizzazione.Clear()
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.fldClasse), New TabHelper("Classe", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.fldCodice), New TabHelper("ID", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.fldDescr), New TabHelper("Descrizione", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.fldDrawMode), New TabHelper("DrawMode", VariantType.Integer, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.fldPath01), New TabHelper("IMGPath", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.pr_Descrizione01), New TabHelper("Descrizione01", VariantType.String, False, False, False))
            mobjCaratterizzazione.Add(CInt(eArcMatTImg.pr_Descrizione02), New TabHelper("Descrizione02", VariantType.String, False, False, False))
            'columns
            createCols(eArcDB.Materiali, eArcTable.Archivio)
            ' Runs after createCols because it edits the columns that call produced. With a
            ' read-only archive, the IMGPath column's cell template is switched to Non_Editing and
            ' UecReadOnly, and new cells cloned from that template carry these settings.
            If DataBase.ArcReadOnly Then
                For i As Integer = 0 To ColsList.Count - 1
                    ' Each template's Tag must be a clsIdentifier, and the template matched for
                    ' the path field must be a UecTextDataGridViewCell, or the casts fail.
                    Dim idf As clsIdentifier = ColsList.Item(i).CellTemplate.Tag
                    If idf.Campo = eArcMatTImg.fldPath01 Then
                        CType(ColsList.Item(i).CellTemplate, UecTextDataGridViewCell).CommandType = eCmdType.Non_Editing
                        CType(ColsList.Item(i).CellTemplate, UecTextDataGridViewCell).UecReadOnly = True
                    End If
                Next
            End If
        End Sub

        Public Overrides Sub loadData(ByRef robjDBReader As System.Data.Common.DbDataReader)
            ' Tuple is emptied first, so each call replaces the rows; an empty reader leaves it
            ' empty.
            Tuple.Clear()
            Do While robjDBReader.Read
                Dim objRow As System.Windows.Forms.DataGridViewRow
                objRow = mobjRowTemplate.Clone
                For Each par As DictionaryEntry In mobjCaratterizzazione
                    ' A negative Position marks a helper with no grid column, and its database
                    ' field is not read.
                    If CType(par.Value, TabHelper).Position >= 0 Then
                        Select Case CType(par.Key, eArcMatTImg)
                            ' DrawMode goes into the cell's SelectedValue instead of Value, so
                            ' that cell must be a UecTextDataGridViewCell.
                            Case eArcMatTImg.fldDrawMode
                                Dim uecText As Valvano.ECGrid.UecTextDataGridViewCell
                                uecText = objRow.Cells(CType(par.Value, TabHelper).Position)
                                uecText.SelectedValue = modUtility.checkNull(robjDBReader.Item(CType(par.Value, TabHelper).NomeCampo), CType(par.Value, TabHelper).TipoCampo)
                            Case Else
                                ' Every other field stores what checkNull returns for the field
                                ' name and type held by the helper.
                                objRow.Cells(CType(par.Value, TabHelper).Position).Value = modUtility.checkNull(robjDBReader.Item(CType(par.Value, TabHelper).NomeCampo), CType(par.Value, TabHelper).TipoCampo)
                        End Select
                    End If
                Next
                Tuple.Add(objRow)
            Loop
        End Sub

        Public Overrides Function ShowDetailsForm(ByVal vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Function ShowInsertForm(ByRef vobjRow As System.Windows.Forms.DataGridViewRow, ByVal vintIDGruppo As Integer, ByVal vintIDDitta As Integer, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, ByVal vobjGridElementi As System.Windows.Forms.DataGridView) As Boolean
            Return False
        End Function

        Public Overrides Sub ViewExecuteCommand(ByVal vintCampo As Integer, ByVal vobjROw As System.Windows.Forms.DataGridViewRow, ByVal vobjGRuppiRow As System.Windows.Forms.DataGridViewRow, Optional ByVal GruppiTbl As IGenericTable = Nothing, Optional ByVal ElementsGrid As Valvano.ECGrid.UecDataGridView = Nothing)
            Dim objFrmIMG As frmIMG
            Dim imgPath As String = String.Empty

            ' The image root depends on the database: PathECImages for Valvano and PathUSImages
            ' otherwise, each with PatternImages\ appended.
            If DataBase.Valvano Then imgPath = modArchivi.PathECImages & "PatternImages\" Else imgPath = modArchivi.PathUSImages & "PatternImages\"

            ' vintCampo is a field number, and its helper's Position picks the cell whose current
            ' text seeds the dialog. Editing in the dialog is allowed only when the archive is not
            ' read-only.
            objFrmIMG = New frmIMG(imgPath, modUtility.checkString(vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position).Value), Not DataBase.ArcReadOnly)
            ' Only an OK result writes the chosen name back into the same cell; any other result
            ' leaves the cell untouched.
            If objFrmIMG.ShowDialog = DialogResult.OK Then
                vobjROw.Cells(CType(mobjCaratterizzazione.Item(vintCampo), TabHelper).Position).Value = objFrmIMG.uecIMGName.Text
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after its name has been read.
            objFrmIMG.Dispose()
        End Sub

        ''' <summary>
        ''' A key is built only for the Valvano database, as "U" followed by the largest stored ID;
        ''' for example, 17 gives "U17". For any other database Nothing is returned, and callers
        ''' must handle that.
        ''' </summary>
        Public ReadOnly Property NuovaChiave() As String
            Get
                If DataBase.Valvano Then
                    Return "U" & CStr(modDBManagement.SqlFieldEx(modArchivi.USConnection, "select max(" & modUtility.checkString(infoTabella(eArcMatTImg.fldCodice, modConstants.eDatoTabella.NomeCampo)) & ") from " & Me.Name))
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Every value is accepted for every field.
        ''' </summary>
        Public Overrides Function CheckDato(vobjValore As Object, vintcodiceCampo As Integer) As Boolean
            Return True
        End Function
    End Class
End Namespace

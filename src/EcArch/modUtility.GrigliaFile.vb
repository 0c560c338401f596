' Helpers for rebuilding tables, building grid columns, copying image files and mapping small
' values. creaStringaCreate walks a column schema table and asks creaStringaCampo for each
' column's type text, producing CREATE TABLE text for a new table. CreaColonneGriglia reads the
' DBConfig rows of one archive table and turns each into a grid column with a configured text
' cell. The copy routines build paths from the EC or US image base folder plus a factory number.
' CopiaImmaginiUS relies on the module-wide record cursor that FiltraDati positions and AvanzaDato
' advances.
Imports VB = Microsoft.VisualBasic
Imports Valvano.EcDitte
Imports Valvano.EcSystem
Imports Valvano.ECGrid
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports Valvano.EcDataObj
Imports Valvano.EcCollection
Imports Valvano.EcViews
Imports Valvano.EcArchives
Imports System.Windows.Forms
Imports Valvano.EcFiles
Imports Valvano.uecText


Namespace EcArch
Partial Module modUtility

#Region "Pubblico"

#Region "Creazione Strinhe Di Create"

    ''' <summary>
    ''' Expects rows shaped like a data reader schema table, one per column. For each column it
    ''' appends optional NULL and IDENTITY clauses to the type text. It collects key columns into
    ''' one composite PRIMARY KEY clause. For example, key columns Id and Code give "..., PRIMARY
    ''' KEY([Id], [Code]))".
    ''' </summary>
    Public Function creaStringaCreate(ByVal vstrOldTableName As String, _
                                 ByVal vstrNewTableName As String, _
                                 ByVal objColumns As DataTable, _
                                 ByRef robjConnection As OleDbConnection) As String

        ' Capacity is only a hint; the list starts empty and is filled by ordinal.
        Dim mlstCampi As New List(Of String)(objColumns.Rows.Count)
        Dim mintLastAutoNum As Integer = 0
        Dim objRow As DataRow
        Dim mintKeyNum As Integer = -1
        Dim mstrCampiPK As String = Nothing
        Dim strCreate As String = Nothing

        For Each objRow In objColumns.Rows
            mintKeyNum = CInt(objRow("ColumnOrdinal"))
            ' Insert at the ordinal needs each row's ordinal to be no larger than the number of
            ' columns already added. With rows in ordinal order 0, 1, 2 this simply appends.
            mlstCampi.Insert(mintKeyNum, creaStringaCampo(objRow))
            ' Only nullable columns that are neither identity nor key get an explicit NULL; every
            ' other column gets no nullability clause.
            If CBool(objRow("AllowDBNull")) AndAlso _
               Not CBool(objRow("IsAutoIncrement")) AndAlso Not CBool(objRow("IsKey")) Then

                mlstCampi(mintKeyNum) += " NULL"

            End If

            If CBool(objRow("IsKey")) Then
                ' Concatenating onto Nothing yields the text alone, so the first key gives "[Id],
                ' " without a leading separator.
                mstrCampiPK += "[" + objRow("ColumnName").ToString + "], "
            End If
            If CBool(objRow("IsAutoIncrement")) Then
                ' The identity seed is the current maximum of that column in the old table, read
                ' through the given connection. A maximum of 57 gives IDENTITY(57,1).
                mintLastAutoNum = checkInt(SqlFieldEx(robjConnection, "select max(" & checkString(objRow("ColumnName")) & ") from [" & vstrOldTableName & "]"))
                mlstCampi(mintKeyNum) += " IDENTITY(" & mintLastAutoNum & ",1)"
            End If
        Next

        ' Crea la stringa delle colonne da creare
        strCreate = "CREATE TABLE [" & vstrNewTableName & "] ("
        ' Every column is followed by ", ". This is right when a PRIMARY KEY clause follows and is
        ' trimmed away when none does.
        For i As Integer = 0 To mlstCampi.Count - 1
            strCreate += mlstCampi(i) + ", "
        Next

        ' With keys, only the key list loses its trailing comma and space; the closing "))" ends
        ' both the key clause and the column list.
        If Not mstrCampiPK Is Nothing Then
            mstrCampiPK = mstrCampiPK.TrimEnd(" "c)
            mstrCampiPK = mstrCampiPK.TrimEnd(","c)
            strCreate += "PRIMARY KEY(" & mstrCampiPK & "))"
        Else
            ' Without keys, the last column's trailing ", " is trimmed before the list is closed,
            ' e.g. "CREATE TABLE [T] ([A] integer, [B] bit)".
            strCreate = strCreate.TrimEnd(" "c)
            strCreate = strCreate.TrimEnd(","c)
            strCreate += ")"
        End If

        Return strCreate

    End Function

    ''' <summary>
    ''' Maps a column's .NET type to a SQL Server type name after the bracketed column name. A type
    ''' not in the chain yields just the bracketed name with no type.
    ''' </summary>
    Private Function creaStringaCampo(ByVal vobjRow As DataRow) As String

        Dim strCampo As String = "[" + vobjRow("ColumnName").ToString + "]"

        Dim mobjDataType As Type = CType(vobjRow("DataType"), Type)

        If mobjDataType.Equals(GetType(System.Int16)) Then

            strCampo += " smallint"

        ElseIf mobjDataType.Equals(GetType(Int32)) Then

            strCampo += " integer"

        ElseIf mobjDataType.Equals(GetType(Int64)) Then

            strCampo += " bigint"

        ElseIf mobjDataType.Equals(GetType(Byte)) Then

            strCampo += " tinyint"

        ElseIf mobjDataType.Equals(GetType(String)) Then

            ' Strings of 1 to 255 characters keep their length as nvarchar(n). A size of 0, or
            ' anything above 255, becomes ntext.
            If CInt(vobjRow("ColumnSize")) > 0 AndAlso CInt(vobjRow("ColumnSize")) <= 255 Then
                strCampo += " nvarchar(" + vobjRow("ColumnSize").ToString + ")"
            Else
                strCampo += " ntext"
            End If

        ElseIf mobjDataType.Equals(GetType(Double)) Then

            strCampo += " float"

        ElseIf mobjDataType.Equals(GetType(Single)) Then

            strCampo += " real"

        ElseIf mobjDataType.Equals(GetType(DateTime)) Then

            strCampo += " datetime"

        ElseIf mobjDataType.Equals(GetType(Boolean)) Then

            strCampo += " bit"

        ElseIf mobjDataType.Equals(GetType(Decimal)) Then

            ' A currency column becomes money; any other decimal keeps its precision and scale.
            If CInt(vobjRow("ProviderType")) = OleDbType.Currency Then
                strCampo += " money"
            Else
                ' Precision and scale are copied as reported, e.g. precision 18 and scale 4 give
                ' numeric(18, 4).
                strCampo += " numeric(" + vobjRow("NumericPrecision").ToString + ", " + vobjRow("NumericScale").ToString + ")"
            End If

        ElseIf mobjDataType.Equals(GetType(Byte())) Then

            ' Binary data up to 8000 bytes keeps its size; a larger or long column becomes image.
            If CInt(vobjRow("ColumnSize")) > 0 AndAlso CInt(vobjRow("ColumnSize")) <= 8000 Then
                strCampo += " varbinary(" + vobjRow("ColumnSize").ToString + ")"
            Else
                strCampo += " image"
            End If

        ElseIf mobjDataType.Equals(GetType(Guid)) Then

            strCampo += " uniqueidentifier"

        End If

        Return strCampo

    End Function

#End Region

#Region "Griglie e File"

    ''' <summary>
    ''' Integer division drops the last two digits: element 1234 belongs to group 12, element 99 to
    ''' group 0, and -150 to -1, since it truncates toward zero.
    ''' </summary>
    Friend Function GetGruppoDaElemento(ByVal vintElemento As Integer) As Integer
        Return vintElemento \ 100
    End Function

    ''' <summary>
    ''' Builds one column for each DBConfig row of the archive and table, in colpos order, and
    ''' appends them to rlstGridCols. vobjCaratterizzazione must hold a TabHelper for every
    ''' configured field number. Each helper supplies the value range and receives the column's
    ''' position.
    ''' </summary>
    Friend Sub CreaColonneGriglia(ByVal veArc As Integer, _
                                  ByVal veTab As Integer, _
                                  ByVal vblnReadOnly As Boolean, _
                                  ByVal vobjCaratterizzazione As Hashtable, _
                                  ByRef rlstGridCols As List(Of DataGridViewColumn))

        Dim objReader As DbDataReader = Nothing
        Dim objCella As UecTextDataGridViewCell
        Dim objColonna As UecDataGridViewColumn
        Dim intFieldNum As Integer = 0
        Dim intPosizione As Integer = 0
        Dim strImg As String
        Dim objImg As Image = Nothing
        Dim blnOpened As Boolean = False
        ' The ordering by colpos fixes both the column order in the list and the Position numbers
        ' written back to the helpers.
        Dim strSql As String = "select * from [DBConfig] where IDArch=" & veArc & " and IDTable=" & veTab & " order by colpos"
        Dim objConn As DbConnection = CFGConnection
        objReader = eseguiQuery(strSql, objConn, blnOpened)
        Dim aintCampi() As Integer
        Dim sngMax As Single, sngMin As Single

        If objReader IsNot Nothing Then
            ' Field numbers of this archive table; entry 16 is the field whose visibility depends
            ' on ShowSchemi.
            aintCampi = creaArrayCampi(CType(veArc, eArcDB), CType(veTab, eArcTable))
            While objReader.Read()
                objCella = New UecTextDataGridViewCell()
                objColonna = New UecDataGridViewColumn()
                intFieldNum = checkInt(objReader("FieldNUM"))
                CType(objColonna, DataGridViewColumn).SortMode = DataGridViewColumnSortMode.Automatic
                objColonna.HeaderText = GetDBConfigText(veArc, veTab, checkInt(objReader("FieldNUM")))
                If checkInt(objReader("FieldNum")) = aintCampi(16) Then
                    ' That field is shown only when ShowSchemi is on and the grid is editable; the
                    ' ColVisible setting is ignored for it.
                    CType(objColonna, DataGridViewColumn).Visible = ShowSchemi And Not vblnReadOnly
                Else
                    CType(objColonna, DataGridViewColumn).Visible = checkBool(objReader("ColVisible"))
                End If
                CType(objColonna, DataGridViewColumn).Width = checkInt(objReader("ColWidth"))
                CType(objColonna, DataGridViewColumn).ToolTipText = GetDBConfigTip(veArc, veTab, checkInt(objReader("FieldNUM")))
                objCella.CommandType = CType(checkInt(objReader("ColType")), eCmdType)
                objCella.TextType = CType(checkInt(objReader("TxtType")), eTxtType)
                objCella.TextFormat = checkString(objReader("CellFormat"))
                objCella.MaxInputLength = checkInt(objReader("TextMaxLen"))
                ' Range limits come from the field's TabHelper type. An absent field number makes
                ' the cast give Nothing, and reading TipoCampo then fails.
                GetUecTextMaxMinValue(CType(vobjCaratterizzazione(intFieldNum), TabHelper).TipoCampo, sngMax, sngMin)
                objCella.MaxValue = sngMax
                objCella.MinValue = sngMin
                ' The tag records archive, table and field number so that cell handlers can tell
                ' which configured field a cell belongs to.
                CType(objCella, DataGridViewCell).Tag = New clsIdentifier(CType(checkInt(objReader("IDArch")), eArcDB), _
                                                                           CType(checkInt(objReader("IDTable")), eArcTable), _
                                                                           checkInt(objReader("FieldNum")))
                If objCella.CommandType = eCmdType.cmdCombo Or objCella.CommandType = eCmdType.cmdComboText Then
                    creaCellaCombo(objCella)
                    objCella.DropDownWidthAsControlWidth = True
                End If
                ' A read-only grid turns spin controls into plain cells and text-with-button cells
                ' into button-only cells. A non-editable column in an editable grid drops both
                ' buttons and spin controls.
                If vblnReadOnly Then
                    If objCella.CommandType = eCmdType.cmdUpDown Then
                        objCella.CommandType = eCmdType.cmdNone
                    ElseIf objCella.CommandType = eCmdType.cmdTextButton Then
                        objCella.CommandType = eCmdType.cmdButton
                    End If
                    objCella.UecReadOnly = True
                ElseIf Not checkBool(objReader("ColEditable")) Then
                    If objCella.CommandType = eCmdType.cmdButton Or objCella.CommandType = eCmdType.cmdUpDown Then
                        objCella.CommandType = eCmdType.cmdNone
                    End If
                    objCella.UecReadOnly = True
                Else
                    objCella.UecReadOnly = False
                End If
                If objCella.CommandType = eCmdType.cmdTextButton Or objCella.CommandType = eCmdType.cmdButton Then
                    ' BtnImg names a resource. An empty name, or one with no matching image,
                    ' leaves the cell's button image unchanged.
                    strImg = checkString(objReader("BtnImg"))
                    If strImg.Length > 0 Then
                        objImg = CType(My.Resources.ResourceManager.GetObject(strImg), Image)
                        If objImg IsNot Nothing Then
                            objCella.ButtonImage = objImg
                        End If
                    End If
                End If
                ' Position counts every configured row, hidden ones included, so it equals the
                ' column's index in rlstGridCols.
                CType(vobjCaratterizzazione(intFieldNum), TabHelper).Position = intPosizione
                ' This second tooltip assignment replaces the one set above; each "|" in the
                ' stored text becomes a line break.
                CType(objColonna, DataGridViewColumn).ToolTipText = GetDBConfigTip(veArc, veTab, checkInt(objReader("FieldNUM"))).Replace("|", vbCrLf)
                objColonna.CellTemplate = objCella
                rlstGridCols.Add(objColonna)
                intPosizione += 1
            End While
            ' The reader is closed only when the query returned one, using the configuration
            ' connection and the flag from eseguiQuery.
            objConn = CFGConnection
            chiudiDataReader(objReader, objConn, blnOpened)
        End If

    End Sub

    ''' <summary>
    ''' File.Copy with overwrite, skipped when source and destination are the same file, which
    ''' File.Copy refuses.
    ''' </summary>
    Friend Sub CopiaFileSovrascrivendo(ByVal vstrSorgente As String, ByVal vstrDestinazione As String)
        ' Paths are made absolute and compared without regard to case. "C:\Img\a.jpg" and
        ' "c:\img\.\A.JPG" count as the same file, so no copy is tried.
        If String.Compare(Path.GetFullPath(vstrSorgente), Path.GetFullPath(vstrDestinazione), True) <> 0 Then
            File.Copy(vstrSorgente, vstrDestinazione, True)
        End If
    End Sub

    ''' <summary>
    ''' Copies one file between factory image folders, EC or US on each side. The factory number is
    ''' appended to the base path, then the file name after AddSlash. A missing source does nothing,
    ''' and a missing destination folder is created.
    ''' </summary>
    Public Sub CopiaFile(ByVal veSourceArchType As eArcType, _
                         ByVal vintSourceFactory As Integer, _
                         ByVal veDestArchType As eArcType, _
                         ByVal vintDestFactory As Integer, _
                         ByVal vstrFileName As String)
        Try
            Dim strSource As String
            If veSourceArchType = eArcType.EC Then
                strSource = PathECImages + vintSourceFactory.ToString
            Else
                strSource = PathUSImages + vintSourceFactory.ToString
            End If
            strSource = AddSlash(strSource) + vstrFileName

            Dim strDest As String
            If veDestArchType = eArcType.EC Then
                strDest = PathECImages + vintDestFactory.ToString
            Else
                strDest = PathUSImages + vintDestFactory.ToString
            End If
            strDest = AddSlash(strDest) + vstrFileName

            If File.Exists(strSource) Then
                If Not Directory.Exists(Path.GetDirectoryName(strDest)) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(strDest))
                End If
                ' This copy does not overwrite; when the destination exists it throws, and the
                ' empty Catch ends the call quietly, as it does for any other error.
                File.Copy(strSource, strDest)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies every US image named by the records of one group from the old factory folder to the
    ''' new one, overwriting. The five group-level files passed as arguments follow. The records
    ''' come from the shared cursor set up by FiltraDati.
    ''' </summary>
    Public Sub CopiaImmaginiUS(ByVal vobjArchivio As eArcDB, _
                               ByVal vintOldFactory As Integer, _
                               ByVal vintNewFactory As Integer, _
                               ByVal vintGruppo As Integer, _
                               ByVal vstrIMGGruppo As String, _
                               ByVal vstrSchedaGruppo As String, _
                               ByVal vstrSchema01Gruppo As String, _
                               ByVal vstrSchema02Gruppo As String, _
                               ByVal vstrSchema03Gruppo As String)

        Dim aintTabella(1) As Integer
        Dim aintCampi(18) As Integer

        ' Index 1 of the code pair is the table whose fields list the image names; creaArrayCampi
        ' maps field roles to field numbers for it.
        aintTabella = creaCodTabella(CInt(vobjArchivio))
        aintCampi = creaArrayCampi(vobjArchivio, CType(aintTabella(1), eArcTable))

        ' The destination folder must exist before any copy, or File.Copy would fail.
        If Not Directory.Exists(PathUSImages & vintNewFactory) Then
            Directory.CreateDirectory(PathUSImages & vintNewFactory)
        End If

        ' The filter "@n@=g" selects records whose group field, field number n, equals the given
        ' group.
        FiltraDati(vobjArchivio, CType(aintTabella(1), eArcTable), eArcType.US, "@" & aintCampi(1) & "@=" & vintGruppo, "")

        While CurrentRecord IsNot Nothing
            ' A name is copied only when it is longer than three characters and exists in the old
            ' folder. Field 3 is always checked, while fields 5, 16, 17 and 18 are skipped when
            ' their number is 0.
            If CurrentRecord(aintCampi(3)) IsNot Nothing AndAlso _
               checkString(CurrentRecord(aintCampi(3))).Length > 3 AndAlso _
               File.Exists(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(3)))) Then
                File.Copy(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(3))), _
                          PathUSImages & vintNewFactory & "\" & checkString(CurrentRecord(aintCampi(3))), True)
            End If
            If aintCampi(5) > 0 AndAlso CurrentRecord(aintCampi(5)) IsNot Nothing AndAlso _
               checkString(CurrentRecord(aintCampi(5))).Length > 3 AndAlso _
               File.Exists(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(5)))) Then
                File.Copy(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(5))), _
                          PathUSImages & vintNewFactory & "\" & checkString(CurrentRecord(aintCampi(5))), True)
            End If
            If aintCampi(16) > 0 AndAlso CurrentRecord(aintCampi(16)) IsNot Nothing AndAlso _
               checkString(CurrentRecord(aintCampi(16))).Length > 3 AndAlso _
               File.Exists(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(16)))) Then
                File.Copy(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(16))), _
                          PathUSImages & vintNewFactory & "\" & checkString(CurrentRecord(aintCampi(16))), True)
            End If
            If aintCampi(17) > 0 AndAlso CurrentRecord(aintCampi(17)) IsNot Nothing AndAlso _
               checkString(CurrentRecord(aintCampi(17))).Length > 3 AndAlso _
               File.Exists(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(17)))) Then
                File.Copy(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(17))), _
                          PathUSImages & vintNewFactory & "\" & checkString(CurrentRecord(aintCampi(17))), True)
            End If
            If aintCampi(18) > 0 AndAlso CurrentRecord(aintCampi(18)) IsNot Nothing AndAlso _
               checkString(CurrentRecord(aintCampi(18))).Length > 3 AndAlso _
               File.Exists(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(18)))) Then
                File.Copy(PathUSImages & vintOldFactory & "\" & checkString(CurrentRecord(aintCampi(18))), _
                          PathUSImages & vintNewFactory & "\" & checkString(CurrentRecord(aintCampi(18))), True)
            End If
            ' Moves the shared cursor; the loop ends when CurrentRecord becomes Nothing.
            AvanzaDato()
        End While

        ' And evaluates File.Exists even for a missing name. The path then names the old folder
        ' itself, for which File.Exists is False, so nothing is copied.
        If (vstrIMGGruppo IsNot Nothing AndAlso vstrIMGGruppo.Length > 3) And _
           File.Exists(PathUSImages & vintOldFactory & "\" & vstrIMGGruppo) Then
            File.Copy(PathUSImages & vintOldFactory & "\" & vstrIMGGruppo, _
                      PathUSImages & vintNewFactory & "\" & vstrIMGGruppo, True)
        End If
        If (vstrSchedaGruppo IsNot Nothing AndAlso vstrSchedaGruppo.Length > 3) And _
           File.Exists(PathUSImages & vintOldFactory & "\" & vstrSchedaGruppo) Then
            File.Copy(PathUSImages & vintOldFactory & "\" & vstrSchedaGruppo, _
                      PathUSImages & vintNewFactory & "\" & vstrSchedaGruppo, True)
        End If
        If (vstrSchema01Gruppo IsNot Nothing AndAlso vstrSchema01Gruppo.Length > 3) And _
           File.Exists(PathUSImages & vintOldFactory & "\" & vstrSchema01Gruppo) Then
            File.Copy(PathUSImages & vintOldFactory & "\" & vstrSchema01Gruppo, _
                      PathUSImages & vintNewFactory & "\" & vstrSchema01Gruppo, True)
        End If
        If (vstrSchema02Gruppo IsNot Nothing AndAlso vstrSchema02Gruppo.Length > 3) And _
           File.Exists(PathUSImages & vintOldFactory & "\" & vstrSchema02Gruppo) Then
            File.Copy(PathUSImages & vintOldFactory & "\" & vstrSchema02Gruppo, _
                      PathUSImages & vintNewFactory & "\" & vstrSchema02Gruppo, True)
        End If
        If (vstrSchema03Gruppo IsNot Nothing AndAlso vstrSchema03Gruppo.Length > 3) And _
           File.Exists(PathUSImages & vintOldFactory & "\" & vstrSchema03Gruppo) Then
            File.Copy(PathUSImages & vintOldFactory & "\" & vstrSchema03Gruppo, _
                      PathUSImages & vintNewFactory & "\" & vstrSchema03Gruppo, True)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when no page and no data row of the given brand in any schema-bearing
    ''' archive names the schema in Schema01, Schema02 or Schema03. Any error, including an empty
    ''' archive list that makes Remove fail, returns False.
    ''' </summary>
    Friend Function CanDeleteSchema(ByVal vintIDDitta As Integer, _
                                    ByVal vstrSchemaName As String, _
                                    ByVal vobjConnection As DbConnection) As Boolean

        Dim blnOpened As Boolean = False
        Dim blnOpened2 As Boolean = False
        Dim blnResult As Boolean = True

        Try
            Dim strSql As String = ""
            Dim objReader As DbDataReader

            For i As Integer = aeArchiviConSchemi.GetLowerBound(0) To aeArchiviConSchemi.GetUpperBound(0)
                ' One SELECT per archive, joined by UNION. Archives 3 and 5 give queries on
                ' PAGINE300 and PAGINE500.
                strSql += String.Format("SELECT Pagina FROM PAGINE{0}00 WHERE IDMarca = {1} AND (Schema01 = {2} OR Schema02 = {2} OR Schema03 = {2})", _
                                        CInt(aeArchiviConSchemi(i)).ToString.Trim, _
                                        SqlFormatField(vintIDDitta, VariantType.Integer), _
                                        SqlFormatField(vstrSchemaName, VariantType.String))
                strSql += " UNION "
            Next
            ' Strips the trailing " UNION " left after the last SELECT.
            strSql = strSql.Remove(strSql.Length - " UNION ".Length, " UNION ".Length)

            objReader = eseguiQuery(strSql, vobjConnection, blnOpened)
            ' A single returned row is enough to forbid the deletion.
            If objReader.Read() Then
                blnResult = False
            End If
            chiudiDataReader(objReader, vobjConnection, True)

            ' Data rows are checked only when no page uses the schema. The join limits them to
            ' pages of the given brand.
            If blnResult Then
                strSql = ""
                For i As Integer = aeArchiviConSchemi.GetLowerBound(0) To aeArchiviConSchemi.GetUpperBound(0)
                    strSql += String.Format("SELECT DATI{0}01.Codice FROM DATI{0}01 INNER JOIN PAGINE{0}00 ON DATI{0}01.Pagina = PAGINE{0}00.Pagina WHERE PAGINE{0}00.IDMarca = {1} AND (DATI{0}01.Schema01 = {2} OR DATI{0}01.Schema02 = {2} OR DATI{0}01.Schema03 = {2})", _
                                            CInt(aeArchiviConSchemi(i)).ToString.Trim, _
                                            SqlFormatField(vintIDDitta, VariantType.Integer), _
                                            SqlFormatField(vstrSchemaName, VariantType.String))
                    strSql += " UNION "
                Next
                strSql = strSql.Remove(strSql.Length - " UNION ".Length, " UNION ".Length)

                objReader = eseguiQuery(strSql, vobjConnection, blnOpened2)
                If objReader.Read() Then
                    blnResult = False
                End If
            End If
            chiudiDataReader(objReader, vobjConnection, blnOpened)
        Catch ex As Exception
            blnResult = False
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' Opens the file with the application Windows associates with it. A missing file and a failed
    ''' start each show their own warning instead of throwing.
    ''' </summary>
    Public Sub StartExternalProcess(ByVal Filepath As String)
        If File.Exists(Filepath) Then
            Try
                Process.Start(Filepath)
            Catch ex As Exception
                MessageBox.Show(My.Resources.strProcessErr01, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        Else
            MessageBox.Show(My.Resources.strProcessErr02, My.Resources.strWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing, unreadable or not decodable as an image. An image
    ''' that is not a Bitmap makes the cast throw, and the Catch returns Nothing as well.
    ''' </summary>
    Friend Function CreaBitmapDaFile(ByVal vstrFilePath As String) As Bitmap
        Dim objBitmap As Bitmap = Nothing
        Try
            If File.Exists(vstrFilePath) Then
                ' The image keeps reading its stream, so the stream is an in-memory copy that stays
                ' open, and the file itself is not held.
                Dim objStream As New MemoryStream(File.ReadAllBytes(vstrFilePath))
                objBitmap = CType(Image.FromStream(objStream), Bitmap)
            End If
        Catch ex As Exception
        End Try
        Return objBitmap
    End Function

#End Region

#Region "Controllo Download"

    ''' <summary>
    ''' Year padded to four digits, a dot, then the month in two digits, so month 3 becomes "03".
    ''' The fixed width makes string order match calendar order.
    ''' </summary>
    Friend Function GetDataAggiornata() As String
        Return String.Format("{0:0000}.{1:00}", _
                             DateTime.Now.Year, _
                             DateTime.Now.Month)
    End Function

#End Region

#Region "Generatori"

    ''' <summary>
    ''' Folds combo indexes into app types: 0 and 2 give 0; 1, 3 and 5 give 1; 4 gives 2; 6 gives 3;
    ''' anything else gives -1.
    ''' </summary>
    Friend Function GetGenTipoAppFromComboVal(ByVal vintValue As Integer) As Integer
        Dim intTipoApp As Integer
        Select Case vintValue
            Case 0, 2
                intTipoApp = 0
            Case 1, 3, 5
                intTipoApp = 1
            Case 4
                intTipoApp = 2
            Case 6
                intTipoApp = 3
            Case Else
                intTipoApp = -1
        End Select
        Return intTipoApp
    End Function

    ''' <summary>
    ''' Returns the index of the first entry equal to the text, used as the combo value, or -1 when
    ''' no entry matches.
    ''' </summary>
    Friend Function GetGenTipoAppComboValFromStr(ByVal vstrTipoApp As String) As Integer
        For i As Integer = GENERATORI_VAL_TO_STR.GetLowerBound(0) To GENERATORI_VAL_TO_STR.GetUpperBound(0)
            If GENERATORI_VAL_TO_STR(i) = vstrTipoApp Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' True for a positive year not after the current one. A value of 0 or below is treated as
    ''' unset, and a future year also gives False.
    ''' </summary>
    Friend Function CheckFuoriProduzione(ByVal vintField As Integer) As Boolean
        Dim blnFuoriProduzione As Boolean
        If vintField <= DateTime.Now.Year And vintField > 0 Then
            blnFuoriProduzione = True
        Else
            blnFuoriProduzione = False
        End If
        Return blnFuoriProduzione
    End Function

#End Region

#End Region

End Module
End Namespace

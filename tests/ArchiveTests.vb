Imports Valvano.EcDitte
Imports EcArch

''' <summary>
''' An archive opened through ApriArchivio: each field of DBConfig has the column DBConfig gives it,
''' under its header, and a record holds the sample's value under that field's number.
''' </summary>
Public Class ArchiveTests

    ' Every archive of the sample opens in the library and in the user archive: schema, DBConfig
    ' rows and field maps agree for all of them (a field of DBConfig without its column fails here).
    <Fact>
    Public Sub ApriArchivio_OpensEveryArchiveOfBothKinds()
        Assert.NotNull(TestData.RunFolder)
        ' The range includes both Ditte and PannSoffitto, and Camini is the only archive inside it
        ' that is skipped.
        For Each eArchivio As eArcDB In [Enum].GetValues(GetType(eArcDB)).Cast(Of eArcDB)().Where(Function(a) a >= eArcDB.Ditte AndAlso a <= eArcDB.PannSoffitto AndAlso a <> eArcDB.Camini)
            For Each eTipo As eArcType In {eArcType.EC, eArcType.US}
                ' The failure message names the archive and then the kind, such as an archive name
                ' followed by US.
                Assert.True(modArchivi.ApriArchivio(eArchivio, eTipo, modConstants.eCodFinestra.Gestione, False), eArchivio.ToString() & " " & eTipo.ToString())
            Next
        Next
    End Sub

    <Fact>
    Public Sub ApriArchivio_PutsGroupAndElementFieldsInTheirDBConfigColumns()
        Assert.NotNull(TestData.RunFolder)
        Assert.True(modArchivi.ApriArchivio(eArcDB.Radiatori, eArcType.EC, modConstants.eCodFinestra.Gestione, True))
        Dim objArchivio As IGenericArchive = CType(modArchivi.TabArchivi(modUtility.checkArcType(eArcType.EC, eArcDB.Radiatori)), IGenericArchive)

        ' Each case gives a table, the number of one of its fields, a record code and the text
        ' that record must hold in that field.
        For Each objCaso In {New With {.Tabella = eArcTable.Gruppi, .Campo = CInt(eArcRadiatTg.Modello), .Codice = 2, .Valore = "Radiatori tubolari in acciaio serie Tubo"},
                             New With {.Tabella = eArcTable.Elementi, .Campo = CInt(eArcRadiatTi.Tipo), .Codice = 102, .Valore = "Aria 600"}}
            Dim objTabella As IGenericTable = objArchivio.TrovaTabella(objCaso.Tabella)
            Dim blnAperta As Boolean = False
            modDBManagement.apriConnessione(modArchivi.CFGConnection, blnAperta)
            Dim objComando As Common.DbCommand = modArchivi.CFGConnection.CreateCommand()
            ' The archive number is written as 7 here and again in the header check, while
            ' Radiatori is the archive opened. Ordering by ColPos gives the same order that
            ' CreaColonneGriglia uses to assign Position.
            objComando.CommandText = "select FieldNUM from [DBConfig] where IDArch=7 and IDTable=@tabella order by ColPos"
            Dim objParametro As Common.DbParameter = objComando.CreateParameter()
            objParametro.ParameterName = "@tabella"
            objParametro.Value = CInt(objCaso.Tabella)
            objComando.Parameters.Add(objParametro)
            Dim objDBConfig As Common.DbDataReader = objComando.ExecuteReader()
            Dim intColonna As Integer = 0
            Dim intColonnaCampo As Integer = -1
            ' intColonna counts DBConfig rows in ColPos order, so the row read n-th must have
            ' position n in the table and header n in ColsList.
            While objDBConfig.Read()
                Dim intCampo As Integer = CInt(objDBConfig("FieldNUM"))
                Assert.Equal(intColonna, CInt(objTabella.infoTabella(intCampo, modConstants.eDatoTabella.PosizioneRiga)))
                ' The expected header is the DBConfig text with each "|" turned into a line break.
                Assert.Equal(modArchivi.GetDBConfigText(7, objCaso.Tabella, intCampo).Replace("|", vbCrLf), objTabella.ColsList(intColonna).HeaderText)
                If intCampo = objCaso.Campo Then intColonnaCampo = intColonna
                intColonna += 1
            End While
            modDBManagement.chiudiDataReader(objDBConfig, modArchivi.CFGConnection, blnAperta)
            ' A value of -1 means the field under test has no DBConfig row.
            Assert.True(intColonnaCampo >= 0)
            ' The record is read by its code, and the first row is indexed by field number, not by
            ' column position.
            Assert.Equal(objCaso.Valore, objTabella.SelectDato(objCaso.Codice)(0)(objCaso.Campo))
        Next
    End Sub

    ' A table copied from an OLE DB source gets a SQL type for each of its currency, decimal, binary and GUID columns.
    <Fact>
    Public Sub CreaStringaCreate_GivesEachColumnKindItsType()
        ' This table holds the schema columns that creaStringaCreate and creaStringaCampo read.
        ' Only DataType is typed, because creaStringaCampo casts it to Type.
        Dim objColonne As New System.Data.DataTable()
        For Each strColonna As String In {"ColumnName", "ColumnOrdinal", "DataType", "ColumnSize", "ProviderType", "NumericPrecision", "NumericScale", "AllowDBNull", "IsAutoIncrement", "IsKey"}
            objColonne.Columns.Add(strColonna, If(strColonna = "DataType", GetType(Type), GetType(Object)))
        Next
        ' Ordinals run 0 to 5 with no gaps, as the Insert in creaStringaCreate requires. Codice is
        ' the key, so it gets no NULL clause.
        objColonne.Rows.Add("Codice", 0, GetType(Integer), 4, System.Data.OleDb.OleDbType.Integer, 10, 0, False, False, True)
        objColonne.Rows.Add("Prezzo", 1, GetType(Decimal), 8, System.Data.OleDb.OleDbType.Currency, 19, 0, True, False, False)
        objColonne.Rows.Add("Sconto", 2, GetType(Decimal), 19, System.Data.OleDb.OleDbType.Numeric, 5, 2, True, False, False)
        ' A size of 16 is within 8000, which gives varbinary(16). The size Integer.MaxValue on the
        ' next row is over 8000, which gives image.
        objColonne.Rows.Add("Impronta", 3, GetType(Byte()), 16, System.Data.OleDb.OleDbType.Binary, 0, 0, True, False, False)
        objColonne.Rows.Add("Foto", 4, GetType(Byte()), Integer.MaxValue, System.Data.OleDb.OleDbType.LongVarBinary, 0, 0, True, False, False)
        objColonne.Rows.Add("Id", 5, GetType(Guid), 16, System.Data.OleDb.OleDbType.Guid, 0, 0, True, False, False)
        ' Passing Nothing as the connection works only because no column is auto-increment, so no
        ' max query runs.
        Assert.Equal("CREATE TABLE [Nuova] ([Codice] integer, [Prezzo] money NULL, [Sconto] numeric(5, 2) NULL, [Impronta] varbinary(16) NULL, " &
                     "[Foto] image NULL, [Id] uniqueidentifier NULL, PRIMARY KEY([Codice]))", modUtility.creaStringaCreate("Vecchia", "Nuova", objColonne, Nothing))
    End Sub
End Class

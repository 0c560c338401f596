' Stands in for System.Data.SqlServerCe (SQL Server Compact 4.0, a Windows-only library): the
' archives' .sdf files are SQLite databases here, opened through Mono.Data.Sqlite. SqlCeConnection
' is a DbConnection; its commands hand the SQL that src/ sends on to SQLite, translated where
' SQLite lacks the SQL Server Compact form (see SqlCeDialect). The password is not passed on
' (SQLite files carry none), a missing file is an error and foreign keys are enforced, as with
' SQL Server Compact.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlServerCe

    Public Class SqlCeConnection
        Inherits DbConnection

        Private mstrConnectionString As String = ""
        Private mstrDataSource As String = ""
        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>SQL Server Compact form: "Data Source=file.sdf;Password=...".</summary>
        Public Overrides Property ConnectionString As String
            Get
                Return mstrConnectionString
            End Get
            Set(ByVal value As String)
                mstrConnectionString = If(value, "")
                Dim objParts As New DbConnectionStringBuilder()
                objParts.ConnectionString = mstrConnectionString
                Dim objSource As Object = Nothing
                mstrDataSource = If(objParts.TryGetValue("Data Source", objSource), CStr(objSource), "")
                Dim objSqlite As New SqliteConnectionStringBuilder()
                ' SQLite is native code: it sees no Mono path mapping, so Windows separators are
                ' turned into this system's here.
                objSqlite.DataSource = mstrDataSource.Replace("\"c, IO.Path.DirectorySeparatorChar)
                objSqlite.FailIfMissing = True
                Inner.ConnectionString = objSqlite.ConnectionString
            End Set
        End Property

        ''' <summary>The file as given in the connection string.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return mstrDataSource
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Inner.Open()
            ' SQL Server Compact always enforces the archives' integrity rules; SQLite only where
            ' the connection turns them on.
            Using objPragma As New SqliteCommand("PRAGMA foreign_keys = ON", Inner)
                objPragma.ExecuteNonQuery()
            End Using
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            If isolationLevel = IsolationLevel.Unspecified Then Return Inner.BeginTransaction()
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Dim objCmd As New SqlCeCommand()
            objCmd.Connection = Me
            Return objCmd
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>A command of SqlCeConnection: its text is translated by SqlCeDialect when it runs.</summary>
    Public Class SqlCeCommand
        Inherits DbCommand

        Private ReadOnly mobjInner As New SqliteCommand()
        Private mobjConnection As DbConnection
        Private mstrText As String = ""

        Public Overrides Property CommandText As String
            Get
                Return mstrText
            End Get
            Set(ByVal value As String)
                mstrText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return mobjInner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                mobjInner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return mobjInner.CommandType
            End Get
            Set(ByVal value As CommandType)
                mobjInner.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return mobjInner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                mobjInner.UpdatedRowSource = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mobjConnection
            End Get
            Set(ByVal value As DbConnection)
                mobjConnection = value
                If TypeOf value Is SqlCeConnection Then
                    mobjInner.Connection = DirectCast(value, SqlCeConnection).Inner
                Else
                    mobjInner.Connection = DirectCast(value, SqliteConnection)
                End If
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return mobjInner.Transaction
            End Get
            Set(ByVal value As DbTransaction)
                mobjInner.Transaction = DirectCast(value, SqliteTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mobjInner.Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return mobjInner.CreateParameter()
        End Function

        Public Overrides Sub Cancel()
            mobjInner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            mobjInner.CommandText = SqlCeDialect.Translate(mstrText)
            mobjInner.Prepare()
        End Sub

        Public Overrides Function ExecuteNonQuery() As Integer
            mobjInner.CommandText = SqlCeDialect.Translate(mstrText)
            Return mobjInner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            mobjInner.CommandText = SqlCeDialect.Translate(mstrText)
            Return mobjInner.ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            mobjInner.CommandText = SqlCeDialect.Translate(mstrText)
            Return mobjInner.ExecuteReader(behavior)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mobjInner.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>
    ''' What SQLite lacks of the SQL that src/ sends. SQLite already takes [bracketed] names,
    ''' derived tables aliased with table names, Access-style parenthesised joins, SUBSTRING, FLOOR
    ''' and % (the forms that AdjustSQL writes), COALESCE, REPLACE and "Count (x)". Left to do here:
    ''' - SQL Server Compact compares text without regard to case: a text column made by CREATE
    '''   TABLE or ALTER TABLE ... ADD gets COLLATE NOCASE, so =, &lt;&gt;, ORDER BY, GROUP BY and
    '''   DISTINCT on it ignore case (LIKE does already);
    ''' - "ALTER TABLE t ADD c type" (without COLUMN) and the multi-column "ADD a type, b type"
    '''   become one "ALTER TABLE t ADD COLUMN" statement per column.
    ''' </summary>
    Friend Module SqlCeDialect

        Private ReadOnly mobjTextType As New Regex("(?<![\[\w])(n?varchar|n?char|ntext)\b(\s*\(\s*\d+\s*\))?(?!\s*COLLATE)", RegexOptions.IgnoreCase)
        Private ReadOnly mobjAlterAdd As New Regex("^\s*ALTER\s+TABLE\s+(\[[^\]]+\]|\S+)\s+ADD\s+(?!COLUMN\b|CONSTRAINT\b)(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Friend Function Translate(ByVal vstrSql As String) As String
            If Regex.IsMatch(vstrSql, "^\s*(CREATE\s+TABLE|ALTER\s+TABLE)\b", RegexOptions.IgnoreCase) Then
                Dim res As String = mobjTextType.Replace(vstrSql, "$0 COLLATE NOCASE")
                Dim objAdd As Match = mobjAlterAdd.Match(res)
                If objAdd.Success Then
                    Dim objStatements As New List(Of String)
                    For Each strColumn As String In SplitTopLevel(objAdd.Groups(2).Value.TrimEnd(";"c))
                        objStatements.Add("ALTER TABLE " & objAdd.Groups(1).Value & " ADD COLUMN " & strColumn.Trim())
                    Next
                    res = String.Join("; ", objStatements)
                End If
                Return res
            End If
            Return vstrSql
        End Function

        ''' <summary>Splits at the commas that are outside brackets and quotes.</summary>
        Private Function SplitTopLevel(ByVal vstrText As String) As List(Of String)
            Dim res As New List(Of String)
            Dim intDepth As Integer = 0
            Dim blnQuote As Boolean = False
            Dim intStart As Integer = 0
            For i As Integer = 0 To vstrText.Length - 1
                Dim c As Char = vstrText(i)
                If c = "'"c Then
                    blnQuote = Not blnQuote
                ElseIf Not blnQuote Then
                    If c = "("c OrElse c = "["c Then
                        intDepth += 1
                    ElseIf c = ")"c OrElse c = "]"c Then
                        intDepth -= 1
                    ElseIf c = ","c AndAlso intDepth = 0 Then
                        res.Add(vstrText.Substring(intStart, i - intStart))
                        intStart = i + 1
                    End If
                End If
            Next
            res.Add(vstrText.Substring(intStart))
            Return res
        End Function

    End Module

End Namespace

' Stands in for Valvano.EcDataObj, the outside data-access module through which src/ does all
' its database I/O: opening a connection on a file, forward-only readers, single values, statements
' (error text back, "" on success) and SQL literals. SQL Server Compact connections are the
' SqlCeConnection of stubs/Data/SqlServerCe.vb (SQLite underneath); OleDb connections are handed
' to System.Data.OleDb as they are.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Globalization

Namespace Valvano

    Public Module EcDataObj

        Public Enum eDataErr
            NoError = 0
            DataError = 1
        End Enum

        Public Function NewSqlCeConnection() As DbConnection
            Return New SqlCeConnection()
        End Function

        Public Function IsSqlCeNativeConnection(ByVal vobjConnection As DbConnection) As Boolean
            Return TypeOf vobjConnection Is SqlCeConnection
        End Function

        ''' <summary>Opens a SQL Server Compact file and leaves the connection open.</summary>
        Public Function EcDatabase(ByVal vobjConnection As DbConnection, ByVal vstrPath As String, ByVal vstrPassword As String, ByRef rstrError As String) As eDataErr
            Return EcDatabase(vobjConnection, "", vstrPath, "", vstrPassword, rstrError, False)
        End Function

        ''' <summary>
        ''' Points the connection at the file (with provider, user and password) and opens it. With
        ''' vblnCloseAfter the open is only a test: the connection is closed again, ready to be
        ''' opened around each statement. On failure rstrError holds the reason.
        ''' </summary>
        Public Function EcDatabase(ByVal vobjConnection As DbConnection, ByVal vstrProvider As String, ByVal vstrPath As String,
                                   ByVal vstrUser As String, ByVal vstrPassword As String, ByRef rstrError As String,
                                   Optional ByVal vblnCloseAfter As Boolean = False) As eDataErr
            rstrError = ""
            Try
                If vobjConnection.State <> ConnectionState.Closed Then vobjConnection.Close()
                Dim objParts As New DbConnectionStringBuilder()
                If TypeOf vobjConnection Is OleDbConnection Then
                    objParts("Provider") = vstrProvider
                    objParts("Data Source") = vstrPath
                    If vstrUser.Length > 0 Then objParts("User ID") = vstrUser
                    If vstrPassword.Length > 0 Then
                        If vstrProvider.StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase) Then
                            objParts("Jet OLEDB:Database Password") = vstrPassword
                        Else
                            objParts("SSCE:Database Password") = vstrPassword
                        End If
                    End If
                Else
                    objParts("Data Source") = vstrPath
                    If vstrPassword.Length > 0 Then objParts("Password") = vstrPassword
                End If
                vobjConnection.ConnectionString = objParts.ConnectionString
                vobjConnection.Open()
                If vblnCloseAfter Then vobjConnection.Close()
                Return eDataErr.NoError
            Catch ex As Exception
                rstrError = ex.Message
                Return eDataErr.DataError
            End Try
        End Function

        ''' <summary>Runs a query on an open connection and gives its forward-only reader.</summary>
        Public Function EcForwardOnly(ByRef robjReader As DbDataReader, ByVal vstrSql As String, ByVal vobjConnection As DbConnection, ByRef rstrError As String) As eDataErr
            rstrError = ""
            Try
                robjReader = NewCommand(vobjConnection, vstrSql, Nothing).ExecuteReader()
                Return eDataErr.NoError
            Catch ex As Exception
                robjReader = Nothing
                rstrError = ex.Message
                Return eDataErr.DataError
            End Try
        End Function

        Public Function EcForwardOnly(ByRef robjReader As OleDbDataReader, ByVal vstrSql As String, ByVal vobjConnection As OleDbConnection, ByRef rstrError As String) As eDataErr
            Dim objReader As DbDataReader = Nothing
            Dim res As eDataErr = EcForwardOnly(objReader, vstrSql, DirectCast(vobjConnection, DbConnection), rstrError)
            robjReader = DirectCast(objReader, OleDbDataReader)
            Return res
        End Function

        ''' <summary>
        ''' Runs a statement on an open connection. Returns "" on success, else the error text; a
        ''' count above 0 is the number of rows the statement must touch.
        ''' </summary>
        Public Function EcSqlExec(ByVal vobjConnection As DbConnection, ByVal vstrSql As String, ByVal vlngAffected As Integer,
                                  Optional ByVal vobjTransaction As DbTransaction = Nothing) As String
            Try
                Dim intRows As Integer = NewCommand(vobjConnection, vstrSql, vobjTransaction).ExecuteNonQuery()
                If vlngAffected > 0 AndAlso intRows <> vlngAffected Then
                    Return String.Format("Record interessati: {0} (attesi {1})", intRows, vlngAffected)
                End If
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' The value of column vintField in the first row, converted to vintType; Nothing when
        ''' there is no row, the value is NULL or the query fails.
        ''' </summary>
        Public Function SqlField(ByVal vobjConnection As DbConnection, ByVal vstrSql As String, Optional ByVal vintField As Short = 0,
                                 Optional ByVal vintType As VariantType = VariantType.Empty, Optional ByVal vobjTransaction As DbTransaction = Nothing) As Object
            Try
                Using objReader As DbDataReader = NewCommand(vobjConnection, vstrSql, vobjTransaction).ExecuteReader()
                    If Not objReader.Read() Then Return Nothing
                    Dim objValue As Object = objReader.GetValue(vintField)
                    If IsDBNull(objValue) Then Return Nothing
                    Select Case vintType
                        Case VariantType.String : Return CStr(objValue)
                        Case VariantType.Integer : Return CInt(objValue)
                        Case VariantType.Long : Return CLng(objValue)
                        Case VariantType.Short : Return CShort(objValue)
                        Case VariantType.Byte : Return CByte(objValue)
                        Case VariantType.Single : Return CSng(objValue)
                        Case VariantType.Double : Return CDbl(objValue)
                        Case VariantType.Decimal, VariantType.Currency : Return CDec(objValue)
                        Case VariantType.Boolean : Return CBool(objValue)
                        Case VariantType.Date : Return CDate(objValue)
                        Case Else : Return objValue
                    End Select
                End Using
            Catch ex As Exception
                Debug.WriteLine("SqlField: " & ex.Message & " [" & vstrSql & "]")
                Return Nothing
            End Try
        End Function

        ''' <summary>Closes a reader or a connection; Nothing is let through.</summary>
        Public Sub EcObjClose(ByVal vobjItem As Object)
            If TypeOf vobjItem Is IDataReader Then
                DirectCast(vobjItem, IDataReader).Close()
            ElseIf TypeOf vobjItem Is IDbConnection Then
                DirectCast(vobjItem, IDbConnection).Close()
            End If
        End Sub

        ''' <summary>
        ''' The value as an SQL literal: NULL for Nothing/DBNull (and "" given as a number), text
        ''' quoted with '' inside, numbers with "." as decimal separator, Boolean as 1/0, dates as
        ''' 'yyyy-MM-dd HH:mm:ss'. VariantType.Empty takes the type from the value.
        ''' </summary>
        Public Function SqlFormatField(ByVal vobjValue As Object, Optional ByVal vintType As VariantType = VariantType.Empty) As String
            If vobjValue Is Nothing OrElse IsDBNull(vobjValue) Then Return "NULL"
            If vintType = VariantType.Empty OrElse vintType = VariantType.Object OrElse vintType = VariantType.Variant Then vintType = VarType(vobjValue)
            Select Case vintType
                Case VariantType.Boolean
                    Return If(CBool(vobjValue), "1", "0")
                Case VariantType.Byte, VariantType.Short, VariantType.Integer, VariantType.Long,
                     VariantType.Single, VariantType.Double, VariantType.Decimal, VariantType.Currency
                    If TypeOf vobjValue Is String AndAlso CStr(vobjValue).Trim().Length = 0 Then Return "NULL"
                    Select Case vintType
                        Case VariantType.Single : Return CSng(vobjValue).ToString("R", CultureInfo.InvariantCulture)
                        Case VariantType.Double : Return CDbl(vobjValue).ToString("R", CultureInfo.InvariantCulture)
                        Case VariantType.Decimal, VariantType.Currency : Return CDec(vobjValue).ToString(CultureInfo.InvariantCulture)
                        Case Else : Return CLng(vobjValue).ToString(CultureInfo.InvariantCulture)
                    End Select
                Case VariantType.Date
                    Return "'" & CDate(vobjValue).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
                Case Else
                    Return "'" & CStr(vobjValue).Replace("'", "''") & "'"
            End Select
        End Function

        Private Function NewCommand(ByVal vobjConnection As DbConnection, ByVal vstrSql As String, ByVal vobjTransaction As DbTransaction) As DbCommand
            Dim objCmd As DbCommand = vobjConnection.CreateCommand()
            objCmd.CommandText = vstrSql
            If vobjTransaction IsNot Nothing Then objCmd.Transaction = vobjTransaction
            Return objCmd
        End Function

    End Module

End Namespace

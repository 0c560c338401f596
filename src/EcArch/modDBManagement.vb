' Manages the SQL Server Compact databases behind the archives. It opens connections through the
' native provider or through OLE DB, runs queries and commands, deletes and renumbers archive
' records, and upgrades the schema of the two ECLibrary.sdf files step by step to version 2.26.
' Most data helpers share one pattern: apriConnessione opens the connection if needed and reports
' whether it was already open, the SQL passes through AdjustSQL, and the helper closes the
' connection afterwards only when it opened it itself and CanKeepOpen refuses to keep it. The
' module fields mstrError and mobjErrData are shared by all callers and hold only the latest
' result. CheckVersioni drives the upgrade chain, in which each Aggiorna step runs only on its
' exact source version and ends by writing the next version number into the Versione table.
Imports System.Data.Common
Imports System.Math
Imports Valvano
Imports Valvano.EcBase
Imports Valvano.EcSystem
Imports Valvano.EcDataObj

Namespace EcArch

''' <summary>
''' All members are Friend or Private, so only this assembly uses the module. Its two fields are
''' module-wide state, written by whichever helper ran last.
''' </summary>
Module modDBManagement

    ''' <summary>
    ''' Holds the status of the last EcForwardOnly call made by eseguiQuery. It is compared with
    ''' VALVANOMSG_ERR to decide whether to show the query error dialog, and each query overwrites
    ''' it.
    ''' </summary>
    Dim mobjErrData As Valvano.EcDataObj.eDataErr
    ''' <summary>
    ''' Receives the error text from the EcDataObj calls in apriConnessioneDB and eseguiQuery, which
    ''' is then shown in their message boxes. Nothing in this module resets it, so read it only
    ''' right after a call that reported failure.
    ''' </summary>
    Dim mstrError As String = String.Empty

    ''' <summary>
    ''' Restituisce il valore successivo ad quello massimo inserito per questo campo (codice)
    ''' </summary>
    ''' <param name="vobjTabella">Tabella in cui è contenuto il campo</param>
    ''' <param name="vintIdCampo">Indice del campo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetNextCounter(ByVal vobjTabella As clsGenericElementsTable, ByVal vintIdCampo As Integer) As Integer
        ' Looks up the column name for field index vintIdCampo in the table's metadata, then
        ' delegates to the string overload, so both overloads run the same MAX query on the same
        ' connection.
        Return GetNextCounter(vobjTabella.Name, CStr(vobjTabella.infoTabella(vintIdCampo, eDatoTabella.NomeCampo)))
    End Function

    ''' <summary>
    ''' Restituisce il valore successivo ad quello massimo inserito per questo campo (codice)
    ''' </summary>
    ''' <param name="vstrTabella">Nome tabella</param>
    ''' <param name="vstrCampo">Nome campo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetNextCounter(ByVal vstrTabella As String, ByVal vstrCampo As String) As Integer
        Dim strSQL As String

        ' The table and column names are concatenated into the SQL exactly as given, so callers
        ' must pass plain identifiers that are valid in the target database.
        strSQL = "SELECT MAX(" & vstrCampo & ") FROM " & vstrTabella

        ' SqlFieldEx always queries USConnection, whichever table is named, and opens it for the
        ' call if needed. Math.Max raises any maximum below 1 to 1, so the returned counter is
        ' never below 2. For example, a maximum of 7 gives 8, while a maximum of 0 or -3 gives 2.
        Dim nextCounter As Integer = Math.Max(checkInt(SqlFieldEx(USConnection, strSQL, 0, VariantType.Integer)), 1)
        Return nextCounter + 1
    End Function

    ''' <summary>
    ''' Funzione che apre la connessione ad un database
    ''' </summary>
    ''' <param name="vstrDBName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function apriConnessioneDB(ByVal vstrDBName As String) As DbConnection

        ' Despite the variable name, this holds only the OLE DB provider name. EcDatabase receives
        ' it together with the file name and password.
        Dim connectionString As String
        Dim objConnection As DbConnection
        ' Set when either EcDatabase call fails. It decides between showing the error dialog and
        ' returning the connection.
        Dim blnError As Boolean = False

        ' Stringa di connessione
        connectionString = "Microsoft.SQLSERVER.CE.OLEDB.4.0"

        ' Oggetto connessione 
        If UseNativeSqlCeProvider Then
            ' The provider flag picks the connection class. CanKeepOpen and AdjustSQL test the
            ' same flag, so the flag must not change while connections created here are still in
            ' use.
            objConnection = EcDataObj.NewSqlCeConnection()
        Else
            objConnection = New System.Data.OleDb.OleDbConnection()
        End If

        ' The first EcDatabase call must return 0. Only connections that may stay open get the
        ' second call, with False as last argument. If that call returns VALVANOMSG_ERR, the
        ' connection is closed and the open counts as failed.
        If EcDataObj.EcDatabase(objConnection, connectionString, vstrDBName, "", DB_PASSWORD, mstrError, True) = 0 Then

            ' A seconda che lo si voglia tenere aperto o no
            If CanKeepOpen(objConnection) Then
                If EcDataObj.EcDatabase(objConnection, connectionString, vstrDBName, "", DB_PASSWORD, mstrError, False) = VALVANOMSG_ERR Then
                    chiudiConnessione(objConnection)
                    blnError = True
                End If
            End If
        Else
            blnError = True
        End If

        If blnError Then
            ' The message lists both library folders, PathECArch and PathUSArch, next to the file
            ' name and the provider text in mstrError, so the user can see where the file was
            ' expected.
            MsgBox(ECStringFormat(My.Resources.Resources.strDbErr01, vstrDBName, mstrError) & ECStringFormat("\n\n") & ECStringFormat(My.Resources.Resources.strDbErrPaths, PathECArch, PathUSArch), MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
            ' The return value is never assigned on this path, so the function returns Nothing.
            ' Callers such as CheckVersioneEC test for Nothing to detect the failure.
            objConnection = Nothing
        Else
            apriConnessioneDB = objConnection
        End If

    End Function
    ''' <summary>
    ''' Verifica se la connessione passata può rimanere aperta
    ''' </summary>
    ''' <param name="vobjConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CanKeepOpen(ByVal vobjConnection As DbConnection) As Boolean
        ' Defaults to True. A connection must be closed after each use only when it is a SQL
        ' Server Compact connection whose data source is ECLibrary.sdf under PathUSArch. Every
        ' other connection, including Nothing, may stay open.
        Dim res As Boolean = True

        ' A Nothing connection counts as keepable. The close checks in the helpers, "Not
        ' CanKeepOpen AndAlso Not alreadyOpen", then skip the close.
        If Not vobjConnection Is Nothing Then

            If UseNativeSqlCeProvider Then

                If EcDataObj.IsSqlCeNativeConnection(vobjConnection) Then
                    ' Both paths go through AddSlash and ToLower before they are compared, so a
                    ' difference in letter case alone still counts as the same file:
                    ' "ECLIBRARY.SDF" and "eclibrary.sdf" compare equal.
                    If AddSlash(vobjConnection.DataSource).ToLower() = AddSlash(PathUSArch & "ECLibrary.sdf").ToLower() Then
                        res = False
                    End If
                End If

            Else
                ' With the native flag off, the code assumes every connection is an
                ' OleDbConnection. A connection of any other type makes DirectCast throw an
                ' InvalidCastException here.
                If DirectCast(vobjConnection, System.Data.OleDb.OleDbConnection).Provider = "Microsoft.SQLSERVER.CE.OLEDB.4.0" Then
                    If AddSlash(vobjConnection.DataSource).ToLower() = AddSlash(PathUSArch & "ECLibrary.sdf").ToLower() Then
                        res = False
                    End If
                End If
            End If


        End If

        Return res

    End Function

    ''' <summary>
    ''' Closes a connection and swallows any exception from Close. Callers can therefore call it
    ''' unconditionally, even after a failure or with Nothing, whose NullReferenceException also
    ''' lands in the empty Catch. The ByRef argument is never reassigned, so the object can be
    ''' opened again later.
    ''' </summary>
    Friend Sub chiudiConnessione(ByRef robjConnection As DbConnection)

        ' Puo' capitare che la connessione sia esplicitata come Provider:
        'nella chiusura non ci dovrebbero essere problemi

        Try
            robjConnection.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the connection unless it is already open, and reports which case occurred through
    ''' rblnAlreadyOpen. Callers pass that flag back to their closing step, so they never close a
    ''' connection that someone else opened. Returns True on success, or False after showing an
    ''' error dialog.
    ''' </summary>
    Friend Function apriConnessione(ByRef robjConnection As DbConnection, ByRef rblnAlreadyOpen As Boolean) As Boolean
        Dim lblnErr As Boolean = False
        Dim lstrErr As String = ""

        ' An already open connection returns at once with success. The True flag tells the caller
        ' that it must leave the connection open.
        If robjConnection.State = ConnectionState.Open Then
            rblnAlreadyOpen = True
            apriConnessione = True
            Exit Function
        Else
            rblnAlreadyOpen = False
        End If

        ' Only connections that may not stay open, the PathUSArch library, get the retry loop:
        ' each failed Open waits 200 ms and tries again. Other connections fail on the first
        ' exception.
        If Not CanKeepOpen(robjConnection) Then

            ' Start of the retry window. Elapsed time is measured from here, not from the last
            ' attempt.
            Dim dt0 As Date = Now

            Do
                Try
                    robjConnection.Open()
                Catch ex As Exception
                    System.Threading.Thread.Sleep(200)
                    ' Retrying stops once DateDiff in whole seconds exceeds 10, so attempts go on
                    ' for at least 11 seconds. With 200 ms pauses that is at most about 55
                    ' attempts, fewer if each Open is slow. The timeout text includes the message
                    ' of the last exception only.
                    If DateDiff(DateInterval.Second, dt0, Now()) > 10 Then
                        lstrErr = String.Format(My.Resources.Resources.strDbErrTimeout, ex.Message)
                        lblnErr = True
                        Exit Do
                    End If
                    ' Continue Do skips the Exit Do below, so only a successful Open leaves the
                    ' loop without an error.
                    Continue Do
                End Try
                Exit Do
            Loop
        Else
            Try
                robjConnection.Open()
            Catch ex As Exception
                ' Without retries the provider's own message is shown as is, without the timeout
                ' wording.
                lstrErr = ex.Message
                lblnErr = True
            End Try
        End If

        If lblnErr Then
            ' The dialog names the data source that failed to open and repeats both library
            ' folders. The function then returns False.
            MsgBox(ECStringFormat(My.Resources.Resources.strDbErr02, robjConnection.DataSource, lstrErr) & ECStringFormat("\n\n") & ECStringFormat(My.Resources.Resources.strDbErrPaths, PathECArch, PathUSArch), MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        apriConnessione = Not lblnErr

    End Function

    ''' <summary>
    ''' Runs one non-query statement and returns error text, which is empty on success. The upgrade
    ''' steps rely on this and treat any text with Length &gt; 0 as failure. If the connection
    ''' cannot be opened, the fixed non-empty text returned here is therefore treated as a failure
    ''' too.
    ''' </summary>
    Friend Function eseguiComandoSQL(ByVal vstrSql As String, ByVal vobjConnection As DbConnection) As String
        Dim lblnAlreadyOpen As Boolean = False
        Dim res As String

        If Not apriConnessione(vobjConnection, lblnAlreadyOpen) Then
            Return "eseguiComandoSQL error"
        End If

        ' EcSqlExecEx passes the SQL through AdjustSQL before execution. The 0 goes to EcSqlExec
        ' unchanged as its vlngAff argument.
        res = EcSqlExecEx(vobjConnection, vstrSql, 0)

        ' Closes only a connection this call opened itself, and only when it may not stay open. A
        ' connection that was open before the call stays open for its owner, so a sequence of
        ' calls made while the owner holds the connection open shares one session.
        If Not CanKeepOpen(vobjConnection) AndAlso Not lblnAlreadyOpen Then
            chiudiConnessione(vobjConnection)
        End If

        Return res

    End Function


    ''' <summary>
    ''' Returns an open forward-only reader, or Nothing if the connection cannot be opened. The
    ''' connection stays open while the reader is read, so every caller must finish with
    ''' chiudiDataReader and pass back the rblnAlreadyOpen flag this call sets.
    ''' </summary>
    Friend Function eseguiQuery(ByVal vstrSql As String, ByRef robjConnection As DbConnection, ByRef rblnAlreadyOpen As Boolean) As DbDataReader

        ' Nothing is the result whenever the open fails. The function's own return variable is
        ' then handed to EcForwardOnly as its first argument.
        eseguiQuery = Nothing

        If Not apriConnessione(robjConnection, rblnAlreadyOpen) Then Exit Function

        ' Aggiorno la query, se serve
        mobjErrData = EcDataObj.EcForwardOnly(eseguiQuery, AdjustSQL(vstrSql, robjConnection), robjConnection, mstrError)
        ' A failed query shows strDbErr06 with the provider text. Callers decide what to do by
        ' testing the returned reader for Nothing, not by reading mobjErrData.
        If mobjErrData = VALVANOMSG_ERR Then MsgBox(My.Resources.Resources.strDbErr06 & vbCrLf & mstrError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)

    End Function

    ''' <summary>
    ''' Counterpart of eseguiQuery. It closes the reader, ignoring Nothing and any exception from
    ''' Close, then closes the connection under the same rule as the other helpers, using the
    ''' already-open flag from eseguiQuery.
    ''' </summary>
    Friend Sub chiudiDataReader(ByRef robjReader As DbDataReader, ByRef robjConnection As DbConnection, ByVal vblnAlreadyOpen As Boolean)

        Try
            If Not robjReader Is Nothing Then robjReader.Close()

        Catch ex As Exception

        End Try

        ' When the reader came from a connection that was already open, the flag keeps that
        ' connection open here, so code that reads and writes on one connection does not lose it.
        If Not CanKeepOpen(robjConnection) AndAlso Not vblnAlreadyOpen Then chiudiConnessione(robjConnection)

    End Sub

    ''' <summary>
    ''' Shortest overload: reads column 0 as a string without a transaction.
    ''' </summary>
    Friend Function SqlFieldEx(ByVal vconData As DbConnection, _
                               ByVal vstrSql As String) As Object

        Return SqlFieldEx(vconData, vstrSql, 0, VariantType.String, Nothing)

    End Function

    ''' <summary>
    ''' Overload for a chosen column and type, without a transaction.
    ''' </summary>
    Friend Function SqlFieldEx(ByVal vconData As DbConnection, _
                               ByVal vstrSql As String, _
                               ByVal vintField As Short, _
                               ByVal vintType As VariantType) As Object

        Return SqlFieldEx(vconData, vstrSql, vintField, vintType, Nothing)

    End Function

    ''' <summary>
    ''' Reads one value of column vintField, converted to vintType, through EcDataObj.SqlField,
    ''' after AdjustSQL has rewritten the query. The connection is opened for the call if needed and
    ''' closed afterwards under the usual rule. Returns Nothing if the connection cannot be opened.
    ''' </summary>
    Friend Function SqlFieldEx(ByVal vconData As DbConnection, _
                               ByVal vstrSql As String, _
                               ByVal vintField As Short, _
                               ByVal vintType As VariantType, _
                               ByVal vobjTr As DbTransaction) As Object

        SqlFieldEx = Nothing

        Dim lblnAlreadyOpen As Boolean = False

        ' When a transaction is passed, its connection is already open, so apriConnessione returns
        ' at once and the close step below leaves the connection open.
        If Not apriConnessione(vconData, lblnAlreadyOpen) Then Exit Function

        SqlFieldEx = EcDataObj.SqlField(vconData, AdjustSQL(vstrSql, vconData), vintField, vintType, vobjTr)

        If Not CanKeepOpen(vconData) AndAlso Not lblnAlreadyOpen Then
            chiudiConnessione(vconData)
        End If

    End Function

    Friend Function EcSqlExecEx(ByRef rconDati As DbConnection, _
                                ByVal vstrSql As String, _
                                ByVal vlngAff As Integer) As String
        Return EcSqlExecEx(rconDati, vstrSql, vlngAff, Nothing)
    End Function

    ''' <summary>
    ''' Unlike the other helpers, this one neither opens nor closes the connection. Callers must
    ''' open it first, as eseguiComandoSQL and the delete and update helpers do.
    ''' </summary>
    Friend Function EcSqlExecEx(ByRef rconDati As DbConnection, _
                                ByVal vstrSql As String, _
                                ByVal vlngAff As Integer, _
                                ByVal vTrans As DbTransaction) As String

        ' Every command passes through AdjustSQL, so MOD, INT( and MID( are rewritten for SQL
        ' Server Compact before EcSqlExec runs.
        Return EcDataObj.EcSqlExec(rconDati, AdjustSQL(vstrSql, rconDati), vlngAff, vTrans)

    End Function

    ''' <summary>
    ''' Elimina il gruppo inserito come argomento, con tutti gli elementi ad esso
    ''' associati e, su tabelle esterne, i dati correlati (secondo le integrity rules)
    ''' </summary>
    ''' <param name="vintID">ID del gruppo da eliminare</param>
    ''' <returns>True se l'operazione va a buon fine.
    ''' Errori: inesistenza del gruppo passato come argomento, imposssibilità ad aprire il
    ''' recordset degli elementi da eliminare, fallimento dell'eliminazione di dati in
    ''' tabelle collegate.</returns>
    ''' <remarks></remarks>
    Friend Function eliminaGruppo(ByVal vintID As Integer, _
                                  ByVal vstrGruppiName As String, _
                                  ByVal vstrElementiName As String, _
                                  ByRef robjConnection As DbConnection) As Boolean

        ' Error text from the group delete. Its emptiness decides both whether the elements are
        ' deleted and the result.
        Dim strError As String
        Dim lblnCurrent As Boolean

        strError = String.Empty

        ' lblnCurrent records whether the connection was already open, and the close at the end
        ' depends on it. A failed open returns False with only apriConnessione's own message.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            eliminaGruppo = False
            Exit Function
        End If

        ' Elimina pagina
        strError = EcSqlExecEx(robjConnection, "delete from " & vstrGruppiName & " where pagina=" & SqlFormatField(vintID, VariantType.Empty), 1)

        ' The elements are deleted only when the group row delete returned no error. The error
        ' text from the element delete is discarded and does not change the result.
        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr08 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        Else
            ' Elimina gli elementi del gruppo
            EcSqlExecEx(robjConnection, "delete from " & vstrElementiName & " where pagina=" & SqlFormatField(vintID, VariantType.Empty), 0)
        End If

        ' Closes the connection only if this call opened it and it may not stay open.
        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        ' The result reflects only the group row delete.
        eliminaGruppo = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Elimina un elemento specificato dalla tabella indicata
    ''' </summary>
    ''' <param name="vintValoreDaEliminare">Specifica l'elemento univoco da rimuovere dalla tabella indicata.
    ''' Il valore specificato deve corrispondere ad un valore contenuto nel campo CODICE della relativa tabella.</param>
    ''' <param name="vstrNomeTabella">Nome della tabella da cui rimuovere l'elemento indicato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function eliminaElemento(ByVal vintValoreDaEliminare As Integer, _
                                    ByVal vstrNomeTabella As String, _
                                    ByRef robjConnection As DbConnection, _
                                    Optional ByVal vstrCampoCondizione As String = "") As Boolean
        ' Error text from the delete. An empty string means success.
        Dim strError As String
        Dim lblnCurrent As Boolean
        Dim strDelete As String

        strError = String.Empty

        ' Without a condition field the row is matched on CODICE, otherwise on the named column.
        ' For example, eliminaElemento(12, "DATI401", cn) builds "DELETE FROM DATI401 WHERE
        ' CODICE=" followed by 12 as formatted by SqlFormatField.
        If vstrCampoCondizione.Length = 0 Then
            strDelete = String.Format("DELETE FROM {0} WHERE CODICE={1}", vstrNomeTabella, SqlFormatField(vintValoreDaEliminare, VariantType.Integer))
        Else
            strDelete = String.Format("DELETE FROM {0} WHERE {1}={2}", vstrNomeTabella, vstrCampoCondizione, SqlFormatField(vintValoreDaEliminare, VariantType.Integer))
        End If

        ' The statement is built before the connection is opened. On a failed open nothing runs
        ' and False is returned, with only apriConnessione's own dialog shown.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            eliminaElemento = False
            Exit Function
        End If

        ' Elimina dalla tabella in oggetto
        strError = EcSqlExecEx(robjConnection, strDelete, 0)

        ' Any non-empty text from EcSqlExec counts as a failure and is shown with strDbErr09.
        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr09 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        ' True only when the delete returned no error text.
        eliminaElemento = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Elimina un elemento specificato dalla tabella indicata
    ''' </summary>
    ''' <param name="vstrValoreDaEliminare">Specifica l'elemento univoco da rimuovere dalla tabella indicata.
    ''' Il valore specificato deve corrispondere ad un valore contenuto nel campo CODICE della relativa tabella.</param>
    ''' <param name="vstrNomeTabella">Nome della tabella da cui rimuovere l'elemento indicato</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function eliminaElemento(ByVal vstrValoreDaEliminare As String, _
                                    ByVal vstrNomeTabella As String, _
                                    ByRef robjConnection As DbConnection, _
                                    Optional ByVal vstrCampoCondizione As String = "") As Boolean
        Dim strError As String
        Dim lblnCurrent As Boolean
        Dim strDelete As String

        strError = String.Empty

        ' Same matching rule as the integer overload, but the value is formatted as a string, so
        ' the comparison is against text.
        If vstrCampoCondizione.Length = 0 Then
            strDelete = String.Format("DELETE FROM {0} WHERE CODICE={1}", vstrNomeTabella, SqlFormatField(vstrValoreDaEliminare, VariantType.String))
        Else
            strDelete = String.Format("DELETE FROM {0} WHERE {1}={2}", vstrNomeTabella, vstrCampoCondizione, SqlFormatField(vstrValoreDaEliminare, VariantType.String))
        End If

        ' The connection is opened only after the statement is ready. On failure the caller gets
        ' False and no delete runs.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            eliminaElemento = False
            Exit Function
        End If

        ' Elimina dalla tabella in oggetto
        If vstrCampoCondizione.Length = 0 Then
            ' Only a delete by CODICE passes 1 as vlngAff. A delete by another column passes 0, as
            ' the integer overload always does.
            strError = EcSqlExecEx(robjConnection, strDelete, 1)
        Else
            strError = EcSqlExecEx(robjConnection, strDelete, 0)
        End If

        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr09 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        eliminaElemento = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Deletes one company row from the table named by NomeDitta, matching on its codice column.
    ''' Reports failure with strDbErr10 and returns False.
    ''' </summary>
    Friend Function eliminaDitta(ByVal vintID As Integer, ByRef robjConnection As DbConnection) As Boolean
        ' Always True here, so the delete below always runs.
        Dim blnNotSharedData As Boolean = True
        Dim strError As String = String.Empty
        Dim lblnCurrent As Boolean

        ' The connection is opened before the delete. If this call opened it, it is closed again
        ' at the end.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            eliminaDitta = False
            Exit Function
        End If

        If blnNotSharedData Then
            ' Elimina pagina
            strError = EcSqlExecEx(robjConnection, "delete from " & NomeDitta & " where codice=" & SqlFormatField(vintID, VariantType.Empty), 1)
        End If

        ' Any error text from the delete is shown and makes the function return False.
        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr10 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        eliminaDitta = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Elimina tutti i gruppi presenti nelle tabelle PAGINEX00 associati alla ditta indicata.
    ''' </summary>
    ''' <returns>True se tutte le eliminazioni riescono.
    ''' Errori: fallimento in qualunque cancellazione.</returns>
    ''' <remarks>Senza transazioni.</remarks>
    Private Function eliminaGruppiDitta(ByVal vintIDDitta As Integer, ByRef robjConnection As DbConnection) As Boolean
        ' Error text of the last per-table delete. The loop stops as soon as it is non-empty.
        Dim strError As String = String.Empty
        Dim lblnCurrent As Boolean

        Dim lblnElimSuccessful As Boolean = True

        ' Opening once around the whole loop means each eseguiComandoSQL call finds the connection
        ' already open and leaves it open between tables.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            eliminaGruppiDitta = False
            Exit Function
        End If

        Dim i As Integer
        ' Each table is named PAGINE followed by i * 100: i = 1 gives PAGINE100 and i = 34 gives
        ' PAGINE3400. Indices 18 and 29 are skipped, which leaves out PAGINE1800 and PAGINE2900.
        ' PAGINE2900, as created in the 2.11 step, has no IDMarca column.
        For i = 1 To 34
            Select Case i
                Case 18, 29

                Case Else
                    ' The company id goes into the SQL through String.Format, not SqlFormatField.
                    ' Each statement deletes the rows whose IDMarca equals it.
                    Dim strSQL As String = String.Format("DELETE FROM PAGINE{0} WHERE IDMarca = {1}", (i * 100).ToString.Trim, vintIDDitta)
                    strError = eseguiComandoSQL(strSQL, robjConnection)
                    ' The loop stops at the first failing table. No transaction wraps the loop, so
                    ' tables earlier in the order keep their deletions.
                    If strError.Length > 0 Then
                        MsgBox(My.Resources.Resources.strDbErr13 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
                        lblnElimSuccessful = False
                        Exit For
                    End If
            End Select
        Next i

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        ' True only if every table's delete returned no error text.
        eliminaGruppiDitta = lblnElimSuccessful

    End Function

    ''' <summary>
    ''' Aggiorna un record di una data tabella.
    ''' </summary>
    ''' <param name="vstrSQL">Stringa SQL di aggiornamento.</param>
    ''' <returns>True se l'operazione riesce.
    ''' Errori: apertura fallita del DB da aggiornare, fallimento nella modifica del record.</returns>
    ''' <remarks></remarks>
    Friend Function updateTabella(ByVal vstrSQL As String, ByRef robjConnection As DbConnection) As Boolean
        ' Error text from the update. Any text means failure.
        Dim strError As String = String.Empty
        Dim lblnCurrent As Boolean

        ' The caller supplies the whole UPDATE statement. It still passes through AdjustSQL inside
        ' EcSqlExecEx.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            updateTabella = False
            Exit Function
        End If

        ' vlngAff is 0 here, unlike insertTabella, which passes 1.
        strError = EcSqlExecEx(robjConnection, vstrSQL, 0)

        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr12 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        updateTabella = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Builds an INSERT from the values held in the EcDataLoad object with SqlFormatInsert, then
    ''' runs it with vlngAff 1 on the given connection, showing strDbErr11 on failure.
    ''' </summary>
    Friend Function insertTabella(ByVal vobjSqlLoad As EcDataLoad, ByVal vstrTabella As String, ByRef robjConnection As DbConnection) As Boolean

        Dim strError As String = String.Empty
        Dim strSQL As String = String.Empty
        Dim lblnCurrent As Boolean

        ' The connection is opened before the SQL is built, so a failed open returns False without
        ' calling SqlFormatInsert.
        If Not apriConnessione(robjConnection, lblnCurrent) Then
            insertTabella = False
            Exit Function
        End If

        ' Costruisce la stringa SQL
        strSQL = vobjSqlLoad.SqlFormatInsert(vstrTabella)

        ' Esegue l'aggiornamento
        strError = EcSqlExecEx(robjConnection, strSQL, 1)


        ' Failure is any non-empty text from EcSqlExec.
        If Not strError.Equals(String.Empty) Then
            MsgBox(My.Resources.Resources.strDbErr11 & vbCrLf & strError, MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
        End If

        If Not CanKeepOpen(robjConnection) AndAlso Not lblnCurrent Then
            chiudiConnessione(robjConnection)
        End If

        insertTabella = strError.Equals(String.Empty)

    End Function

    ''' <summary>
    ''' Renumbers one group's elements so their codes run consecutively from 100 * group + 1, in
    ''' ascending order of the old codes. For each changed code it also rewrites the references in
    ''' other archives. Example: group 3 with codes 301, 305 and 309 keeps 301, changes 305 to 302,
    ''' then changes 309 to 303.
    ''' </summary>
    Friend Function riordinaIDElementi(ByVal vobjArchivio As EcDitte.eArcDB, _
                                       ByVal vintGruppo As Integer) As Boolean
        Dim objRec As DbDataReader = Nothing

        ' Values
        Dim strSQL As String = String.Empty
        ' Next code to assign. It starts at 100 * vintGruppo + 1 and rises by one for every row
        ' read. Ascending order keeps each new code at or below its old one when all codes are at
        ' least that start value, so a new code never lands on a row still to be read.
        Dim intCurrId As Integer

        ' Array
        intCurrId = 100 * vintGruppo + 1
        ' A fresh Hashtable is built for each update. It maps a field index to the new value that
        ' UpdateDato writes, and the accompanying condition names a field by its index between @
        ' signs, as in @0@=305.
        Dim avoid As Hashtable
        ' Element 1 of the array from creaCodTabella is the table selector passed to
        ' creaArrayCampi and UpdateDato.
        Dim arCodTable(1) As Integer
        ' TabArchivi is indexed by 100 plus the archive value. Its element table supplies the
        ' table name and the column metadata used below.
        Dim objTable As clsGenericElementsTable = CType(CType(TabArchivi.Item(100 + vobjArchivio), clsGenericArchive).TabElementi, clsGenericElementsTable)
        Dim strFieldCodElem As String = String.Empty
        Dim strFieldCodGruppo As String = String.Empty
        Dim strTable As String = objTable.Name
        ' Field index 0 is the code column that is read, sorted and renumbered. Field index 1 is
        ' the column compared with vintGruppo to select the group's rows.
        Dim arFieldIndex(18) As Integer
        Dim blnOk As Boolean = True
        ' Old code of the current row. It is -1 until the first row is read.
        Dim intOldID As Integer = -1
        Dim blnCurrent As Boolean

        arCodTable = creaCodTabella(vobjArchivio)
        arFieldIndex = creaArrayCampi(vobjArchivio, arCodTable(1))
        strFieldCodElem = CStr(objTable.infoTabella(arFieldIndex(0), eDatoTabella.NomeCampo))
        strFieldCodGruppo = CStr(objTable.infoTabella(arFieldIndex(1), eDatoTabella.NomeCampo))

        ' Only the code column of the group's rows is selected, sorted ascending. That order is
        ' what allows renumbering in place without collisions.
        strSQL = "select " & strFieldCodElem & " from " & strTable & " where " & strFieldCodGruppo & "=" & vintGruppo & " order by " & strFieldCodElem

        ' The query always runs on USConnection. blnCurrent carries the connection's earlier open
        ' state to chiudiDataReader at the end.
        objRec = eseguiQuery(strSQL, USConnection, blnCurrent)

        ' A missing reader makes the function return False without touching any row.
        If objRec Is Nothing Then blnOk = False
        ' blnOk is part of the loop condition, so the first failed update ends the loop. With And
        ' rather than AndAlso, Read() is still called once more before the loop exits.
        While objRec IsNot Nothing AndAlso (objRec.Read() And blnOk)
            intOldID = checkInt(objRec(strFieldCodElem))
            ' A row that already holds the expected code is left alone, but the counter still
            ' advances after it.
            If intOldID <> intCurrId Then
                avoid = New Hashtable
                avoid.Add(arFieldIndex(0), intCurrId)
                ' The row is found by its old code and gets intCurrId in its code field. The
                ' references below are rewritten only if this succeeded.
                blnOk = blnOk And UpdateDato(vobjArchivio, arCodTable(1), avoid, "@" & arFieldIndex(0) & "@=" & intOldID)

                ' Se tutto ok, bisogna gestire le tabelle esterne
                If blnOk Then
                    ' Each case rewrites, in other archives, the fields that hold this element's
                    ' code, replacing the old value with the new one in the named field of the
                    ' named table.
                    Select Case vobjArchivio
                        ' Burner codes are referenced from the generator elements' field 25, which
                        ' may hold the code as a prefix of a longer text.
                        Case EcDitte.eArcDB.Bruciatori

                            ' Selects generator rows whose field 25 starts with the old code,
                            ' using MID over the first n characters, where n is the length of the
                            ' old code. AdjustSQL turns MID into SUBSTRING. Example: old code 305
                            ' gives MID(@25@,1,3) = '305'.
                            FiltraDati(EcDitte.eArcDB.Generatori, _
                                        EcDitte.eArcTable.Elementi, _
                                        EcDitte.eArcType.US, _
                                        "MID(@" & CStr(25) & "@,1," & intOldID.ToString.Trim.Length & ") = '" & intOldID.ToString.Trim & "'", _
                                        "")

                            ' The loop relies on AvanzaDato moving CurrentRecord to the next
                            ' filtered row until it becomes Nothing.
                            While Not CurrentRecord Is Nothing

                                ' String.Replace changes every occurrence of the old code text in
                                ' field 25, not only the prefix the filter matched. Example: with
                                ' 305 becoming 302, '305-A' turns into '302-A'.
                                Dim newVal As String = checkString(CurrentRecord.Item(25)).Replace(intOldID.ToString.Trim(), intCurrId.ToString.Trim())

                                avoid = New Hashtable
                                avoid.Add(25, newVal)
                                ' Each generator row is updated by its field 0 value from the
                                ' current record. Every result is folded into blnOk.
                                blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Generatori, _
                                                           EcDitte.eArcTable.Elementi, _
                                                           avoid, _
                                                           "@" & CStr(0) & "@=" & checkInt(CurrentRecord.Item(0)))
                                ' Moves to the next generator row. Without this call the loop
                                ' would not end.
                                AvanzaDato()

                            End While

                        ' Materials are referenced as 'u' plus the code. Structure details
                        ' matching the old form get fields 2 and 99 set to the new form, and panel
                        ' elements whose field 2 holds the old number get the new number. Example:
                        ' 'u305' becomes 'u302'.
                        Case EcDitte.eArcDB.Materiali

                            avoid = New Hashtable
                            avoid.Add(2, "u" & CStr(intCurrId))
                            avoid.Add(99, "u" & CStr(intCurrId))
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Strutture, _
                                                       EcDitte.eArcTable.Dettagli, _
                                                       avoid, _
                                                       "@" & CStr(2) & "@='u" & CStr(intOldID) & "'")

                            avoid = New Hashtable
                            avoid.Add(2, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Pannelli, _
                                                       EcDitte.eArcTable.Elementi, _
                                                       avoid, _
                                                       "@" & CStr(2) & "@=" & CStr(intOldID))

                        ' Insulation codes are stored as plain numbers in field 8 of the pipe
                        ' elements.
                        Case EcDitte.eArcDB.Isolanti

                            avoid = New Hashtable
                            avoid.Add(8, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Tubi, _
                                                       EcDitte.eArcTable.Elementi, _
                                                       avoid, _
                                                       "@" & CStr(8) & "@=" & CStr(intOldID))

                        ' Panels are referenced in structure details as 'up' plus the code. Field
                        ' 20 is rewritten first, then fields 2 and 99 on rows whose field 2
                        ' matches. Example: 'up305' becomes 'up302'.
                        Case EcDitte.eArcDB.Pannelli

                            avoid = New Hashtable
                            avoid.Add(20, "up" & intCurrId.ToString.Trim)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Strutture, _
                                                       EcDitte.eArcTable.Dettagli, _
                                                       avoid, _
                                                       "@" & CStr(20) & "@='up" & intOldID.ToString.Trim & "'")

                            avoid = New Hashtable
                            avoid.Add(2, "up" & intCurrId.ToString.Trim)
                            avoid.Add(99, "up" & intCurrId.ToString.Trim)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Strutture, _
                                                         EcDitte.eArcTable.Dettagli, _
                                                         avoid, _
                                                         "@" & CStr(2) & "@='up" & intOldID.ToString.Trim & "'")

                        ' A pump code is rewritten in three archives, each under its own field
                        ' index: 30 for generators, 17 for chillers and 65 for heat pumps.
                        Case EcDitte.eArcDB.Pompe

                            avoid = New Hashtable
                            avoid.Add(30, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Generatori, _
                                                       EcDitte.eArcTable.Elementi, _
                                                       avoid, _
                                                       "@" & CStr(30) & "@=" & CStr(intOldID))

                            avoid = New Hashtable
                            avoid.Add(17, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Refrigeratori, _
                                                       EcDitte.eArcTable.Elementi, _
                                                       avoid, _
                                                       "@" & CStr(17) & "@=" & CStr(intOldID))

                            avoid = New Hashtable
                            avoid.Add(65, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.PompeCalore, _
                                                       EcDitte.eArcTable.Elementi, _
                                                       avoid, _
                                                       "@" & CStr(65) & "@=" & CStr(intOldID))

                        ' For pipes the target is the panel archive's detail table, not its
                        ' element table, using field 2.
                        Case EcDitte.eArcDB.Tubi

                            avoid = New Hashtable
                            avoid.Add(2, intCurrId)
                            blnOk = blnOk And UpdateDato(EcDitte.eArcDB.Pannelli, _
                                                       EcDitte.eArcTable.Dettagli, _
                                                       avoid, _
                                                       "@" & CStr(2) & "@=" & CStr(intOldID))

                    End Select
                End If


            End If
            ' Advances for every row read, changed or not, so the assigned codes stay consecutive.
            intCurrId += 1
        End While

        ' Closes the reader and, if this call opened USConnection and it may not stay open, the
        ' connection too.
        chiudiDataReader(objRec, USConnection, blnCurrent)

        ' True only if the query ran and every update succeeded. A failed update stops further
        ' renumbering, and rows handled before it keep their new codes.
        riordinaIDElementi = blnOk

    End Function


    ''' <summary>
    ''' Opens ECLibrary.sdf under PathECArch, applies each upgrade step from its stored version up
    ''' to 2.26 in order, and returns False if the file cannot be opened or the final version is not
    ''' 2.26.
    ''' </summary>
    Friend Function CheckVersioneEC(Optional vblnShowError As Boolean = True) As Boolean
        Dim objCnn As Common.DbConnection = Nothing
        Dim strVersione As String = ""
        Dim blnRes As Boolean = True

        If UseNativeSqlCeProvider Then
            objCnn = EcDataObj.NewSqlCeConnection()
        Else
            objCnn = New System.Data.OleDb.OleDbConnection()
        End If

        ' apriConnessioneDB shows its own message and returns Nothing on failure, which leads to
        ' False below without a version message.
        objCnn = apriConnessioneDB(PathECArch & "ECLibrary.sdf")

        If Not objCnn Is Nothing Then

            ' SqlFieldEx opens the connection if needed. Unless PathECArch and PathUSArch name the
            ' same folder, CanKeepOpen lets this connection stay open across all the steps.
            strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))

            ' The checks are separate Ifs, not ElseIf, and the version is reread after each step,
            ' so a database at 2.18 passes through every step up to 2.26 in one call. A step that
            ' fails before its closing UPDATE Versione leaves the version unchanged, so the later
            ' steps are skipped and the final check reports the stop.
            If strVersione = "2.18" Then
                blnRes = AggiornaDB_2_18_to_2_19(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.19" Then
                blnRes = AggiornaDB_2_19_to_2_20(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.20" Then
                blnRes = AggiornaDB_2_20_to_2_21(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.21" Then
                blnRes = AggiornaDB_2_21_to_2_22(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.22" Then
                blnRes = AggiornaDB_2_22_to_2_23(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.23" Then
                blnRes = AggiornaDB_2_23_to_2_24(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.24" Then
                blnRes = AggiornaDB_2_24_to_2_25(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.25" Then
                blnRes = AggiornaDB_2_25_to_2_26(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If


            ' The result is False whenever the stored version is not 2.26 after the chain. The
            ' dialog, formatted from strDbErr03 with the expected and found versions, appears only
            ' when vblnShowError is True.
            If strVersione <> "2.26" Then
                If vblnShowError Then
                    MsgBox(ECStringFormat(My.Resources.Resources.strDbErr03, "2.26", strVersione) & ECStringFormat("\n\n") & ECStringFormat(My.Resources.Resources.strDbErrPaths, PathECArch, PathUSArch), MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
                End If
                blnRes = False
            End If

            ' Closes the connection used for the check through EcObjClose.
            EcDataObj.EcObjClose(objCnn)
        Else
            blnRes = False
        End If

        CheckVersioneEC = blnRes

    End Function


    ''' <summary>
    ''' Upgrades ECLibrary.sdf under PathUSArch. This file can start as far back as 2.10. Versions
    ''' 2.10 to 2.14 take one of two routes: an external migration when USLibrary.data is present,
    ''' or the in-place steps otherwise. From 2.15 on both routes share one chain to 2.26.
    ''' </summary>
    Friend Function CheckVersioneUS_SQLCE(Optional vblnShowError As Boolean = True) As Boolean
        Dim objCnn As Common.DbConnection
        Dim strVersione As String = ""
        Dim blnRes As Boolean = True
        Dim blnError As Boolean = False



        If UseNativeSqlCeProvider Then
            objCnn = EcDataObj.NewSqlCeConnection()
        Else
            objCnn = New System.Data.OleDb.OleDbConnection()
        End If


        ' Once the connection is identified as SQL Server Compact, CanKeepOpen returns False for
        ' this file, so apriConnessioneDB skips its second EcDatabase call and the connection is
        ' opened explicitly on the next line.
        objCnn = apriConnessioneDB(PathUSArch & "ECLibrary.sdf")

        ' Opened here and kept open through the checks. Each later SqlFieldEx and eseguiComandoSQL
        ' call finds it open and does not close it between steps.
        If objCnn IsNot Nothing Then apriConnessione(objCnn, blnError)

        ' Goes on only if a connection exists and the open succeeded. Otherwise the result is
        ' False without a version message.
        If Not objCnn Is Nothing AndAlso objCnn.State = ConnectionState.Open Then

            strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))

            'Controllo se il formato è accdb, in questo caso devo effettuare la migrazione dei dati
            If (strVersione = "2.10" _
                OrElse strVersione = "2.11" _
                OrElse strVersione = "2.12" _
                OrElse strVersione = "2.13" _
                OrElse strVersione = "2.14") _
                AndAlso IO.File.Exists(PathUSArch & "USLibrary.data") Then

                ' Closed before the external program starts, because that program receives the
                ' user folder as its argument. Afterwards every SqlFieldEx or eseguiComandoSQL
                ' call opens and closes the connection around its own statement.
                chiudiConnessione(objCnn)

                'Apro modulo ECUtl_Arch.exe passandogli i parametri
                Dim modulePath As String = AddSlash(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)) & "ECUtl_Arch.exe"

                ' The migration program is looked for in the folder of the executing assembly.
                If IO.File.Exists(modulePath) Then

                    Dim prc As New Process

                    prc.StartInfo.FileName = modulePath
                    ' Arguments: the mode word ACE2SQLCE_SHOWERR, then the folder in quotes. The
                    ' trailing backslash is trimmed so it cannot escape the closing quote.
                    prc.StartInfo.Arguments = "ACE2SQLCE_SHOWERR """ & PathUSArch.TrimEnd("\"c) & """"
                    prc.StartInfo.UseShellExecute = False
                    prc.StartInfo.CreateNoWindow = True
                    ' With UseShellExecute set to False the program starts directly, without a
                    ' console window and with its standard output redirected.
                    prc.StartInfo.RedirectStandardOutput = True

                    prc.Start()

                    ' Waits at most 60000 ms, one minute, for the migration.
                    prc.WaitForExit(60000)

                    ' If the program is still running after a minute it is killed. The error is
                    ' reported and blnRes cleared only when vblnShowError is True.
                    If Not prc.HasExited Then
                        If vblnShowError Then
                            MsgBox("Errore durante la migrazione dei dati da Access a SqlCE!", MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
                            blnRes = False
                        End If
                        prc.Kill()
                    End If

                Else
                    ' A missing program follows the same reporting rule. Either way the version is
                    ' reread. If no migration took place it is still between 2.10 and 2.14, which
                    ' no later step handles, so the final check fails.
                    If vblnShowError Then
                        MsgBox("File" & modulePath & " non trovato!", MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
                        blnRes = False
                    End If
                End If

                'Rileggo la versione
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))

            Else

                ' In-place route, taken when USLibrary.data is absent or the version is outside
                ' 2.10 to 2.14. Each step runs only on its exact version and the version is reread
                ' after it, so 2.10 climbs to 2.15 in one pass.
                If strVersione = "2.10" Then
                    blnRes = AggiornaDBUtenteSqlCe2_10to2_11(objCnn)
                    strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
                End If
                If strVersione = "2.11" Then
                    blnRes = AggiornaDBUtenteSqlCe2_11to2_12(objCnn)
                    strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
                End If
                If strVersione = "2.12" Then
                    blnRes = AggiornaDBUtenteSqlCe2_12to2_13(objCnn)
                    strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
                End If
                If strVersione = "2.13" Then
                    blnRes = AggiornaDBUtenteSqlCe2_13to2_14(objCnn)
                    strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
                End If
                If strVersione = "2.14" Then
                    blnRes = AggiornaDBUtenteSqlCe2_14to2_15(objCnn)
                    strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
                End If

            End If

            ' Both routes merge here. The steps up to 2.18 exist only for this library, which then
            ' joins the shared chain.
            If strVersione = "2.15" Then
                blnRes = AggiornaDBUtenteSqlCe2_15to2_16(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.16" Then
                blnRes = AggiornaDBUtenteSqlCe2_16to2_17(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.17" Then
                blnRes = AggiornaDBUtenteSqlCe2_17to2_18(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            ' From 2.18 on this library uses the same steps as the PathECArch library in
            ' CheckVersioneEC.
            If strVersione = "2.18" Then
                blnRes = AggiornaDB_2_18_to_2_19(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.19" Then
                blnRes = AggiornaDB_2_19_to_2_20(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.20" Then
                blnRes = AggiornaDB_2_20_to_2_21(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.21" Then
                blnRes = AggiornaDB_2_21_to_2_22(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.22" Then
                blnRes = AggiornaDB_2_22_to_2_23(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.23" Then
                blnRes = AggiornaDB_2_23_to_2_24(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.24" Then
                blnRes = AggiornaDB_2_24_to_2_25(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If
            If strVersione = "2.25" Then
                blnRes = AggiornaDB_2_25_to_2_26(objCnn)
                strVersione = CStr(SqlFieldEx(objCnn, "SELECT Versione FROM Versione", 0, VariantType.String))
            End If

            ' The final version alone decides the failure. The dialog uses strDbErr05 and appears
            ' only when vblnShowError is True.
            If strVersione <> "2.26" Then
                If vblnShowError Then
                    MsgBox(ECStringFormat(My.Resources.Resources.strDbErr05, "2.26", strVersione) & ECStringFormat("\n\n") & ECStringFormat(My.Resources.Resources.strDbErrPaths, PathECArch, PathUSArch), MsgBoxStyle.Exclamation, My.Resources.Resources.strMsgboxTitle)
                End If
                blnRes = False
            End If


        Else
            blnRes = False
        End If


        ' chiudiConnessione also accepts Nothing, since the exception from Close is caught there.
        chiudiConnessione(objCnn)


        CheckVersioneUS_SQLCE = blnRes

    End Function

    ''' <summary>
    ''' -1, the default, checks both libraries, 0 checks only the PathECArch library and 1 only the
    ''' PathUSArch library. The PathUSArch check runs only if the first check passed or was skipped.
    ''' </summary>
    Friend Function CheckVersioni(Optional ByVal veArcType As EcDitte.eArcType = -1, _
                                  Optional ByVal vblnShowError As Boolean = True) As Boolean

        Dim blnRes As Boolean = True

        ' With veArcType 1 this check is skipped and blnRes stays True, so only the second check
        ' decides.
        If veArcType = 0 OrElse veArcType = -1 Then

            blnRes = CheckVersioneEC(vblnShowError)

        End If

        ' A failed first check stops here, so the second library is never upgraded after the first
        ' one fails.
        If blnRes Then

            If veArcType = 1 OrElse veArcType = -1 Then

                blnRes = CheckVersioneUS_SQLCE(vblnShowError)

            End If

        End If

        Return blnRes

    End Function

    ''' <summary>
    ''' Legge tutti i campi varchar con lunghezza maggiore di 500 e ne
    ''' cambia il tipo in ntext
    ''' </summary>
    ''' <param name="vobjCnn"></param>
    ''' <remarks></remarks>
    Private Sub nvarchar2ntext(ByVal vobjCnn As DbConnection)
        Dim objRec As Common.DbDataReader = Nothing
        Dim strSql As String = ""
        Dim strErr As String = ""
        Dim strSqlUpdate As String = ""

        ' Lists nvarchar columns longer than 500 characters that have no default. PAGINE1700 is
        ' excluded by name below. Example: DATI3101.Note, created as nvarchar(3000) by the 2.12
        ' step, matches and becomes ntext.
        strSql = "SELECT TABLE_NAME, COLUMN_NAME " & _
                 "FROM INFORMATION_SCHEMA.COLUMNS " & _
                 "where DATA_TYPE = 'nvarchar' and CHARACTER_MAXIMUM_LENGTH > 500 AND COLUMN_HASDEFAULT = 0 " & _
                 "order by TABLE_NAME"

        ' EcForwardOnly is called directly, bypassing eseguiQuery, so this routine does not open
        ' the connection itself and depends on the caller's connection being open.
        If EcDataObj.EcForwardOnly(objRec, strSql, vobjCnn, strErr) <> VALVANOMSG_ERR Then
            If Not objRec Is Nothing Then
                While objRec.Read()

                    ' ToLower and Trim make the exclusion of PAGINE1700 independent of letter case
                    ' and padding.
                    If objRec("TABLE_NAME").ToString().ToLower.Trim <> "pagine1700" Then
                        ' Square brackets let table or column names that are reserved words or
                        ' contain spaces still parse.
                        strSqlUpdate = String.Format("ALTER TABLE [{0}] ALTER COLUMN [{1}] ntext", objRec("TABLE_NAME"), objRec("COLUMN_NAME"))

                        ' EcSqlExec is called directly, so neither AdjustSQL nor the open and
                        ' close handling of eseguiComandoSQL applies here.
                        strErr = EcDataObj.EcSqlExec(vobjCnn, strSqlUpdate, 0)

                        ' The reader is closed before the throw. The exception reaches the calling
                        ' step's Catch, which returns False before the version is written.
                        If strErr.Length > 0 Then
                            EcObjClose(objRec)
                            Throw New Exception(strErr)
                        End If

                    End If

                End While
            End If
        End If

        ' Also reached when the query failed and objRec is Nothing.
        EcObjClose(objRec)

    End Sub

    ''' <summary>
    ''' Rebuilds FattK in DATI2601 as a float column, then writes version 2.26. Any failing
    ''' statement throws and the step returns False.
    ''' </summary>
    Private Function AggiornaDB_2_25_to_2_26(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            ' The values go through a temporary smallint column, FattK_. The order matters: copy
            ' out, drop FattK, re-add it as float, copy back, drop the temporary. Reordering any
            ' two steps either loses the data or fails on a missing column.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] ADD FattK_ smallint", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2601] SET FattK_ = FattK", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] DROP COLUMN FattK", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] ADD FattK float DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2601] SET FattK = FattK_", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] DROP COLUMN FattK_", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Written last, so the version moves on only if every statement above succeeded.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.26'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            ' The exception text is discarded. Callers see only False and the unchanged version.
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds DpKv and PortKv to DATI1501 and writes version 2.25.
    ''' </summary>
    Private Function AggiornaDB_2_24_to_2_25(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            ' Each new column is given a default, then an UPDATE sets it to 0 on the rows that
            ' existed before the column was added.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [DpKv] float DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [DpKv] = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [PortKv] float DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [PortKv] = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.25'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


    Private Function AggiornaDB_2_23_to_2_24(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try


            ' Sets the default of Impiego in PAGINE1500 to 1 and then overwrites Impiego with 1 on
            ' every existing row, not only on NULL ones.
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE1500] ALTER COLUMN [Impiego] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE1500] SET [Impiego] = 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [Kv] float DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [Kv] = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            ' GasDiProva gets default 27, and existing rows are set to 27 as well.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [GasDiProva] integer DEFAULT 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [GasDiProva] = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.24'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDB_2_22_to_2_23(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""


        Try

            ' Unlike the other steps, this one tests only the error from its last statement. Each
            ' call overwrites strErr, so a statement that fails, for example on a column that
            ' already exists, does not stop the step, and the version still moves to 2.23.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [Tipologia] integer", vobjCnn)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1501] ADD COLUMN [Posizione] integer", vobjCnn)


            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [Tipologia] = 9", vobjCnn)
            strErr = eseguiComandoSQL("UPDATE [DATI1501] SET [Posizione] = 9", vobjCnn)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI2901] ADD COLUMN [LuogoNascita] nvarchar(200)", vobjCnn)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2901] ADD COLUMN [DataNascita] datetime", vobjCnn)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2901] ADD COLUMN [AcusticaRegione] nvarchar(255)", vobjCnn)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2901] ADD COLUMN [AcusticaIscrizione] nvarchar(255)", vobjCnn)

            strErr = eseguiComandoSQL("UPDATE [DATI2901] SET [LuogoNascita] = ''", vobjCnn)
            ' Existing rows get 1 January 1900 as DataNascita, formatted for SQL by
            ' SqlFormatField.
            strErr = eseguiComandoSQL(String.Format("UPDATE [DATI2901] SET [DataNascita] = {0}", EcDataObj.SqlFormatField(#1/1/1900#, VariantType.Date)), vobjCnn)
            strErr = eseguiComandoSQL("UPDATE [DATI2901] SET [AcusticaRegione] = ''", vobjCnn)
            strErr = eseguiComandoSQL("UPDATE [DATI2901] SET [AcusticaIscrizione] = ''", vobjCnn)


            ' Only this statement's error text is tested below.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.23'", vobjCnn)

            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDB_2_21_to_2_22(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""


        Try

            ' Widens UMDato1 to UMDato10 of PAGINE400 to nvarchar(30), one ALTER per column,
            ' before the longer unit texts below are written.
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato1 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato2 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato3 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato4 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato5 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato6 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato7 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato8 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato9 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE400 ALTER COLUMN UMDato10 nvarchar(30)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The same unit goes into a different column for each tipologia: UMDato7 for 31,
            ' UMDato4 for 33 and UMDato5 for 34. For 31 this replaces the unit set by the 2.21
            ' step.
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato7 = '(litri/h)/bar½' WHERE IDTipologia = 31", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato4 = '(litri/h)/bar½' WHERE IDTipologia = 33", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato5 = '(litri/h)/bar½' WHERE IDTipologia = 34", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.22'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDB_2_20_to_2_21(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""


        Try
            ' PAGINE3400 links to DITTE0 through IDMarca with cascading update and delete, so
            ' deleting a company row also removes its pages.
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE3400] ([Pagina] integer, [IDMarca] integer NULL, " & _
                                                    "[Serie] nvarchar(255) NULL, " & _
                                                    "[Descrizione] nvarchar(255) NULL, " & _
                                                    "[UltimoAggiornamento] nvarchar(20) NULL, [PathFileIMG] nvarchar(255) NULL, " & _
                                                    "[Scheda] nvarchar(255) NULL, " & _
                                                    "[Impiego] integer NULL, " & _
                                                    "PRIMARY KEY([Pagina]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE3400] ADD CONSTRAINT FK_Codice_IDMarca FOREIGN KEY (IDMarca) REFERENCES [DITTE0](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' DATI3401 holds the elements of a PAGINE3400 page. The key added next cascades page
            ' deletions to them.
            strErr = eseguiComandoSQL("CREATE TABLE [DATI3401] ([Codice] integer, [Pagina] integer DEFAULT 0 NULL, " & _
                                        "[Modello] nvarchar(255) NULL, " & _
                                        "[NumCircuiti] integer DEFAULT 1 NULL, " & _
                                        "[PortataAcqua] float DEFAULT 0 NULL, " & _
                                        "[CodIsol] integer DEFAULT 0 NULL, " & _
                                        "[CodMat] integer DEFAULT 0 NULL, " & _
                                        "[DescIsol] nvarchar(255) NULL, " & _
                                        "[DescMat] nvarchar(255) NULL, " & _
                                        "[Passo] integer DEFAULT 0 NULL, " & _
                                        "[LungModulo] integer DEFAULT 0 NULL, " & _
                                        "[LargModulo] integer DEFAULT 0 NULL, " & _
                                        "[Area] float DEFAULT 0 NULL, " & _
                                        "[LungCircuito] float DEFAULT 0 NULL, " & _
                                        "[ContAcquaModulo] float DEFAULT 0 NULL, " & _
                                        "[Peso] float DEFAULT 0 NULL, " & _
                                        "[Kv] float DEFAULT 0 NULL, " & _
                                        "[DpKv] float DEFAULT 0 NULL, " & _
                                        "[PortKv] float DEFAULT 0 NULL, " & _
                                        "[EditDeltaTRisc] bit DEFAULT 0, " & _
                                        "[DeltaTminRisc] float DEFAULT 0 NULL, " & _
                                        "[DeltaTmaxRisc] float DEFAULT 0 NULL, " & _
                                        "[DeltaT1Risc] float DEFAULT 0 NULL, " & _
                                        "[Resa1Risc] float DEFAULT 0 NULL, " & _
                                        "[DeltaT2Risc] float DEFAULT 0 NULL, " & _
                                        "[Resa2Risc] float DEFAULT 0 NULL, " & _
                                        "[EditDeltaTRaff] bit DEFAULT 0, " & _
                                        "[DeltaTminRaff] float DEFAULT 0 NULL, " & _
                                        "[DeltaTmaxRaff] float DEFAULT 0 NULL, " & _
                                        "[DeltaT1Raff] float DEFAULT 0 NULL, " & _
                                        "[Resa1Raff] float DEFAULT 0 NULL, " & _
                                        "[DeltaT2Raff] float DEFAULT 0 NULL, " & _
                                        "[Resa2Raff] float DEFAULT 0 NULL, " & _
                                        "[Note] ntext NULL, " & _
                                        "[Certificazione] nvarchar(255) NULL, " & _
                                        "[Prezzo] nvarchar(50) NULL, " & _
                                        "[PathFileIMG] nvarchar(255) NULL, " & _
                                        "[FuoriProduzione] smallint NULL, " & _
                                        "[Ambienti] smallint NULL, " & _
                                        "[AltroAmbiente] nvarchar(255) NULL, " & _
                                        "[Norme] nvarchar(255) NULL, " & _
                                        "[Scheda] nvarchar(255) NULL, " & _
                                        "[Costo] nvarchar(255) NULL, " & _
                                        "PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("ALTER TABLE [DATI3401] ADD CONSTRAINT FK_Pagina_Pagina " & _
                                      "FOREIGN KEY (Pagina) REFERENCES [PAGINE3400](Pagina) " & _
                                      "ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' TUBAZIONI3402.Pagina references DATI3401.Codice, not a page, so each of its rows
            ' belongs to one element and is deleted with it.
            strErr = eseguiComandoSQL("CREATE TABLE [TUBAZIONI3402] ([Pagina] int DEFAULT 0 NULL, " & _
                                                                    "[Codice] int NOT NULL, " & _
                                                                    "[IDArchTubi] int DEFAULT 0 NULL, " & _
                                                                    "PRIMARY KEY ([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("ALTER TABLE [TUBAZIONI3402] ADD CONSTRAINT [FK_Codice_Pagina] " & _
                                      "FOREIGN KEY ([Pagina]) " & _
                                      "REFERENCES [DATI3401]([Codice]) " & _
                                      "ON DELETE CASCADE ON UPDATE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Adds two real columns to DATI1101. DiamIntAttacco is then filled from the text of
            ' Attacco.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1101] ADD COLUMN [PressionePrecarica] real DEFAULT 0 NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1101] ADD COLUMN [DiamIntAttacco] real DEFAULT 0 NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Each UPDATE removes every 'M' from Attacco and compares the rest with accepted
            ' spellings, with the inch mark written as a double quote or as a single quote.
            ' Example: 1/2"M becomes 1/2", matches, and gets 16.1. Rows matching no spelling keep
            ' whatever value the new column has.
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 16.1 WHERE REPLACE([Attacco], 'M', '') = '1/2""' OR REPLACE([Attacco], 'M', '') = '1/2'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 21.7 WHERE REPLACE([Attacco], 'M', '') = '3/4""' OR REPLACE([Attacco], 'M', '') = '3/4'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 27.3 WHERE REPLACE([Attacco], 'M', '') = '1""' OR REPLACE([Attacco], 'M', '') = '1'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            ' Mixed sizes also accept the mark after the whole number, after the fraction or after
            ' both, such as 1" 1/4, 1 1/4" and 1" 1/4".
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 36.0 WHERE REPLACE([Attacco], 'M', '') = '1 1/4""' OR REPLACE([Attacco], 'M', '') = '1 1/4''' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '1"" 1/4' OR REPLACE([Attacco], 'M', '') = '1'' 1/4' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '1"" 1/4""' OR REPLACE([Attacco], 'M', '') = '1"" 1/4''' OR REPLACE([Attacco], 'M', '') = '1'' 1/4""' OR REPLACE([Attacco], 'M', '') = '1'' 1/4'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 41.9 WHERE REPLACE([Attacco], 'M', '') = '1 1/2""' OR REPLACE([Attacco], 'M', '') = '1 1/2''' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '1"" 1/2' OR REPLACE([Attacco], 'M', '') = '1'' 1/2' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '1"" 1/2""' OR REPLACE([Attacco], 'M', '') = '1"" 1/2''' OR REPLACE([Attacco], 'M', '') = '1'' 1/2""' OR REPLACE([Attacco], 'M', '') = '1'' 1/2'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 53.1 WHERE REPLACE([Attacco], 'M', '') = '2""' OR REPLACE([Attacco], 'M', '') = '2'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 68.9 WHERE REPLACE([Attacco], 'M', '') = '2 1/2""' OR REPLACE([Attacco], 'M', '') = '2 1/2''' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '2"" 1/2' OR REPLACE([Attacco], 'M', '') = '2'' 1/2' OR " & _
                                      "REPLACE([Attacco], 'M', '') = '2"" 1/2""' OR REPLACE([Attacco], 'M', '') = '2"" 1/2''' OR REPLACE([Attacco], 'M', '') = '2'' 1/2""' OR REPLACE([Attacco], 'M', '') = '2'' 1/2'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 80.9 WHERE REPLACE([Attacco], 'M', '') = '3""' OR REPLACE([Attacco], 'M', '') = '3'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            ' The largest size handled is 4. Any other text in Attacco is not converted.
            strErr = eseguiComandoSQL("UPDATE [DATI1101] SET [DiamIntAttacco] = 105.3 WHERE REPLACE([Attacco], 'M', '') = '4""' OR REPLACE([Attacco], 'M', '') = '4'''", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' For tipologie 17 and 27, Dato3 to Dato5 shift one column up to Dato4 to Dato6. The
            ' shift starts with Dato6 = Dato5 so that no value is overwritten before it has been
            ' copied, and Dato3 then gets the new label.
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato6 = Dato5 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato5 = Dato4 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato4 = Dato3 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato3 = 'Fondo scala' WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Same shift for the unit columns, again from the highest column down.
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato6 = UMDato5 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato5 = UMDato4 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato4 = UMDato3 WHERE IDTipologia = 17 OR IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The new third unit depends on the tipologia: 'bar' for 17 and '°C' for 27.
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato3 = 'bar' WHERE IDTipologia = 17", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato3 = '°C' WHERE IDTipologia = 27", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The element rows of the affected pages in DATI401 get the same top-down shift.
            strErr = eseguiComandoSQL("UPDATE DATI401 SET Dato6 = Dato5 WHERE PAGINA IN (SELECT PAGINA FROM PAGINE400 WHERE IDTipologia = 17 OR IDTipologia = 27)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE DATI401 SET Dato5 = Dato4 WHERE PAGINA IN (SELECT PAGINA FROM PAGINE400 WHERE IDTipologia = 17 OR IDTipologia = 27)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE DATI401 SET Dato4 = Dato3 WHERE PAGINA IN (SELECT PAGINA FROM PAGINE400 WHERE IDTipologia = 17 OR IDTipologia = 27)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The new third value of those elements starts empty.
            strErr = eseguiComandoSQL("UPDATE DATI401 SET Dato3 = '' WHERE PAGINA IN (SELECT PAGINA FROM PAGINE400 WHERE IDTipologia = 17 OR IDTipologia = 27)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' Tipologia 31 gets labels for Dato7 and Dato8 and a unit for Dato7. The 2.22 step
            ' later replaces that unit.
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato7 = 'Coefficiente di portata kv' WHERE IDTipologia = 31", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET UMDato7 = 'litri/h' WHERE IDTipologia = 31", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE400 SET Dato8 = 'Esponente nv' WHERE IDTipologia = 31", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The order of these remaps matters. 0→1 runs before 2→0, so rows that started at 2
            ' end at 0 and are not moved on to 1. 3→4 runs before the TipoApp rule sets 3.
            ' Example: starting values 0, 2 and 3 become 1, 0 and 4.
            strErr = eseguiComandoSQL("UPDATE PAGINE300 SET TipoISPESL = 1 WHERE TipoISPESL = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE300 SET TipoISPESL = 0 WHERE TipoISPESL = 2", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE PAGINE300 SET TipoISPESL = 4 WHERE TipoISPESL = 3", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            ' Rows whose TipoApp equals the numeric value of eTppApp_NonDefinito get 3, overriding
            ' the remaps above for those rows.
            strErr = eseguiComandoSQL(String.Format("UPDATE PAGINE300 SET TipoISPESL = 3 WHERE TipoApp = {0}", CInt(eTipoApp.eTppApp_NonDefinito).ToString), vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Written only after every remap succeeded.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.21'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDB_2_19_to_2_20(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try
            ' Adds a bit column to PAGINE1600 and a column to DATI1601, then widens Tipo and
            ' Modello of DATI1601. Each statement is checked before the next.
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE1600] ADD COLUMN CalcPerdite bit DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI1601] ADD COLUMN Misura nvarchar(250)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' ALTER COLUMN changes the type in place, keeping the existing values.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1601] ALTER COLUMN Tipo nvarchar(60)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI1601] ALTER COLUMN Modello nvarchar(250)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.20'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDB_2_18_to_2_19(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            ' For each archive listed in aeArchiviConSchemi, adds three nvarchar(100) columns to
            ' both its PAGINE table and its DATI table, named from the enum's numeric value.
            ' Example: a value of 16 gives PAGINE1600 and DATI1601.
            For i As Integer = aeArchiviConSchemi.GetLowerBound(0) To aeArchiviConSchemi.GetUpperBound(0)
                strErr = eseguiComandoSQL(String.Format("ALTER TABLE [PAGINE{0}00] ADD Schema01 nvarchar(100), Schema02 nvarchar(100), Schema03 nvarchar(100)", CInt(aeArchiviConSchemi(i)).ToString.Trim), vobjCnn)
                If strErr.Length > 0 Then Throw New Exception(strErr)

                strErr = eseguiComandoSQL(String.Format("ALTER TABLE [DATI{0}01] ADD Schema01 nvarchar(100), Schema02 nvarchar(100), Schema03 nvarchar(100)", CInt(aeArchiviConSchemi(i)).ToString.Trim), vobjCnn)
                If strErr.Length > 0 Then Throw New Exception(strErr)
            Next

            ' Reached only if every table of every listed archive was altered.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.19'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Creates two new page/element archives, each with a table of frequency values, extends some
    ''' existing tables, converts long nvarchar columns to ntext and writes version 2.18. Each
    ''' statement is checked before the next. A failure returns False with the earlier changes kept
    ''' and the version still at 2.17.
    ''' </summary>
    Private Function AggiornaDBUtenteSqlCe2_17to2_18(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            ' PAGINE3200 links to DITTE0 through IDMarca with cascading update and delete, like
            ' the other page tables.
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE3200] ([Pagina] integer, [IDMarca] integer NULL, " & _
                                                    "[Descrizione] nvarchar(255) NULL, " & _
                                                    "[UltimoAggiornamento] nvarchar(20) NULL, [PathFileIMG] nvarchar(255) NULL, " & _
                                                    "[Scheda] nvarchar(255) NULL, " & _
                                                    "[Impiego] integer NULL, " & _
                                                    "PRIMARY KEY([Pagina]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE3200] ADD CONSTRAINT FK_Codice_IDMarca FOREIGN KEY (IDMarca) REFERENCES [DITTE0](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("CREATE TABLE [DATI3201] ([Codice] integer, [Pagina] integer NULL, " & _
                                        "[Descrizione] nvarchar(255) NULL, " & _
                                        "[Tipologia] tinyint NULL, " & _
                                        "[Larghezza] float NULL, " & _
                                        "[Altezza] float null, " & _
                                        "[AreaTotale] float null, " & _
                                        "[AreaVetro] float null, " & _
                                        "[Uw] float null, " & _
                                        "[Ug] float null, " & _
                                        "[ClassePermeabilita] tinyint NULL, " & _
                                        "[EditPotFonoIsol] BIT DEFAULT 0, " & _
                                        "[Rw] float null, " & _
                                        "[RWIndiceUnico] tinyint NULL, " & _
                                        "[C] float null, " & _
                                        "[Ctr] float null, " & _
                                        "[ProvenienzaDati] tinyint null, " & _
                                        "[Note] ntext, " & _
                                        "[Certificazione] nvarchar(255) NULL, " & _
                                        "[Prezzo] nvarchar(50) NULL, " & _
                                        "[PathFileIMG] nvarchar(255) NULL, " & _
                                        "[FuoriProduzione] smallint NULL, " & _
                                        "[Ambienti] smallint NULL, " & _
                                        "[AltroAmbiente] nvarchar(255) NULL, " & _
                                        "[Norme] nvarchar(255) NULL, " & _
                                        "[Scheda] nvarchar(255) NULL, " & _
                                        "[Costo] nvarchar(255) NULL, " & _
                                        "PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' The DATI3201 columns beyond the CREATE are added one statement each, so a failure
            ' names the exact column that stopped the step.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN CalcoloSempl bit", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntA float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntB float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntC float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntD float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntE float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntF float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioIntG float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumDivOrizTelaioInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumDivVertTelaioInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN AreaVetroInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN PerimVetroInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstA float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstB float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstC float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstD float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstE float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstF float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessTelaioEstG float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumDivOrizTelaioEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumDivVertTelaioEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN AreaVetroEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN PerimVetroEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN Sopraluce bit", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN HSopraluce float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UfInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumVetriInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro1Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro2Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro3Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro1Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro2Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro3Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN ResIntVetri12Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN ResIntVetri23Int float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UdistInt float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UfEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN NumVetriEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro1Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro2Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN SpessVetro3Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro1Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro2Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN LambdaVetro3Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN ResIntVetri12Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN ResIntVetri23Est float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UdistEst float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN ResIntTelai float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UgNota bit", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN UwNota bit", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD COLUMN HFinestra float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Links each DATI3201 element to its PAGINE3200 page, so page deletions cascade to the
            ' elements.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI3201] ADD CONSTRAINT FK_Pagina_Pagina " & _
                                      "FOREIGN KEY (Pagina) REFERENCES [PAGINE3200](Pagina) " & _
                                      "ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' One real column for each value from 100 to 3150, sixteen in all. Each name is in
            ' brackets because it begins with a digit.
            strErr = eseguiComandoSQL("CREATE TABLE [FREQUENZE3202] ([Codice] int NOT NULL, " & _
                                                                    "[Pagina] int DEFAULT 0 NULL, " & _
                                                                    "[100] real DEFAULT 0 NULL, " & _
                                                                    "[125] real DEFAULT 0 NULL, " & _
                                                                    "[160] real DEFAULT 0 NULL, " & _
                                                                    "[200] real DEFAULT 0 NULL, " & _
                                                                    "[250] real DEFAULT 0 NULL, " & _
                                                                    "[315] real DEFAULT 0 NULL, " & _
                                                                    "[400] real DEFAULT 0 NULL, " & _
                                                                    "[500] real DEFAULT 0 NULL, " & _
                                                                    "[630] real DEFAULT 0 NULL, " & _
                                                                    "[800] real DEFAULT 0 NULL, " & _
                                                                    "[1000] real DEFAULT 0 NULL, " & _
                                                                    "[1250] real DEFAULT 0 NULL, " & _
                                                                    "[1600] real DEFAULT 0 NULL, " & _
                                                                    "[2000] real DEFAULT 0 NULL, " & _
                                                                    "[2500] real DEFAULT 0 NULL, " & _
                                                                    "[3150] real DEFAULT 0 NULL, " & _
                                                                    "PRIMARY KEY ([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' As with TUBAZIONI3402, Pagina references the element table's Codice, so these rows
            ' belong to one DATI3201 element.
            strErr = eseguiComandoSQL("ALTER TABLE [FREQUENZE3202] ADD CONSTRAINT [FK_Codice_Pagina] " & _
                                      "FOREIGN KEY ([Pagina]) " & _
                                      "REFERENCES [DATI3201]([Codice]) " & _
                                      "ON DELETE CASCADE ON UPDATE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' PAGINE3300, DATI3301 and FREQUENZE3302 repeat the same three-level layout and the
            ' same cascading keys.
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE3300] ([Pagina] integer, [IDMarca] integer NULL, " & _
                                                    "[Descrizione] nvarchar(255) NULL, " & _
                                                    "[UltimoAggiornamento] nvarchar(20) NULL, [PathFileIMG] nvarchar(255) NULL, " & _
                                                    "[Scheda] nvarchar(255) NULL, " & _
                                                    "[Impiego] integer NULL, " & _
                                                    "PRIMARY KEY([Pagina]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE3300] ADD CONSTRAINT FK_Codice_IDMarca FOREIGN KEY (IDMarca) REFERENCES [DITTE0](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("CREATE TABLE [DATI3301] ([Codice] integer, [Pagina] integer NULL, " & _
                                        "[Descrizione] nvarchar(255) NULL, " & _
                                        "[Larghezza] float NULL, " & _
                                        "[Altezza] float null, " & _
                                        "[Area] float null, " & _
                                        "[EditDnew] BIT DEFAULT 0, " & _
                                        "[Dnew] float null, " & _
                                        "[DnewIndiceUnico] tinyint NULL, " & _
                                        "[ProvenienzaDati] tinyint null, " & _
                                        "[Note] ntext, " & _
                                        "[Certificazione] nvarchar(255) NULL, " & _
                                        "[Prezzo] nvarchar(50) NULL, " & _
                                        "[PathFileIMG] nvarchar(255) NULL, " & _
                                        "[FuoriProduzione] smallint NULL, " & _
                                        "[Ambienti] smallint NULL, " & _
                                        "[AltroAmbiente] nvarchar(255) NULL, " & _
                                        "[Norme] nvarchar(255) NULL, " & _
                                        "[Scheda] nvarchar(255) NULL, " & _
                                        "[Costo] nvarchar(255) NULL, " & _
                                        "PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("ALTER TABLE [DATI3301] ADD CONSTRAINT FK_Pagina_Pagina " & _
                                      "FOREIGN KEY (Pagina) REFERENCES [PAGINE3300](Pagina) " & _
                                      "ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("CREATE TABLE [FREQUENZE3302] ([Codice] int NOT NULL, " & _
                                                                    "[Pagina] int DEFAULT 0 NULL, " & _
                                                                    "[100] real DEFAULT 0 NULL, " & _
                                                                    "[125] real DEFAULT 0 NULL, " & _
                                                                    "[160] real DEFAULT 0 NULL, " & _
                                                                    "[200] real DEFAULT 0 NULL, " & _
                                                                    "[250] real DEFAULT 0 NULL, " & _
                                                                    "[315] real DEFAULT 0 NULL, " & _
                                                                    "[400] real DEFAULT 0 NULL, " & _
                                                                    "[500] real DEFAULT 0 NULL, " & _
                                                                    "[630] real DEFAULT 0 NULL, " & _
                                                                    "[800] real DEFAULT 0 NULL, " & _
                                                                    "[1000] real DEFAULT 0 NULL, " & _
                                                                    "[1250] real DEFAULT 0 NULL, " & _
                                                                    "[1600] real DEFAULT 0 NULL, " & _
                                                                    "[2000] real DEFAULT 0 NULL, " & _
                                                                    "[2500] real DEFAULT 0 NULL, " & _
                                                                    "[3150] real DEFAULT 0 NULL, " & _
                                                                    "PRIMARY KEY ([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [FREQUENZE3302] ADD CONSTRAINT [FK_Codice_Pagina] " & _
                                      "FOREIGN KEY ([Pagina]) " & _
                                      "REFERENCES [DATI3301]([Codice]) " & _
                                      "ON DELETE CASCADE ON UPDATE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Extends tables that already exist: DATI601, DATI2601 and PAGINE1700.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI601] ADD COLUMN Motore int", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI601] ADD COLUMN NPSHR float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] ADD COLUMN TempIntervento float", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE1700] ADD COLUMN Norme nvarchar(250)", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Runs after all the new tables exist, so they are scanned too. It throws on failure,
            ' and the Catch then returns False before the version is written.
            nvarchar2ntext(vobjCnn)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.18'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Adds three columns to PAGINE2900, which the 2.11 step created, and writes version 2.17.
    ''' </summary>
    Private Function AggiornaDBUtenteSqlCe2_16to2_17(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2900] ADD COLUMN [AbilImpiantiLettere] INTEGER", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2900] ADD COLUMN [NormaUNICertifQualita] NTEXT", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2900] ADD COLUMN [UlterioriAbilitazioni] NTEXT", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.17'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDBUtenteSqlCe2_15to2_16(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""
        Dim objRec As Common.DbDataReader
        Dim blnCurrent As Boolean

        Try

            ' Applicazione is derived per page from PAGINE2300.Sottocategoria: 1 when that is 2,
            ' otherwise 0, written to every DATI2301 row of the page. Example: a page with
            ' Sottocategoria 2 sets Applicazione = 1 on all its elements.
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ADD COLUMN [Applicazione] INTEGER DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            'Copio il dato nella nuova variabile
            blnCurrent = False
            ' The reader and the per-page updates both use vobjCnn. blnCurrent tells
            ' chiudiDataReader whether this call opened it.
            objRec = eseguiQuery("SELECT Pagina, Sottocategoria FROM PAGINE2300", vobjCnn, blnCurrent)
            If Not objRec Is Nothing Then

                While objRec.Read()
                    strErr = eseguiComandoSQL(String.Format("UPDATE DATI2301 SET Applicazione = {0} WHERE Pagina = {1}", _
                                CInt(IIf(checkByte(objRec("Sottocategoria")) = 2, 1, 0)), objRec("Pagina")), vobjCnn)
                    If strErr.Length > 0 Then
                        ' The reader is closed before the throw, and the Catch returns False.
                        chiudiDataReader(objRec, vobjCnn, blnCurrent)
                        Throw New Exception(strErr)
                    End If
                End While
            End If
            ' Also reached when no reader was returned. chiudiDataReader then skips the reader and
            ' applies only the connection rule.
            chiudiDataReader(objRec, vobjCnn, blnCurrent)

            ' e se i dati fossero già stati inseriti?!?
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ADD COLUMN [EditPotFonoIsol] BIT DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ADD COLUMN [EditIsolCalpestio] BIT DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Both new bit columns are set to 0 on all existing rows.
            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [EditPotFonoIsol] = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [EditIsolCalpestio] = 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' DATI3101, created by the 2.12 step, gets a series of nullable columns, one ALTER per
            ' column.
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN EditPdes bit NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Pdes float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN DC_a float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN DC_b float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN DC_c float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN DC_d float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Cop_a float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Cop_b float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Cop_c float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Cop_d float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Copp_a float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Copp_b float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Copp_c float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN Copp_d float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN EditCrFCop bit NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN CR_a float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN CR_b float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN CR_c float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN CR_d float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN fCOP_a float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN fCOP_b float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN fCOP_c float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN fCOP_d float NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI3101 ADD COLUMN TipoCalcCC tinyint NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Descrizione02 follows Descrizione01, which the 2.13 step added to IMMAGINI2203.
            strErr = eseguiComandoSQL("ALTER TABLE IMMAGINI2203 ADD COLUMN Descrizione02 nvarchar(255) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.16'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
    Private Function AggiornaDBUtenteSqlCe2_14to2_15(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            ' This step changes no schema. It only moves the version number to 2.15.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.15'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Fills the Combustibile bit mask and the main fuel CombustMain in PAGINE200 and PAGINE300
    ''' from the free text in strTipoCombustibile. The flags are combined with Or, so the
    ''' COMBUSTIBILE_*_BIT flags must be distinct bits. Exceptions from a failed update reach the
    ''' caller's Catch.
    ''' </summary>
    Private Sub UpdateCombustibili2_11to2_12(ByVal vobjCnn As DbConnection)

        Dim objRec As Common.DbDataReader = Nothing
        Dim combCod As Integer
        Dim combText As String
        Dim strErr As String = ""
        Dim combustCod As Integer

        Dim strSql As String
        Dim blnCurrent As Boolean = False
        'corregge tipi combustibile su tabella pagine200 caldaia
        strSql = "SELECT Pagina, strTipoCombustibile FROM PAGINE200"

        ' First pass, over PAGINE200: both the mask and the main fuel come from the text. The
        ' PAGINE300 pass starts only after this reader is closed.
        objRec = eseguiQuery(strSql, vobjCnn, blnCurrent)

        If Not objRec Is Nothing Then

            While objRec.Read()

                combText = checkString(objRec("strTipoCombustibile"))
                ' The mask is rebuilt from zero for each row, so earlier Combustibile values play
                ' no part.
                combCod = 0
                ' Matching is by substring on lower-case text, so "Metano / GPL" sets both flags.
                ' "gas" counts as methane only as the whole text or when followed by a space or
                ' hyphen, so "gasolio" sets only COMBUSTIBILE_GASOLIO_BIT.
                If (combText.ToLower.Contains("metano") OrElse combText.ToLower = "gas" OrElse combText.ToLower.Contains("gas ") OrElse combText.ToLower.Contains("gas-")) Then
                    combCod = combCod Or COMBUSTIBILE_METANO_BIT
                End If
                '
                If (combText.ToLower.Contains("propano") OrElse combText.ToLower.Contains("aria propanata")) Then
                    combCod = combCod Or COMBUSTIBILE_PROPANO_BIT
                End If

                If combText.ToLower.Contains("butano") Then
                    combCod = combCod Or COMBUSTIBILE_BUTANO_BIT
                End If

                If combText.ToLower.Contains("gasolio") Then
                    combCod = combCod Or COMBUSTIBILE_GASOLIO_BIT
                End If
                ' 'g.p.l' catches the dotted spelling, with or without a final dot.
                If (combText.ToLower.Contains("gpl") OrElse combText.ToLower.Contains("g.p.l")) Then
                    combCod = combCod Or COMBUSTIBILE_GPL_BIT
                End If

                If combText.ToLower.Contains("legna") Then
                    combCod = combCod Or COMBUSTIBILE_LEGNAME_BIT
                End If

                ' Three spellings all set the same COMBUSTIBILE_OLIO_BIT flag.
                If (combText.ToLower.Contains("olio combustibile") _
                    OrElse combText.ToLower.Contains("nafta") _
                    OrElse combText.ToLower.Contains("emulsione")) Then
                    combCod = combCod Or COMBUSTIBILE_OLIO_BIT
                End If

                If combText.ToLower.Contains("pellet") Then
                    combCod = combCod Or COMBUSTIBILE_PELLET_BIT
                End If

                If combText.ToLower.Contains("carbone") Then
                    combCod = combCod Or COMBUSTIBILE_CARBONE_BIT
                End If

                If combText.ToLower.Contains("biodiesel") Then
                    combCod = combCod Or COMBUSTIBILE_BIODIESEL_BIT
                End If

                ' Any text containing "vari", such as "varie", adds COMBUSTIBILE_ALTRO_BIT.
                If combText.ToLower.Contains("vari") Then
                    combCod = combCod Or COMBUSTIBILE_ALTRO_BIT
                End If

                ' Text naming no recognised fuel, including empty text, is stored as COMBUSTIBILE_ALTRO_BIT.
                If combCod = 0 Then
                    combCod = COMBUSTIBILE_ALTRO_BIT
                End If

                'partendo dal codice combustibile determino il codice combustibile principale 
                If (combCod And COMBUSTIBILE_METANO_BIT) <> 0 Then
                    ' The main fuel is the first flag set in this fixed order: METANO, GASOLIO,
                    ' GPL, OLIO, BIODIESEL, PELLET, LEGNAME, CARBONE, PROPANO, BUTANO, otherwise
                    ' ALTRO. Example: 'Metano / Gasolio' sets both flags, and the main fuel is
                    ' METANO.
                    combustCod = COMBUSTIBILE_METANO_BIT
                ElseIf (combCod And COMBUSTIBILE_GASOLIO_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_GASOLIO_BIT
                ElseIf (combCod And COMBUSTIBILE_GPL_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_GPL_BIT
                ElseIf (combCod And COMBUSTIBILE_OLIO_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_OLIO_BIT
                ElseIf (combCod And COMBUSTIBILE_BIODIESEL_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_BIODIESEL_BIT
                ElseIf (combCod And COMBUSTIBILE_PELLET_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_PELLET_BIT
                ElseIf (combCod And COMBUSTIBILE_LEGNAME_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_LEGNAME_BIT
                ElseIf (combCod And COMBUSTIBILE_CARBONE_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_CARBONE_BIT
                ElseIf (combCod And COMBUSTIBILE_PROPANO_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_PROPANO_BIT
                ElseIf (combCod And COMBUSTIBILE_BUTANO_BIT) <> 0 Then
                    combustCod = COMBUSTIBILE_BUTANO_BIT
                Else
                    ' Reached only when the mask holds nothing but COMBUSTIBILE_ALTRO_BIT, since
                    ' every other flag appears in the chain above.
                    combustCod = COMBUSTIBILE_ALTRO_BIT
                End If

                ' Pagina comes from the current reader row, so each update touches only the page
                ' just read.
                strErr = eseguiComandoSQL( _
                    String.Format("UPDATE PAGINE200 SET Combustibile = {0}, CombustMain = {1} WHERE Pagina = {2}", _
                                  SqlFormatField(combCod, VariantType.Integer), SqlFormatField(combustCod, VariantType.Integer), SqlFormatField(objRec("Pagina"), VariantType.Integer)), vobjCnn)
                If strErr.Length > 0 Then
                    chiudiDataReader(objRec, vobjCnn, blnCurrent)
                    Throw New Exception(strErr)
                End If

            End While

        End If

        ' The PAGINE200 reader is closed before the PAGINE300 query reuses objRec and blnCurrent.
        chiudiDataReader(objRec, vobjCnn, blnCurrent)

        'corregge tipi combustibile su tabella pagine300 boiler
        strSql = "SELECT Pagina, TipoCombRif, strTipoCombustibile FROM PAGINE300"


        ' This call overwrites blnCurrent with the connection's state for the second reader.
        objRec = eseguiQuery(strSql, vobjCnn, blnCurrent)

        If Not objRec Is Nothing Then

            While objRec.Read()

                ' TipoCombRif is read first because it sets the starting mask and the main fuel in
                ' the Select below.
                combustCod = checkInt(objRec("TipoCombRif"))
                combText = checkString(objRec("strTipoCombustibile"))

                combCod = 0
                ' For PAGINE300 the main fuel comes from the numeric TipoCombRif, not from the
                ' text, which only adds flags to the mask. Codes 0 to 5 set both values. Code 6
                ' sets only the main fuel, to COMBUSTIBILE_ALTRO_BIT. Any other TipoCombRif is written to
                ' CombustMain unchanged.
                Select Case combustCod
                    Case 0
                        combCod = COMBUSTIBILE_CARBONE_BIT
                        combustCod = COMBUSTIBILE_CARBONE_BIT
                    Case 1 : combCod = COMBUSTIBILE_GASOLIO_BIT : combustCod = COMBUSTIBILE_GASOLIO_BIT
                    Case 2 : combCod = COMBUSTIBILE_GPL_BIT : combustCod = COMBUSTIBILE_GPL_BIT
                    Case 3 : combCod = COMBUSTIBILE_LEGNAME_BIT : combustCod = COMBUSTIBILE_LEGNAME_BIT
                    Case 4 : combCod = COMBUSTIBILE_METANO_BIT : combustCod = COMBUSTIBILE_METANO_BIT
                    Case 5 : combCod = COMBUSTIBILE_OLIO_BIT : combustCod = COMBUSTIBILE_OLIO_BIT
                    Case 6 : combustCod = COMBUSTIBILE_ALTRO_BIT
                End Select
                ' Same text rules as for PAGINE200, but without the 'vari' rule. Here the text
                ' only adds flags and never changes the main fuel.
                If (combText.ToLower.Contains("metano") OrElse combText.ToLower = "gas" OrElse combText.ToLower.Contains("gas ") OrElse combText.ToLower.Contains("gas-")) Then
                    combCod = combCod Or COMBUSTIBILE_METANO_BIT
                End If
                '
                If (combText.ToLower.Contains("propano") OrElse combText.ToLower.Contains("aria propanata")) Then
                    combCod = combCod Or COMBUSTIBILE_PROPANO_BIT
                End If

                If combText.ToLower.Contains("butano") Then
                    combCod = combCod Or COMBUSTIBILE_BUTANO_BIT
                End If

                If combText.ToLower.Contains("gasolio") Then
                    combCod = combCod Or COMBUSTIBILE_GASOLIO_BIT
                End If
                If (combText.ToLower.Contains("gpl") OrElse combText.ToLower.Contains("g.p.l")) Then
                    combCod = combCod Or COMBUSTIBILE_GPL_BIT
                End If

                If combText.ToLower.Contains("legna") Then
                    combCod = combCod Or COMBUSTIBILE_LEGNAME_BIT
                End If

                If (combText.ToLower.Contains("olio combustibile") _
                    OrElse combText.ToLower.Contains("nafta") _
                    OrElse combText.ToLower.Contains("emulsione")) Then
                    combCod = combCod Or COMBUSTIBILE_OLIO_BIT
                End If

                If combText.ToLower.Contains("pellet") Then
                    combCod = combCod Or COMBUSTIBILE_PELLET_BIT
                End If

                If combText.ToLower.Contains("carbone") Then
                    combCod = combCod Or COMBUSTIBILE_CARBONE_BIT
                End If

                If combText.ToLower.Contains("biodiesel") Then
                    combCod = combCod Or COMBUSTIBILE_BIODIESEL_BIT
                End If

                ' Code 6, or any code outside 0 to 6, with no recognised text ends here with only
                ' COMBUSTIBILE_ALTRO_BIT in the mask.
                If combCod = 0 Then
                    combCod = COMBUSTIBILE_ALTRO_BIT
                End If

                strErr = eseguiComandoSQL( _
                    String.Format("UPDATE PAGINE300 SET Combustibile = {0}, CombustMain = {1} WHERE Pagina = {2}", _
                                  SqlFormatField(combCod, VariantType.Integer), SqlFormatField(combustCod, VariantType.Integer), SqlFormatField(objRec("Pagina"), VariantType.Integer)), vobjCnn)
                If strErr.Length > 0 Then
                    chiudiDataReader(objRec, vobjCnn, blnCurrent)
                    Throw New Exception(strErr)
                End If

            End While

        End If

        ' Also runs when the second query returned no reader.
        chiudiDataReader(objRec, vobjCnn, blnCurrent)

    End Sub


    Private Function AggiornaDBUtenteSqlCe2_13to2_14(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""


        Try

            ' Adds two nullable columns to PAGINE2900 and one to DATI2901, then writes version
            ' 2.14.
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE2900 ADD COLUMN LuogoIscrAlboArtigiani nvarchar(200) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE2900 ADD COLUMN NumIscrAlboArtigiani nvarchar(100) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI2901 ADD COLUMN TelefonoCell nvarchar(50) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.14'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDBUtenteSqlCe2_12to2_13(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try
            ' Adds nullable columns to PAGINE2900, DATI2901 and IMMAGINI2203, checking each
            ' statement before the next.
            strErr = eseguiComandoSQL("ALTER TABLE PAGINE2900 ADD COLUMN TipoDittaAltro nvarchar(100) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE DATI2901 ADD COLUMN TipoAlbo integer NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE DATI2901 ADD COLUMN CodiceFiscale nvarchar(20) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Descrizione01 is later followed by Descrizione02 in the 2.16 step.
            strErr = eseguiComandoSQL("ALTER TABLE IMMAGINI2203 ADD COLUMN Descrizione01 nvarchar(255) NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.13'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Function AggiornaDBUtenteSqlCe2_11to2_12(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try
            ' Runs first. Like UpdateCombustibili it reports failure by throwing, and the Catch
            ' below turns that into False.
            UpdateImpieghiPompe2_11to2_12(vobjCnn)

            ' PAGINE3100 and DATI3101 follow the page/element pattern with cascading keys.
            ' CONDRIF3102 then hangs off DATI3101.Codice.
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE3100] ([Pagina] integer, [IDMarca] integer NULL, " & _
                                                                 "[Serie] nvarchar(255) NULL, " & _
                                                                 "[Servizio] integer NULL, " & _
                                                                 "[TipoPompa] integer NULL, " & _
                                                                 "[ModoFunz] integer NULL, " & _
                                                                 "[Combustibile] integer NULL, " & _
                                                                 "[TipoSorgenteFredda] integer NULL, " & _
                                                                 "[TipoSorgenteCalda] integer NULL, " & _
                                                                 "[UltimoAggiornamento] nvarchar(20) NULL, " & _
                                                                 "[PathFileIMG] nvarchar(255) NULL, " & _
                                                                 "[Scheda] nvarchar(255) NULL, " & _
                                                                 "[Impiego] integer NULL, " & _
                                                                 "[NoteCombustibili] nvarchar(50) NULL, " & _
                                                                 "[CombustMain] integer NULL, " & _
                                                                 "PRIMARY KEY([Pagina]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE3100] ADD CONSTRAINT FK_Codice_IDMarca FOREIGN KEY (IDMarca) REFERENCES [DITTE0](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' DATI3101 is created with Note as nvarchar(3000). The 2.18 step converts such long
            ' nvarchar columns to ntext.
            strErr = eseguiComandoSQL("CREATE TABLE [DATI3101] ([Codice] integer, [Pagina] integer NULL, " & _
                                        "[Modello] nvarchar(255) NULL, " & _
                                        "[TempCutOffMinFredda] float NULL, " & _
                                        "[TempCutOffMaxFredda] float NULL, " & _
                                        "[TempCutOffMinCalda] float NULL, " & _
                                        "[TempCutOffMaxCalda] float NULL, " & _
                                        "[COP] float NULL, " & _
                                        "[GUE] float NULL, " & _
                                        "[Pu] float NULL, " & _
                                        "[EER] float NULL, " & _
                                        "[PotFrig] float NULL, " & _
                                        "[PotElettrAuxRisc] float NULL, " & _
                                        "[PotElettrAuxRaffr] float NULL, " & _
                                        "[Fmin] float NULL, " & _
                                        "[CdElettr] float NULL, " & _
                                        "[CcElettr] float NULL, " & _
                                        "[CdNonElettr] float NULL, " & _
                                        "[Note] nvarchar(3000), " & _
                                        "[Certificazione] nvarchar(255) NULL, " & _
                                        "[Prezzo] nvarchar(50) NULL, " & _
                                        "[PathFileIMG] nvarchar(255) NULL, " & _
                                        "[FuoriProduzione] smallint NULL, " & _
                                        "[Ambienti] smallint NULL, " & _
                                        "[AltroAmbiente] nvarchar(255) NULL, " & _
                                        "[Norme] nvarchar(255) NULL, " & _
                                        "[Scheda] nvarchar(255) NULL, " & _
                                        "[Costo] nvarchar(255) NULL, " & _
                                        "[EditFattCorr] bit NULL, " & _
                                        "[FattCorr00] float NULL, " & _
                                        "[FattCorr01] float NULL, " & _
                                        "[FattCorr02] float NULL, " & _
                                        "[FattCorr03] float NULL, " & _
                                        "[FattCorr04] float NULL, " & _
                                        "[FattCorr05] float NULL, " & _
                                        "[FattCorr06] float NULL, " & _
                                        "[FattCorr07] float NULL, " & _
                                        "[FattCorr08] float NULL, " & _
                                        "[FattCorr09] float NULL, " & _
                                        "[FattCorr10] float NULL, " & _
                                        "[EditAllFattCorr] bit NULL, " & _
                                        "[FattCrMin] float NULL, " & _
                                        "[EditFattCrMin] bit NULL, " & _
                                        "[PrestEER100] float NULL, " & _
                                        "[PrestEER75] float NULL, " & _
                                        "[PrestEER50] float NULL, " & _
                                        "[PrestEER25] float NULL, " & _
                                        "[PrestEER20] float NULL, " & _
                                        "[PrestEER15] float NULL, " & _
                                        "[PrestEER10] float NULL, " & _
                                        "[PrestEER5] float NULL, " & _
                                        "[PrestEER2] float NULL, " & _
                                        "[PrestEER1] float NULL, " & _
                                        "[EditPrestEER20] bit NULL, " & _
                                        "[EditPrestEER15] bit NULL, " & _
                                        "[EditPrestEER10] bit NULL, " & _
                                        "[EditPrestEER5] bit NULL, " & _
                                        "[EditPrestEER2] bit NULL, " & _
                                        "[EditPrestEER1] bit NULL, " & _
                                        "[MetodoCalcolo] tinyint NULL, " & _
                                        "[TempSorgFredda] float NULL, " & _
                                        "[TempSorgCalda] float NULL, " & _
                                        "[SCOP_average] float null, " & _
                                        "[SCOP_warmer] float null, " & _
                                        "[SCOP_colder] float null, " & _
                                        "[SEER] float null, " & _
                                        "[CodPompa] integer null, " & _
                                        "[Kv] float null, " & _
                                        "[DpKv] float null, " & _
                                        "[PortKv] float null, " & _
                                        "[TempGeneratore] float null, " & _
                                        "PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("ALTER TABLE [DATI3101] ADD CONSTRAINT FK_Pagina_Pagina " & _
                                      "FOREIGN KEY (Pagina) REFERENCES [PAGINE3100](Pagina) " & _
                                      "ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' CONDRIF3102.Pagina references DATI3101.Codice, so each of its rows belongs to one
            ' element.
            strErr = eseguiComandoSQL("CREATE TABLE [CONDRIF3102] ([Codice] integer, [Pagina] integer NULL, " & _
                                       "[Pu] float NULL, " & _
                                       "[COP_GUE] float NULL, " & _
                                       "[TempSorgFredda] float NULL, " & _
                                       "[TempSorgCalda] float NULL, " & _
                                       "PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("ALTER TABLE [CONDRIF3102] ADD CONSTRAINT FK_Codice_Pagina FOREIGN KEY (Pagina) REFERENCES [DATI3101](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            ' The four fuel columns must exist before UpdateCombustibili fills them, so they are
            ' added first with default 0.
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE200] ADD COLUMN [Combustibile] INTEGER DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE200] ADD COLUMN [CombustMain] INTEGER DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE300] ADD COLUMN [Combustibile] INTEGER DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE300] ADD COLUMN [CombustMain] INTEGER DEFAULT 0", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' Fills Combustibile and CombustMain in PAGINE200 and PAGINE300 from the existing text
            ' and codes. It throws on the first failed update.
            UpdateCombustibili2_11to2_12(vobjCnn)

            ' Only after the fuel conversion has completed does the version move to 2.12.
            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.12'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Sets defaults for nullable columns, adds the DITTE0 row with code -1 through
    ''' CheckDittaFittizia, fills PAGINE2000.Impiego, creates the PAGINE2900 and PAGINE3000 families
    ''' of tables and writes version 2.11.
    ''' </summary>
    Private Function AggiornaDBUtenteSqlCe2_10to2_11(ByVal vobjCnn As DbConnection) As Boolean
        Dim strErr As String = ""

        Try

            'sistema campi che possono essere null
            strErr = eseguiComandoSQL("ALTER TABLE [DETTAGLI1602] ALTER COLUMN [Quantita] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DETTAGLI1602] SET [Quantita] = 1 WHERE [Quantita] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2300] ALTER COLUMN [Tipo] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE2300] SET [Tipo] = 1 WHERE [Tipo] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2300] ALTER COLUMN [Caratterizzazione] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE2300] SET [Caratterizzazione] = 1 WHERE [Caratterizzazione] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2300] ALTER COLUMN [Sottocategoria] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE2300] SET [Sottocategoria] = 1 WHERE [Sottocategoria] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ALTER COLUMN [Tipo] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [Tipo] = 1 WHERE [Tipo] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ALTER COLUMN [ConStratigrafia] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [ConStratigrafia] = 1 WHERE [ConStratigrafia] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ALTER COLUMN [RwIndiceUnico] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [RwIndiceUnico] = 1 WHERE [RwIndiceUnico] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2301] ALTER COLUMN [LwIndiceUnico] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2301] SET [LwIndiceUnico] = 1 WHERE [LwIndiceUnico] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2400] ALTER COLUMN [Tipo] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE2400] SET [Tipo] = 1 WHERE [Tipo] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE2500] ALTER COLUMN [Tipo] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [PAGINE2500] SET [Tipo] = 1 WHERE [Tipo] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] ALTER COLUMN [Tipo] SET DEFAULT 1", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2601] SET [Tipo] = 1 WHERE [Tipo] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2601] ALTER COLUMN [Posizione] SET DEFAULT 2", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("UPDATE [DATI2601] SET [Posizione] = 2 WHERE [Posizione] IS NULL", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            'remotizzazione con integrita' referenziale di tabelle PAGINE900, PAGINE1500, PAGINE1002, PAGINE1000
            If CheckDittaFittizia(vobjCnn).Length > 0 Then Throw New Exception(strErr)

            'aggiornamento riduttori
            'aggiornamento campi da visualizzare solo se presente qualche fluido
            UpdateRiduttori2_10to2_11(vobjCnn)


            'creazione tabella PAGINE2900
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE2900] ([Pagina] integer, [NomeDitta] nvarchar(200) NULL, [TipoDitta] integer NULL, [Indirizzo] nvarchar(200) NULL, [NumCivico] nvarchar(50) NULL, [CAP] nvarchar(10) NULL, [Comune] nvarchar(200) NULL, [Provincia] nvarchar(100) NULL, [Telefono] nvarchar(50) NULL, [Fax] nvarchar(50) NULL, [Email] nvarchar(100) NULL, [PEC] nvarchar(100) NULL, [SitoWeb] nvarchar(100) NULL, [PartIVA] nvarchar(50) NULL, [LuogoIscrRegImprese] nvarchar(200) NULL, [NumIscrRegImprese] nvarchar(100) NULL, [Settore] integer NULL, [Note] nvarchar(3000) NULL, [UltimoAggiornamento] nvarchar(20) NULL, [PathFileIMG] nvarchar(255) NULL, PRIMARY KEY([Pagina]))", vobjCnn)
            ' PAGINE2900 has no IDMarca column and no link to DITTE0, unlike the other page tables
            ' created in these steps.
            If strErr.Length > 0 Then Throw New Exception(strErr)

            'creazione tabella DATI2901
            strErr = eseguiComandoSQL("CREATE TABLE [DATI2901] ([Codice] integer, [Pagina] integer NULL, [Cognome] nvarchar(100) NULL, [Nome] nvarchar(100) NULL, [Titolo] nvarchar(100) NULL, [OrdineAlbo] nvarchar(100) NULL, [ProvinciaAlbo] nvarchar(100) NULL, [NumeroAlbo] nvarchar(100) NULL, [Indirizzo] nvarchar(200) NULL, [NumCivico] nvarchar(50) NULL, [CAP] nvarchar(10) NULL, [Comune] nvarchar(200) NULL, [Provincia] nvarchar(100) NULL, [Telefono] nvarchar(50) NULL, [Fax] nvarchar(50) NULL, [Email] nvarchar(100) NULL, [PEC] nvarchar(100) NULL, [Qualifica] nvarchar(100) NULL, [Settore] integer NULL, [NumIscrL818] nvarchar(100) NULL, [Note] nvarchar(3000) NULL, PRIMARY KEY([Codice]))", vobjCnn)
            ' DATI2901 rows belong to a PAGINE2900 page through the cascading key added next.
            If strErr.Length > 0 Then Throw New Exception(strErr)
            'creazione relazione
            strErr = eseguiComandoSQL("ALTER TABLE [DATI2901] ADD CONSTRAINT FK_Pagina_Pagina FOREIGN KEY (Pagina) REFERENCES [PAGINE2900](Pagina) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            'pompa di calore
            strErr = eseguiComandoSQL("CREATE TABLE [PAGINE3000] ([Pagina] integer, [IDMarca] integer NULL, [Descrizione] nvarchar(255) NULL, [AnnoProduzione] smallint NULL, [UltimoAggiornamento] nvarchar(20) NULL, [PathFileIMG] nvarchar(255) NULL, [Scheda] nvarchar(255) NULL, [Impiego] integer NULL, PRIMARY KEY([Pagina]))", vobjCnn)
            ' PAGINE3000 links to DITTE0 through IDMarca with cascading update and delete.
            If strErr.Length > 0 Then Throw New Exception(strErr)
            strErr = eseguiComandoSQL("ALTER TABLE [PAGINE3000] ADD CONSTRAINT FK_Codice_IDMarca FOREIGN KEY (IDMarca) REFERENCES [DITTE0](Codice) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            ' DATI3001 holds the elements of a PAGINE3000 page. Its key to the page is added next.
            strErr = eseguiComandoSQL("CREATE TABLE [DATI3001] ([Codice] integer, [Pagina] integer NULL, [Serie] nvarchar(255) NULL, [Modello] nvarchar(255) NULL, [ClasseReaz] nvarchar(20) NULL, [CodOmologazione] nvarchar(50) NULL, [Note] nvarchar(3000) NULL, [Certificazione] nvarchar(255) NULL, [Prezzo] nvarchar(50) NULL, [PathFileIMG] nvarchar(255) NULL, [FuoriProduzione] smallint NULL, [Ambienti] smallint NULL, [AltroAmbiente] nvarchar(255) NULL, [Norme] nvarchar(255) NULL, [Scheda] nvarchar(255) NULL, [Costo] nvarchar(255) NULL, [NumCertif] nvarchar(100) NULL, [ClasseResist] int NULL, PRIMARY KEY([Codice]))", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

            strErr = eseguiComandoSQL("ALTER TABLE [DATI3001] ADD CONSTRAINT FK_Pagina_Pagina FOREIGN KEY (Pagina) REFERENCES [PAGINE3000](Pagina) ON UPDATE CASCADE ON DELETE CASCADE", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)


            strErr = eseguiComandoSQL("UPDATE Versione SET Versione = '2.11'", vobjCnn)
            If strErr.Length > 0 Then Throw New Exception(strErr)

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Private Sub UpdateRiduttori2_10to2_11(ByVal vobjCnn As DbConnection)

        Dim objRec As Common.DbDataReader = Nothing
        Dim strErr As String = ""
        Dim blnLettoOk As Boolean = False

        ' Sums Fluido per page of FLUIDI2002 and writes each sum into PAGINE2000.Impiego. Example:
        ' a page with Fluido rows 1, 2 and 4 gets Impiego 7.
        objRec = eseguiQuery("SELECT DISTINCT Pagina, SUM(Fluido) as Impiego from FLUIDI2002 GROUP BY Pagina", vobjCnn, blnLettoOk)
        ' Without a reader nothing is updated and no error is raised.
        If Not objRec Is Nothing Then

            While objRec.Read()
                ' Both values go through checkInt and SqlFormatField, so the UPDATE always
                ' receives formatted integers.
                strErr = eseguiComandoSQL("UPDATE PAGINE2000 SET Impiego = " & SqlFormatField(checkInt(objRec("Impiego")), VariantType.Integer) & _
                                         " WHERE Pagina = " & SqlFormatField(checkInt(objRec("Pagina")), VariantType.Integer), vobjCnn)
                If strErr.Length > 0 Then
                    chiudiDataReader(objRec, vobjCnn, blnLettoOk)
                    Throw New Exception(strErr)
                End If

            End While

        End If

        chiudiDataReader(objRec, vobjCnn, blnLettoOk)

    End Sub


    Private Sub UpdateImpieghiPompe2_11to2_12(ByVal vobjCnn As DbConnection)

        ' Counts pump pages whose Impiego is 0 or NULL and, only if any exist, sets them to 15.
        ' The count is read as a string and converted with CInt.
        If CInt(SqlFieldEx(vobjCnn, "SELECT Count (Pagina) FROM PAGINE600 WHERE Impiego=0 OR Impiego IS NULL", 0, VariantType.String)) > 0 Then
            Dim strErr As String = eseguiComandoSQL("UPDATE PAGINE600 SET Impiego = 15 WHERE Impiego=0 OR Impiego IS NULL", vobjCnn)
            If strErr.Length > 0 Then
                Throw New Exception(strErr)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Apre il database USLibrary.data compattandolo e ripristinandolo sul file USLibrary.mdb
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CompattaRipristina()

    End Sub

    Friend Function eliminaGruppiOrfani() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Restituisce il valore dell'ultimo ID assegnato per una determinata tabella.
    ''' </summary>
    ''' <param name="vobjConn"></param>
    ''' <param name="vstrNomeTabella">Tabella su cui operare</param>
    ''' <param name="vblnAccess97"></param>
    ''' <param name="vstrNomeCampo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function getLastCounterValue(ByVal vobjConn As DbConnection, ByVal vstrNomeTabella As String, Optional ByVal vblnAccess97 As Boolean = False, Optional ByVal vstrNomeCampo As String = "") As Integer
        ' With vblnAccess97 the result is the column's maximum, so vstrNomeCampo is required.
        ' Otherwise @@IDENTITY returns the last identity value generated in the session, and the
        ' table name appears only in the FROM clause. Call it on the connection that did the
        ' insert while that connection is still open.
        Dim res As Integer
        If vblnAccess97 Then
            res = CInt(SqlFieldEx(vobjConn, "SELECT MAX(" & vstrNomeCampo & ") FROM " & vstrNomeTabella, 0, VariantType.Integer))
        Else
            ' If SqlFieldEx cannot open the connection it returns Nothing, and CInt turns that
            ' into 0.
            res = CInt(SqlFieldEx(vobjConn, "SELECT @@IDENTITY FROM " & vstrNomeTabella, 0, VariantType.Integer))
        End If

        Return res

    End Function

    ''' <summary>
    ''' Apporta piccoli adattamenti ad alcune queries per migliorare la 
    ''' compatibilità multi-database
    ''' </summary>
    ''' <param name="vstrSQL"></param>
    ''' <param name="vobjCnn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AdjustSQL(vstrSQL As String, vobjCnn As Common.DbConnection) As String

        Dim res As String

        ' The input is returned unchanged unless the connection is SQL Server Compact.
        res = vstrSQL

        If (UseNativeSqlCeProvider AndAlso EcDataObj.IsSqlCeNativeConnection(vobjCnn)) _
            OrElse ((Not UseNativeSqlCeProvider) _
                         AndAlso TypeOf vobjCnn Is System.Data.OleDb.OleDbConnection _
                         AndAlso DirectCast(vobjCnn, System.Data.OleDb.OleDbConnection).Provider = "Microsoft.SQLSERVER.CE.OLEDB.4.0") Then

            ' Plain text replacement with no SQL parsing. Text inside quoted literals is replaced
            ' too, and only the three spellings listed are handled, so 'mOd' is left as is. MOD is
            ' replaced only with a space on each side. Example: 'a MOD 2 = 0' becomes 'a % 2 = 0'.
            res = res.Replace(" MOD ", " % ").Replace(" mod ", " % ").Replace(" Mod ", " % ")
            res = res.Replace("INT(", "FLOOR(").Replace("int(", "FLOOR(").Replace("Int(", "FLOOR(")
            ' MID( becomes SUBSTRING( with the arguments unchanged, which works because both take
            ' start position and length. The MID filter in riordinaIDElementi depends on this
            ' rewrite.
            res = res.Replace("MID(", "SUBSTRING(").Replace("mid(", "SUBSTRING(").Replace("Mid(", "SUBSTRING(")

        End If

        AdjustSQL = res

    End Function

    ''' <summary>
    ''' Controlla se il database USLibrary ha la ditta fittizia prevista dopo l'aggiornamento alla versione 2.11
    ''' </summary>
    ''' <param name="vobjCnn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function CheckDittaFittizia(ByVal vobjCnn As DbConnection) As String
        Dim strError As String = ""


        ' Inserts the DITTE0 row with Codice -1 only when none exists, so repeated calls add no
        ' duplicate.
        If checkInt(SqlFieldEx(vobjCnn, String.Format("SELECT COUNT(Codice) FROM DITTE0 WHERE Codice = {0}", SqlFormatField(-1, VariantType.Integer)))) = 0 Then
            ' The doubled apostrophe escapes the quote inside the SQL string literal.
            strError = eseguiComandoSQL(String.Format("INSERT INTO DITTE0 (Codice, Ditta) VALUES ({0}, 'ditta fittizia, serve per l''integrità referenziale: NON CANCELLARE!!!')", SqlFormatField(-1, VariantType.Integer)), vobjCnn)
        End If

        ' Empty when the row already existed or the insert succeeded. Otherwise it holds the
        ' insert's error text.
        Return strError

    End Function

End Module
End Namespace

' Helpers for pumps and valves read the product archives kept in TabArchivi, opening the standard
' (EC) or project (US) archive on demand and querying their tables with SQL built from column
' names looked up by index. GetDpPompa works out a pump's pressure head at a given flow: it treats
' each pump curve as a polynomial in the flow and picks the curve closest to the requested head,
' or returns the requested head unchanged for electronic pumps. CercaValvolaBil finds a valve on a
' catalogue page whose Kv range covers a target Kv. It then passes that valve to
' TrovaPosizioneValvola, which interpolates the setting position from the valve's Kv table. The
' remaining functions open modal forms for the pump working point, valve regulation and Kv
' calculation, passing values in through form properties. Each function returns 0 for success and
' 1 otherwise, with its results in ByRef parameters.
Option Strict Off
Option Explicit On

Imports EcArch.modUtility
Imports EcArch.modConstants
Imports Valvano.EcDitte
Imports System.Data.Common
Imports System.Globalization
Imports System.Windows.Forms

Namespace EcArch
Partial Public Module modArchivi



    'NOTE !!!
    'qui finiscono le routines di utilità degli archivi necessarie a mostrare tabelle ecc.. !!!
    'tutte le routine di GESTIONE (leggi UPDATE, CHECK ecc...) passeranno in modArchiviGenerale
    '
    'questo per rendere più efficiente la gestione 

    '****CALCOLO DEL DP DELLA POMPA nelle condizioni di lavoro tenendo conto della conversione in portata
    '    DA PT E DP RICHIESTO IN CONDIZIONI DI LAVORO E DA DATI CAMPIONI DELLE CURVE
    '    RESTITUISCE LA PRIMA CURVE PASSANTE PER L'IPOTETICO PUNTO DI LAVORO CON DP SUPERIORE O UGUALE A
    '    QUELLO RICHIESTO

    Public Function GetDpPompa(ByVal vobjECArch As Integer, ByVal vobjPompaCode As Integer, ByVal WPompa As Double, ByVal DpRichiesto As Double, ByRef DpPompa As Double, ByRef DescrCurva As String) As Long
        'resituisce 0 se va tutto bene, 1 altrimenti
        GetDpPompa = 1
        ' The result starts at 1, so any path that never reaches a successful read reports
        ' failure. The wait cursor set here is restored on the last line, which every path reaches
        ' because the function has no early exit.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim i As Integer

        ' TabArchivi contiene tutti gli archivi aperti di MDB, STD e PRO
        ' Per il calcolo di DP device usiamo sempre PRO cioè MDB Progetto

        ' Apre gli archivi se non sono già caricati
        Dim blnReturn As Boolean = True
        ' ARCHIVIOInit runs before TabArchivi is probed, so the ContainsKey checks below see the
        ' initialised registry.
        ARCHIVIOInit(False, True)

        ' Only 0 and 1 open an archive here. Any other value skips opening but still indexes
        ' TabArchivi as vobjECArch * 100 + eArcDB.Pompe below.
        If vobjECArch = 0 Then

            'Archivio PRODOTTI da database prodotti standard
            i = checkArcType(eArcType.EC, eArcDB.Pompe)
            ' checkArcType gives the TabArchivi key of the standard pump archive. The archive is
            ' opened only when that key is absent, so repeated calls reuse the archive already
            ' loaded.
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Pompe, eArcType.EC, eCodFinestra.Selezione, True)
            End If

        ElseIf vobjECArch = 1 Then

            'Archivio PRODOTTI da database prodotti progetto
            i = checkArcType(eArcType.US, eArcDB.Pompe)
            ' Same check for the project pump archive; a failed open turns blnReturn False and
            ' skips the whole calculation.
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Pompe, eArcType.US, eCodFinestra.Selezione, True)
            End If

        End If

        ' When opening fails nothing is queried, and the result stays 1 with DpPompa and
        ' DescrCurva untouched.
        If blnReturn Then

            'Ciclo fino a quando non ho trovato una curva giusta
            Dim tabPomp As clsGenericTable = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(0), clsGenericTable)
            ' Tables are taken by their position inside the pump archive: 0 holds the pumps, 1 the
            ' kits, 2 the curves and 4 the pressure coefficients, each cast to its specific table
            ' class.
            Dim tabKitPomp As clsGenericElementsTable = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(1), clsGenericElementsTable)
            Dim tabCurvePomp As clsTabCurvePompe = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(2), clsTabCurvePompe)
            Dim tabCoefficientiPompe As clsTabCoefficientiPompe = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Pompe), clsGenericArchive).TrovaTabella(4), clsTabCoefficientiPompe)

            'Individuo i riferimenti dei dati a cui attingo
            Dim sPompaCodeCol As String = tabPomp.infoTabella(0, eDatoTabella.NomeCampo).ToString
            ' Column names come from infoTabella by column index, so the SQL below follows the
            ' field names the table definitions carry. These indexes must stay in step with those
            ' definitions.
            Dim sGruppoElettronicaCol As String = tabPomp.infoTabella(2, eDatoTabella.NomeCampo).ToString
            Dim sKitPompaCodeCol As String = tabKitPomp.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim sPompaCodeKitCol As String = tabKitPomp.infoTabella(8, eDatoTabella.NomeCampo).ToString
            Dim sIDCurvaCol As String = tabCurvePomp.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim sKitPompaCodeCurvaCol As String = tabCurvePomp.infoTabella(1, eDatoTabella.NomeCampo).ToString
            Dim sDescrCurvaCol As String = tabCurvePomp.infoTabella(2, eDatoTabella.NomeCampo).ToString
            Dim sNCampioniCol As String = tabCurvePomp.infoTabella(6, eDatoTabella.NomeCampo).ToString
            Dim sPortataMinCol As String = tabCurvePomp.infoTabella(4, eDatoTabella.NomeCampo).ToString
            Dim sPortataMaxCol As String = tabCurvePomp.infoTabella(5, eDatoTabella.NomeCampo).ToString

            'individuo se la pompa è una POMPA ELETTRONICA o meno
            'se la pompa è di tipo ELETTRONICO la Dp della pompa è esattamente il Dp Richiesto.
            Dim errRepeat As Boolean = False
            ' bGruppoElettronica stays False when no kit row matches, but in that case the result
            ' also stays 1 and nothing further is computed.
            Dim bGruppoElettronica As Boolean = False
            Dim current As DbDataReader = Nothing
            Dim strSQLConf As String

            ' Joins the kit to its pump and reads the electronic-group flag for kit code
            ' vobjPompaCode. The code is an Integer, so ToString puts plain digits into the SQL
            ' text.
            strSQLConf = "SELECT " & _
                          tabKitPomp.Name & ".[" & sKitPompaCodeCol & "], " & _
                          tabPomp.Name & ".[" & sGruppoElettronicaCol & "] " & _
                          "FROM " & tabPomp.Name & " " & _
                          "INNER JOIN " & tabKitPomp.Name & " " & _
                          "ON " & tabPomp.Name & ".[" & sPompaCodeCol & "] = " & tabKitPomp.Name & ".[" & sPompaCodeKitCol & "] " & _
                          "WHERE " & tabKitPomp.Name & ".[" & sKitPompaCodeCol & "] = " & vobjPompaCode.ToString

            ' eseguiQuery returns a reader or Nothing. The same connection and errRepeat flag are
            ' handed to chiudiDataReader afterwards, pairing each query with its close.
            current = eseguiQuery(strSQLConf, tabKitPomp.DataBase.DBConnection, errRepeat)

            If Not current Is Nothing Then
                Try
                    ' Only the first row is read, so a kit code matching several rows uses
                    ' whichever comes first. Success here is what lets the rest of the calculation
                    ' run.
                    If current.Read Then
                        ' CBool converts the stored flag; a DBNull value throws, and the Catch
                        ' turns that into result 1.
                        bGruppoElettronica = CBool(current(sGruppoElettronicaCol))
                        GetDpPompa = 0
                    End If
                Catch ex As Exception
                    GetDpPompa = 1
                End Try
            End If

            ' The reader is closed on every path, including when eseguiQuery gave Nothing.
            chiudiDataReader(current, tabKitPomp.DataBase.DBConnection, errRepeat)


            If GetDpPompa = 0 Then  'NO errore

                ' Electronic pumps regulate to the requested head, so no curve lookup happens and
                ' the description is the fixed text Elettronica.
                If bGruppoElettronica Then

                    'in caso di pompa elettronica il Dp della pompa è quello richiesto
                    DpPompa = DpRichiesto
                    DescrCurva = "Elettronica"

                Else
                    'cerco il numero di curve associate al modello di pompa indicato
                    Dim lngNumCurve As Integer

                    ' The count and the row selection share strSQLFrom and strSQLWhere. The count
                    ' therefore sizes the arrays for exactly the rows the second query returns, as
                    ' long as the data does not change between the two queries.
                    Dim strSQLCountCurve As String = "SELECT Count(" & tabKitPomp.Name & ".[" & sKitPompaCodeCol & "]) AS NUMCurve"
                    Dim strSQLSelect As String = "SELECT " & tabCurvePomp.Name & ".[" & sIDCurvaCol & "], " & _
                                                            tabCurvePomp.Name & ".[" & sDescrCurvaCol & "], " & _
                                                            tabCurvePomp.Name & ".[" & sNCampioniCol & "], " & _
                                                            tabCurvePomp.Name & ".[" & sPortataMinCol & "], " & _
                                                            tabCurvePomp.Name & ".[" & sPortataMaxCol & "]"
                    Dim strSQLFrom As String = " FROM " & tabKitPomp.Name & " " & _
                                                    "INNER JOIN " & tabCurvePomp.Name & " " & _
                                                    "ON " & tabKitPomp.Name & ".[" & sKitPompaCodeCol & "] = " & tabCurvePomp.Name & ".[" & sKitPompaCodeCurvaCol & "]"
                    ' Only curves whose maximum flow reaches WPompa are considered. The minimum
                    ' flow is not filtered here; it is used instead to clamp the working flow
                    ' further down. Float2SQL formats the flow for the SQL text.
                    Dim strSQLWhere As String = " WHERE ((" & tabCurvePomp.Name & ".[" & sPortataMaxCol & "] >= " & Float2SQL(WPompa.ToString) & ") " & _
                                                    "AND (" & tabKitPomp.Name & ".[" & sKitPompaCodeCol & "] = " & vobjPompaCode.ToString & "))"
                    lngNumCurve = 0

                    errRepeat = False
                    current = Nothing

                    ' A Count without GROUP BY yields one row, so Read succeeds unless the query
                    ' itself failed.
                    current = eseguiQuery(strSQLCountCurve & strSQLFrom & strSQLWhere, tabKitPomp.DataBase.DBConnection, errRepeat)

                    If Not current Is Nothing Then
                        Try
                            If current.Read Then
                                lngNumCurve = CInt(current("NUMCurve"))
                                GetDpPompa = 0
                            End If
                        Catch ex As Exception
                            GetDpPompa = 1
                        End Try
                    End If

                    ' The count reader is closed before the selection query reuses the connection.
                    chiudiDataReader(current, tabKitPomp.DataBase.DBConnection, errRepeat)

                    If GetDpPompa = 0 Then  'NO errore

                        ' With no qualifying curve the result stays 0, but DpPompa and DescrCurva
                        ' are not assigned, so callers see success with their previous values.
                        If lngNumCurve > 0 Then 'se ci solo curve associate al modello di pompa

                            'ricerco le curve di lavoro per ogni kit pompa associato alla pompa selezionata

                            errRepeat = False
                            current = Nothing

                            ' Reads ID, description, sample count and flow limits of every
                            ' qualifying curve, in the order the database returns them.
                            current = eseguiQuery(strSQLSelect & strSQLFrom & strSQLWhere, tabKitPomp.DataBase.DBConnection, errRepeat)

                            ' vDpRif holds the lowest (0) and highest (1) head among the evaluated
                            ' curves, with their descriptions in vDescrCurvaRif. The ±1e20
                            ' starting values make the first evaluated curve replace both.
                            Dim vDpRif(1) As Double
                            Dim vDescrCurvaRif() As String = {"", ""}
                            vDpRif(0) = 1.0E+20
                            vDpRif(1) = -1.0E+20

                            ' One slot per counted curve, indexed by lngRow. lngNumCurve is
                            ' positive here, so the upper bound is at least 0.
                            Dim vDescrCurva(lngNumCurve - 1) As String
                            Dim vDpCurva(lngNumCurve - 1) As Double

                            If Not current Is Nothing Then

                                'colonne kit, coeff0 e nItem dei coefficienti di pressione
                                Dim sGradoColCoeffPress As String = tabCoefficientiPompe.infoTabella(2, eDatoTabella.NomeCampo).ToString
                                ' Coefficient table columns: index 2 holds the coefficient value,
                                ' 1 links it to the curve ID, and 0 orders the terms.
                                Dim sKitCoeffPressColCoeffPress As String = tabCoefficientiPompe.infoTabella(1, eDatoTabella.NomeCampo).ToString
                                Dim sNItemColCoeffPress As String = tabCoefficientiPompe.infoTabella(0, eDatoTabella.NomeCampo).ToString

                                Dim lngRow As Integer = 0
                                Dim errRepeat2 As Boolean = False
                                Dim current2 As DbDataReader = Nothing
                                Try
                                    ' The loop also stops as soon as GetDpPompa becomes 1. Curves
                                    ' already evaluated keep their values, but they are ignored
                                    ' because the final choice needs result 0.
                                    Do While current.Read AndAlso GetDpPompa = 0

                                        'numero di campioni della curva
                                        Dim lngKit As Integer = CInt(current(sNCampioniCol))

                                        ' The sample count is the polynomial degree, so
                                        ' coefficients 0 to lngKit are read. A curve with 0
                                        ' samples is skipped and its slot keeps its default
                                        ' values.
                                        If lngKit > 0 Then

                                            errRepeat2 = False
                                            current2 = Nothing

                                            Dim strSQLSelectCampioni As String

                                            ' Reads the coefficients of the current curve, ordered
                                            ' by term index, joining through the kit table. The
                                            ' curve ID comes from the outer reader, which stays
                                            ' open while this second reader runs on the same
                                            ' connection.
                                            strSQLSelectCampioni = "SELECT " & tabCoefficientiPompe.Name & ".[" & sGradoColCoeffPress & "] " & _
                                                                        "FROM " & tabKitPomp.Name & " " & _
                                                                        "INNER JOIN (" & tabCurvePomp.Name & " " & _
                                                                        "INNER JOIN " & tabCoefficientiPompe.Name & " " & _
                                                                        "ON " & tabCurvePomp.Name & ".[" & sIDCurvaCol & "] = " & tabCoefficientiPompe.Name & ".[" & sKitCoeffPressColCoeffPress & "]) " & _
                                                                        "ON " & tabKitPomp.Name & ".[" & sKitPompaCodeCol & "] = " & tabCurvePomp.Name & ".[" & sKitPompaCodeCurvaCol & "] " & _
                                                                        "WHERE " & tabCurvePomp.Name & ".[" & sIDCurvaCol & "] = " & CInt(current(sIDCurvaCol)).ToString & " " & _
                                                                        "ORDER BY " & tabCoefficientiPompe.Name & ".[" & sNItemColCoeffPress & "]"

                                            ' Uses its own errRepeat2 flag, so closing this reader
                                            ' does not disturb the state kept for the outer one.
                                            current2 = eseguiQuery(strSQLSelectCampioni, tabKitPomp.DataBase.DBConnection, errRepeat2)

                                            If Not current2 Is Nothing Then
                                                ' The description is stored before the coefficients
                                                ' are read, so a slot carries its curve name even if
                                                ' reading then fails.
                                                vDescrCurva(lngRow) = current(sDescrCurvaCol).ToString
                                                ' vXPred has lngKit + 1 slots. Missing coefficient
                                                ' rows leave zeros; more rows than that overflow the
                                                ' array and end in result 1 through the Catch below.
                                                Dim vXPred(lngKit) As Double
                                                Dim lngCount2 As Integer = 0
                                                Dim wLavoro As Double
                                                Dim dblDp As Double
                                                Dim nStepNext As Double
                                                Try
                                                    Do While current2.Read
                                                        vXPred(lngCount2) = CDbl(current2(sGradoColCoeffPress))
                                                        lngCount2 += 1
                                                    Loop
                                                Catch ex As Exception
                                                    ' A read failure marks the result, but the head is
                                                    ' still evaluated with the coefficients read so far.
                                                    ' The outer loop then stops at its next condition
                                                    ' check.
                                                    GetDpPompa = 1
                                                End Try
                                                ' Calcola il Dp della pompa
                                                wLavoro = WPompa
                                                ' A flow below the curve's minimum is raised to that
                                                ' minimum, so the curve is never evaluated left of
                                                ' its sampled range.
                                                If wLavoro < CDbl(current(sPortataMinCol)) Then wLavoro = CDbl(current(sPortataMinCol))
                                                ' Evaluates Dp = c0 + c1·w + c2·w² + … + cN·w^N,
                                                ' with nStepNext holding the running power of w.
                                                ' Example: coefficients 40000, -20 and -0.05 with w
                                                ' = 100 give 40000 - 2000 - 500 = 37500.
                                                dblDp = vXPred(0)
                                                nStepNext = wLavoro
                                                ' Reuses the function-level i as loop counter; its
                                                ' earlier value from checkArcType is no longer
                                                ' needed.
                                                For i = 1 To lngKit
                                                    dblDp = dblDp + vXPred(i) * nStepNext
                                                    nStepNext = nStepNext * wLavoro
                                                Next i
                                                'end Calcola il Dp della pompa
                                                vDpCurva(lngRow) = dblDp
                                                ' Tracks the lowest and highest head and their curve
                                                ' descriptions for the out-of-range cases at the
                                                ' end.
                                                If dblDp < vDpRif(0) Then
                                                    vDpRif(0) = dblDp
                                                    vDescrCurvaRif(0) = vDescrCurva(lngRow)
                                                End If
                                                If dblDp > vDpRif(1) Then
                                                    vDpRif(1) = dblDp
                                                    vDescrCurvaRif(1) = vDescrCurva(lngRow)
                                                End If
                                            Else
                                                ' A query that returns no reader fails the whole
                                                ' calculation rather than skipping that curve.
                                                GetDpPompa = 1
                                            End If
                                            ' The coefficient reader is closed and cleared after
                                            ' each curve, so the Catch below only closes one still
                                            ' left open.
                                            chiudiDataReader(current2, tabKitPomp.DataBase.DBConnection, errRepeat2)
                                            current2 = Nothing
                                        End If

                                        ' lngRow advances for every row, skipped ones included, so
                                        ' slot positions match the query's row order.
                                        lngRow = lngRow + 1
                                    Loop
                                Catch ex As Exception
                                    ' Any exception in the outer loop, such as a DBNull in the
                                    ' sample count or ID column, fails the calculation. The inner
                                    ' reader is closed here if it was still open.
                                    GetDpPompa = 1
                                    If current2 IsNot Nothing Then chiudiDataReader(current2, tabKitPomp.DataBase.DBConnection, errRepeat2)
                                End Try
                            End If

                            ' The outer reader is closed only after all the inner queries have
                            ' finished.
                            chiudiDataReader(current, tabKitPomp.DataBase.DBConnection, errRepeat)


                            ' A request at or above the highest head gives the strongest curve,
                            ' and one at or below the lowest gives the weakest. Otherwise the
                            ' result is the curve with the smallest head not below the request.
                            ' Example: heads 30000, 45000 and 60000 give 45000 for a request of
                            ' 40000, 60000 for 70000 and 30000 for 20000.
                            If GetDpPompa = 0 Then  'NO errore

                                ' Ricerca la prima Dp inferiore
                                If DpRichiesto >= vDpRif(1) Then
                                    DpPompa = vDpRif(1)
                                    DescrCurva = vDescrCurvaRif(1)
                                ElseIf DpRichiesto <= vDpRif(0) Then
                                    DpPompa = vDpRif(0)
                                    DescrCurva = vDescrCurvaRif(0)
                                Else

                                    'se la pompa non è di tipo ELETTRONICO lo scostamento in Dp della curva di lavoro rispetto al Dp Richiesto deve essere minimo.

                                    'cerca scostamenti minimi al di sotto del Dp Richiesto
                                    Dim minDeltaPosBasso As Double = vDpRif(0)
                                    ' Starting from the lowest head, scans for the largest curve
                                    ' head that does not exceed the request.
                                    Dim DescrCurvaMinDeltaPosBasso As String = vDescrCurvaRif(0)
                                    For i = 0 To lngNumCurve - 1
                                        If vDpCurva(i) >= minDeltaPosBasso Then
                                            If vDpCurva(i) <= DpRichiesto Then
                                                minDeltaPosBasso = vDpCurva(i)
                                                DescrCurvaMinDeltaPosBasso = vDescrCurva(i)
                                            End If
                                        End If
                                    Next i

                                    'cerca scostamenti minimi al di sopra del Dp Richiesto
                                    Dim minDeltaPosAlto As Double = vDpRif(1)
                                    ' Starting from the highest head, each curve whose head lies
                                    ' between the request and the current best replaces it. The
                                    ' scan therefore ends on the smallest head at or above the
                                    ' request, whatever the row order.
                                    Dim DescrCurvaMinDeltaPosAlto As String = vDescrCurvaRif(1)
                                    For i = 0 To lngNumCurve - 1
                                        If vDpCurva(i) <= minDeltaPosAlto Then
                                            If vDpCurva(i) >= DpRichiesto Then
                                                minDeltaPosAlto = vDpCurva(i)
                                                DescrCurvaMinDeltaPosAlto = vDescrCurva(i)
                                            End If
                                        End If
                                    Next i

                                    ' The returned head is the one at or above the request, so
                                    ' inside the range the chosen curve never delivers less than
                                    ' asked.
                                    DpPompa = minDeltaPosAlto
                                    DescrCurva = DescrCurvaMinDeltaPosAlto

                                    'End cerca scostamenti minimi al di sopra del Dp Richiesto

                                End If

                            End If

                        End If

                    End If

                End If
            End If

        End If

        ' Restores the default cursor on every path through the function.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Function

    '****MOSTRAPUNTOLAVOROPOMPA*****************************************
    Public Function MostraPuntoDiLavoroPompa(ByVal frmOwner As IWin32Window, ByRef vobjECArch As eArcType, ByRef vobjPompaCode As Integer, ByVal WPompa As Double, ByVal DpPompa As Double, ByVal perGeneratori As Long, ByVal MarcaGen As Long) As Long
        ' Opens the pump and company-parameter archives for the requested archive type, then shows
        ' the working-point form modally. It returns 0 once the dialog closes, whatever button
        ' closed it, and 1 if an archive could not be opened.
        MostraPuntoDiLavoroPompa = 1
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' TabArchivi contiene tutti gli archivi aperti di MDB, STD e PRO

        ' Apre gli archivi se non sono già caricati
        Dim blnReturn As Boolean = True
        ARCHIVIOInit(False, True)

        ' vobjECArch 0 selects the standard archives and eArcType.US the project ones. Any other
        ' value opens nothing and still shows the form, because blnReturn stays True.
        If vobjECArch = 0 Then
            ' Archivio PRODOTTI da database prodotti standard
            If Not TabArchivi.ContainsKey(checkArcType(eArcType.EC, eArcDB.Pompe)) Then
                ' This first open is a plain assignment, not an And, so it sets blnReturn; the
                ' Ditte open below is combined with it.
                blnReturn = ApriArchivio(eArcDB.Pompe, eArcType.EC, eCodFinestra.Selezione, True)
            End If

            ' Archivio PARAMETRI da database di lavoro standard
            If Not TabArchivi.ContainsKey(checkArcType(eArcType.EC, eArcDB.Ditte)) Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Ditte, eArcType.EC, eCodFinestra.Selezione, True)
            End If

        ElseIf vobjECArch = eArcType.US Then
            ' Archivio prodotto di progetto (non so se i prodotti si modificherano in corso d'opra)
            If Not TabArchivi.ContainsKey(checkArcType(eArcType.US, eArcDB.Pompe)) Then
                blnReturn = ApriArchivio(eArcDB.Pompe, eArcType.US, eCodFinestra.Selezione, True)
            End If

            ' Archivio PARAMETRI (non so se le norme gestite potranno cambiare o se cmbierà il tasso di inflazione di default)
            If Not TabArchivi.ContainsKey(checkArcType(eArcType.EC, eArcDB.Ditte)) Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Ditte, eArcType.US, eCodFinestra.Selezione, True)
            End If

        End If

        ' Both opens must have succeeded for the form to appear.
        If blnReturn = True Then

            ' The form receives the archive type and pump code in its constructor. The ByRef
            ' arguments are never written back by this function.
            Dim frmPuntoLavoroPompa As New frmPuntoLavoroPompa(vobjECArch, vobjPompaCode)

            '
            ' Carica le property per il funzionamento in UNIDIREZIONALE
            frmPuntoLavoroPompa.WPompa = WPompa
            ' Flow and head are preset as properties before the dialog is shown.
            frmPuntoLavoroPompa.DpPompa = DpPompa

            ' perGeneratori acts as a flag: any non-zero value passes MarcaGen through CInt, which
            ' throws for values outside the Integer range, and zero passes -1.
            If Not perGeneratori = 0 Then
                frmPuntoLavoroPompa.MarcaGen = CInt(MarcaGen)
            Else
                frmPuntoLavoroPompa.MarcaGen = -1
            End If

            ' ShowDialog blocks until the form closes, with frmOwner as its owner window.
            frmPuntoLavoroPompa.ShowDialog(frmOwner)
            MostraPuntoDiLavoroPompa = 0

        Else
            MostraPuntoDiLavoroPompa = 1
        End If
    End Function

    '****OPENREGOLAZIONEVALVOLA*****************************************
    Public Function OpenRegolazioneValv(ByVal frmOwner As IWin32Window, ByVal vobjECArch As eArcType, ByVal ValvCode As Integer, ByVal Modifica As Integer, ByVal Kv As Double, ByVal G As Double, ByVal Dp As Double, ByVal Detentore As Integer, ByVal PosEffettiva As String) As Long
        ' Follows the same archive-opening pattern for the valve archive. On success the
        ' regulation form is shown modally with flow, pressure drop, Kv and position preset, and
        ' the function returns 0 when it closes.
        OpenRegolazioneValv = 1
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '
        ' TabArchivi contiene tutti gli archivi aperti di MDB, STD e PRO

        Dim i As Integer
        Dim blnReturn As Boolean = True

        ' Apre gli archivi se non sono già caricati
        ARCHIVIOInit(False, True)

        ' Standard valve and parameter archives. Each is opened only if its key is missing from
        ' TabArchivi, and both opens must succeed.
        If vobjECArch = 0 Then
            ' Archivio STANDARD: se non è aperto lo apre
            i = checkArcType(eArcType.EC, eArcDB.Valvole)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.EC, eCodFinestra.Selezione, True)
            End If

            ' Archivio PARAMETRI: se non è aperto lo apre
            i = checkArcType(eArcType.EC, eArcDB.Ditte)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Ditte, eArcType.EC, eCodFinestra.Selezione, True)
            End If

        ElseIf vobjECArch = eArcType.US Then
            ' Archivio PROGETTO: se non è aperto lo apre
            i = checkArcType(eArcType.US, eArcDB.Valvole)
            ' Project valve archive; as in the standard branch, the first open assigns blnReturn
            ' and the second is combined with it.
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.US, eCodFinestra.Selezione, True)
            End If

            ' Archivio PARAMETRI: se non è aperto lo apre
            i = checkArcType(eArcType.EC, eArcDB.Ditte)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = blnReturn And ApriArchivio(eArcDB.Ditte, eArcType.US, eCodFinestra.Selezione, True)
            End If
        End If

        If blnReturn Then
            ' The valve code and archive type go to the form's constructor; the remaining values
            ' are set as properties below.
            Dim frmRegolazioneValv As New frmRegolazioneValv(vobjECArch, ValvCode)

            frmRegolazioneValv.GValvola = G
            frmRegolazioneValv.DpValvola = Dp

            Dim x As Boolean
            ' CBool maps a Detentore of 0 to False and any other value to True.
            x = CBool(Detentore)
            frmRegolazioneValv.KvRegol = Kv
            ' PosEffettiva is passed on as received; no parsing happens here.
            frmRegolazioneValv.PosRegol = PosEffettiva
            frmRegolazioneValv.IsDetentore = x

            ' Modal and blocking; the result becomes 0 once the form closes, whatever button
            ' closed it.
            frmRegolazioneValv.ShowDialog(frmOwner)
            OpenRegolazioneValv = 0

        Else
            OpenRegolazioneValv = 1
        End If
    End Function

    ''' <summary>
    ''' Finds a valve on catalogue page ValvPageCode whose Kv table spans KvBil, then computes its
    ''' setting position. Success returns 0 with CodiceValv and Posizione set; any failure returns 1
    ''' with CodiceValv -1 and Posizione empty.
    ''' </summary>
    Public Function CercaValvolaBil(ByVal vobjECArch As eArcType, ByVal ValvPageCode As Integer, ByVal KvBil As Double, ByRef CodiceValv As Integer, ByRef Posizione As String) As Long
        'resituisce 0 se va tutto bene, 1 altrimenti
        CercaValvolaBil = 1
        ' The outputs are reset first, so every failure path leaves -1 and an empty position.
        CodiceValv = -1
        Posizione = ""
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim i As Integer

        ' TabArchivi contiene tutti gli archivi aperti di MDB, STD e PRO

        ' Apre gli archivi se non sono già caricati
        Dim blnReturn As Boolean = True
        ARCHIVIOInit(False, True)

        ' Only the valve archive is needed here; the parameter archive is not opened.
        If vobjECArch = 0 Then

            'Archivio ACCESSORI da database standard
            i = checkArcType(eArcType.EC, eArcDB.Valvole)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.EC, eCodFinestra.Selezione, True)
            End If

        ElseIf vobjECArch = eArcType.US Then

            'Archivio ACCESSORI da database progetto
            i = checkArcType(eArcType.US, eArcDB.Valvole)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.US, eCodFinestra.Selezione, True)
            End If

        End If

        If blnReturn Then

            Dim ValvGiriTabElements As clsGenericElementsTable
            Dim TabGiriValvole As clsTabGiriValvole

            ' Table 1 of the valve archive holds the valves, and table 2 holds their
            ' Kv-per-position rows.
            ValvGiriTabElements = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Valvole), clsGenericArchive).TrovaTabella(1), clsGenericElementsTable)
            TabGiriValvole = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Valvole), clsGenericArchive).TrovaTabella(2), clsTabGiriValvole)

            'individuo le colonne dell'ID e del codice pagina dalla tabella delle valvole
            Dim ValvColID As String = ValvGiriTabElements.infoTabella(0, eDatoTabella.NomeCampo).ToString
            ' Column 17 of the valve table is the page code that the query filters on.
            Dim ValvColPageCode As String = ValvGiriTabElements.infoTabella(17, eDatoTabella.NomeCampo).ToString
            Dim KitColTipo As String = TabGiriValvole.infoTabella(3, eDatoTabella.NomeCampo).ToString

            'individuo la colonna del Kit dalla tabella dei giri
            Dim KitColKit As String = TabGiriValvole.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim KitColKv As String = TabGiriValvole.infoTabella(2, eDatoTabella.NomeCampo).ToString

            ' Determina l'ID della valvola valida utilizzando UNA sola query
            ' in questo modo è possibile avere risposte MOLTO più veloci dato che non bisogna
            ' considerare i singoli codici delle valvole trovate. 

            Dim current As DbDataReader = Nothing
            Dim strSQL As String
            Dim errRepeat As Boolean = False

            ' Groups the Kv rows by valve for the page and keeps valves whose lowest Kv is at most
            ' KvBil and whose highest is at least KvBil, so a single query yields every valve able
            ' to reach the target. Example: a valve with Kv rows from 0.5 to 3.2 qualifies for
            ' KvBil 1.4; one with rows from 0.2 to 1.1 does not.
            strSQL = "SELECT " & ValvGiriTabElements.Name & ".[" & ValvColID & "] " & _
                    "FROM " & ValvGiriTabElements.Name & " " & _
                    "INNER JOIN " & TabGiriValvole.Name & " " & _
                    "ON " & ValvGiriTabElements.Name & ".[" & ValvColID & "] = " & TabGiriValvole.Name & ".[" & KitColKit & "] " & _
                    "WHERE (" & ValvGiriTabElements.Name & ".[" & ValvColPageCode & "] = " & ValvPageCode.ToString & ") " & _
                    "GROUP BY " & ValvGiriTabElements.Name & ".[" & ValvColID & "] " & _
                    "HAVING ((MIN(" & TabGiriValvole.Name & ".[" & KitColKv & "]) <= " & Float2SQL(KvBil.ToString) & ") AND " & _
                    "(MAX(" & TabGiriValvole.Name & ".[" & KitColKv & "]) >= " & Float2SQL(KvBil.ToString) & "))"

            current = eseguiQuery(strSQL, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

            If Not current Is Nothing Then
                Try
                    ' Only the first qualifying valve is tried. The query has no ORDER BY, so
                    ' which valve comes first is up to the database, and no later candidate is
                    ' tried if this one fails.
                    If current.Read Then
                        Dim lngCodValv As Integer = CInt(current.Item(ValvColID))

                        ' Passing bShowWaitCursor False keeps TrovaPosizioneValvola from resetting
                        ' the cursor set here. The valve code is published only when the position
                        ' was found.
                        CercaValvolaBil = TrovaPosizioneValvola(vobjECArch, lngCodValv, KvBil, Posizione, False)
                        ' On failure the explanatory text from TrovaPosizioneValvola is dropped,
                        ' so callers see an empty position.
                        If CercaValvolaBil = 1 Then
                            Posizione = ""
                        Else
                            CodiceValv = lngCodValv
                        End If

                    End If
                Catch ex As Exception
                    ' An exception, for example a DBNull ID, leaves CodiceValv at -1.
                    CercaValvolaBil = 1
                End Try
            End If

            chiudiDataReader(current, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

        Else
            ' The archive could not be opened.
            CercaValvolaBil = 1
        End If

        ' The cursor is restored on every path.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Computes the setting position at which valve CodiceValv delivers KvBil by linear
    ''' interpolation in its Kv table ordered by Kv. It returns 0 with the position text, or 1 with
    ''' an Italian error message in Posizione. bShowWaitCursor lets callers that already show the
    ''' wait cursor keep it.
    ''' </summary>
    Public Function TrovaPosizioneValvola(ByVal vobjECArch As eArcType, ByVal CodiceValv As Integer, ByVal KvBil As Double, ByRef Posizione As String, Optional ByVal bShowWaitCursor As Boolean = True) As Long
        'resituisce 0 se va tutto bene, 1 altrimenti
        TrovaPosizioneValvola = 1
        ' Posizione is cleared first because the scan below uses an empty string to mean that no
        ' segment matched.
        Posizione = ""

        If bShowWaitCursor Then System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim i As Integer

        ' TabArchivi contiene tutti gli archivi aperti di MDB, STD e PRO

        ' Apre gli archivi se non sono già caricati
        Dim blnReturn As Boolean = True
        ARCHIVIOInit(False, True)

        If vobjECArch = 0 Then
            'Archivio ACCESSORI da database standard
            i = checkArcType(eArcType.EC, eArcDB.Valvole)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.EC, eCodFinestra.Selezione, True)
            End If

        ElseIf vobjECArch = eArcType.US Then

            'Archivio ACCESSORI da database progetto
            i = checkArcType(eArcType.US, eArcDB.Valvole)
            If TabArchivi.ContainsKey(i) = False Then
                blnReturn = ApriArchivio(eArcDB.Valvole, eArcType.US, eCodFinestra.Selezione, True)
            End If

        End If

        ' An archive that could not be opened ends in the not-found message at the bottom.
        If blnReturn Then

            Dim ValvGiriTabElements As clsGenericElementsTable
            Dim TabGiriValvole As clsTabGiriValvole

            ' Same table positions as in CercaValvolaBil: 1 for valves, 2 for the Kv-per-position
            ' rows.
            ValvGiriTabElements = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Valvole), clsGenericArchive).TrovaTabella(1), clsGenericElementsTable)
            TabGiriValvole = CType(CType(TabArchivi(vobjECArch * 100 + eArcDB.Valvole), clsGenericArchive).TrovaTabella(2), clsTabGiriValvole)

            'individuo la colonna dell'ID dalla tabella delle valvole
            Dim ValvColID As String = ValvGiriTabElements.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim KitColTipo As String = TabGiriValvole.infoTabella(3, eDatoTabella.NomeCampo).ToString

            'individuo le colonne del Kit, del Kv e della posizione dalla tabella dei giri
            Dim KitColKit As String = TabGiriValvole.infoTabella(0, eDatoTabella.NomeCampo).ToString
            Dim KitColKv As String = TabGiriValvole.infoTabella(2, eDatoTabella.NomeCampo).ToString
            ' Column 1 of the Kv table holds the position, column 2 the Kv, and column 0 the link
            ' to the valve ID.
            Dim KitColPosiz As String = TabGiriValvole.infoTabella(1, eDatoTabella.NomeCampo).ToString

            Dim current As DbDataReader = Nothing
            Dim strSQL As String
            Dim errRepeat As Boolean = False

            ' First checks that the valve exists, so a missing valve gets its own message before
            ' the Kv table is read.
            strSQL = "SELECT " & ValvGiriTabElements.Name & ".[" & ValvColID & "] " & _
                    "FROM " & ValvGiriTabElements.Name & " " & _
                    "WHERE (" & ValvGiriTabElements.Name & ".[" & ValvColID & "] = " & CodiceValv.ToString & ")"

            current = eseguiQuery(strSQL, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

            If Not current Is Nothing Then
                Try
                    If current.Read Then
                        TrovaPosizioneValvola = 0
                    Else
                        Posizione = "Valvola non trovata!"
                        TrovaPosizioneValvola = 1
                    End If
                Catch ex As Exception
                    Posizione = "Valvola non trovata!"
                    TrovaPosizioneValvola = 1
                End Try
            Else
                Posizione = "Valvola non trovata!"
                TrovaPosizioneValvola = 1
            End If

            chiudiDataReader(current, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

            ' The result is reset to 1, so the second phase must prove success on its own.
            If TrovaPosizioneValvola = 0 Then

                TrovaPosizioneValvola = 1
                errRepeat = False
                current = Nothing


                ' Rows come in ascending Kv, so adjacent rows bracket KvBil. Positions are read as
                ' text because they need not be numeric.
                strSQL = "SELECT " & TabGiriValvole.Name & ".[" & KitColKv & "], " & TabGiriValvole.Name & ".[" & KitColPosiz & "] " & _
                            "FROM " & ValvGiriTabElements.Name & " " & _
                            "INNER JOIN " & TabGiriValvole.Name & " " & _
                            "ON " & ValvGiriTabElements.Name & ".[" & ValvColID & "] = " & TabGiriValvole.Name & ".[" & KitColKit & "] " & _
                            "WHERE (" & ValvGiriTabElements.Name & ".[" & ValvColID & "] = " & CodiceValv.ToString & ") " & _
                            "ORDER BY " & TabGiriValvole.Name & ".[" & KitColKv & "]"

                current = eseguiQuery(strSQL, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

                If Not current Is Nothing Then
                    Try
                        If current.Read Then

                            ' The first row seeds the previous point; each following row forms a
                            ' segment with the one before it.
                            Dim NextKvToCheck As Double = CDbl(current(KitColKv))
                            Dim PrevKvToCheck As Double
                            ' Commas are turned into dots so that positions stored with a comma
                            ' separator parse under the invariant culture below.
                            Dim NextPosiz As String = (current(KitColPosiz).ToString.Replace(",", "."))

                            Do While current.Read

                                PrevKvToCheck = NextKvToCheck
                                Dim PrevPosiz As String = NextPosiz
                                NextKvToCheck = CDbl(current(KitColKv))
                                NextPosiz = (current(KitColPosiz).ToString.Replace(",", "."))

                                ' The first segment whose ends include KvBil wins, and a value
                                ' equal to a row's Kv matches the segment ending there. KvBil
                                ' below the first Kv or above the last, or a table with one row,
                                ' matches no segment.
                                If KvBil >= PrevKvToCheck AndAlso KvBil <= NextKvToCheck Then

                                    ' -1e20 remains when parsing fails, so non-numeric positions
                                    ' fall into the text branch below.
                                    Dim NextPosizDbl As Double = -1.0E+20
                                    Dim PrevPosizDbl As Double = -1.0E+20
                                    Double.TryParse(NextPosiz, NumberStyles.Any, CultureInfo.InvariantCulture, NextPosizDbl)
                                    Double.TryParse(PrevPosiz, NumberStyles.Any, CultureInfo.InvariantCulture, PrevPosizDbl)
                                    'adesso calcolo la posizione valvola necessaria a contenere il Kv richiesto
                                    If NextPosizDbl > 0 AndAlso PrevPosizDbl > 0 Then
                                        'posizione calcolata al centesimo
                                        Dim xTemp As Double = PrevPosizDbl + ((NextPosizDbl - PrevPosizDbl) * ((KvBil - PrevKvToCheck) / (NextKvToCheck - PrevKvToCheck)))
                                        ' Example of the interpolation: rows Kv 1.0 at position 2
                                        ' and Kv 2.0 at position 3 with KvBil 1.4 give 2 + 1 × 0.4
                                        ' = 2.40. The F2 format follows the current culture, so
                                        ' the decimal separator may be a comma.
                                        Posizione = String.Format("{0:F2}", xTemp)
                                    Else
                                        ' When the two positions are not both positive numbers,
                                        ' the result is the previous position text plus the
                                        ' fraction of the segment: position A with fraction 0.4
                                        ' gives A+0.40.
                                        Dim xTemp As Double = (KvBil - PrevKvToCheck) / (NextKvToCheck - PrevKvToCheck)
                                        Dim sTemp As String = String.Format("{0:F2}", xTemp)
                                        Posizione = PrevPosiz & "+" & sTemp
                                    End If

                                    ' Stops at the first bracketing segment; the reader is closed
                                    ' after the Try.
                                    Exit Do
                                End If
                            Loop

                            ' An empty position after the scan means no segment contained KvBil.
                            If Len(Posizione) = 0 Then
                                Posizione = "Il campo di regolazione della valvola non comprende il Kv richiesto!"
                                TrovaPosizioneValvola = 1
                            Else
                                TrovaPosizioneValvola = 0
                            End If

                        Else
                            ' The valve exists but has no Kv rows.
                            Posizione = "Non ci sono posizioni di regolazione memorizzate per quasta valvola!"
                            TrovaPosizioneValvola = 1
                        End If
                    Catch ex As Exception
                        ' On an exception, such as a non-numeric Kv, the reader is closed here and
                        ' the failure is reported as missing regulation data.
                        chiudiDataReader(current, ValvGiriTabElements.DataBase.DBConnection, errRepeat)
                        Posizione = "Non ci sono posizioni di regolazione memorizzate per quasta valvola!"
                        TrovaPosizioneValvola = 1
                    End Try
                Else
                    Posizione = "Non ci sono posizioni di regolazione memorizzate per quasta valvola!"
                    TrovaPosizioneValvola = 1
                End If

                ' Closes the reader on the normal paths.
                chiudiDataReader(current, ValvGiriTabElements.DataBase.DBConnection, errRepeat)

            Else
                Posizione = "Valvola non trovata!"
                TrovaPosizioneValvola = 1
            End If

        Else
            Posizione = "Valvola non trovata!"
            TrovaPosizioneValvola = 1
        End If

        ' Restores the cursor only if this call set it.
        If bShowWaitCursor Then System.Windows.Forms.Cursor.Current = Cursors.Default

    End Function

    ''' <summary>
    ''' Opens the Kv calculator in editable mode, in Pa and kg/h, with the current values. OK copies
    ''' Kv, pressure drop and flow back into the ByRef arguments and returns 0; any other dialog
    ''' result returns 1 and leaves them unchanged.
    ''' </summary>
    Public Function ApriCalcoloKv(ByVal frmOwner As IWin32Window, ByRef vdblPortata As Double, ByRef vdblDp As Double, ByRef vdblKv As Double, ByRef vshtOptionUM As Short) As Long
        ApriCalcoloKv = 0
        Dim F As New frmK(False, True, vdblDp, vdblPortata, 2, vdblKv, eDpUM.daPa, ePortataUM.kg_h)
        If F.ShowDialog(frmOwner) = DialogResult.OK Then
            ' The Kv is read from the form's txtK box through TextD; pressure drop and flow come
            ' from form properties.
            vdblKv = F.txtK.TextD
            vdblDp = F.DP
            vdblPortata = F.Portata
        Else
            ApriCalcoloKv = 1
        End If
    End Function
    ''' <summary>
    ''' Overload with caller-chosen units and a read-only switch. In read-only mode nothing is
    ''' copied back, but OK still returns 0.
    ''' </summary>
    Public Function ApriCalcoloKv(ByVal frmOwner As IWin32Window, ByRef vdblPortata As Double, ByVal vePortataUM As ePortataUM, ByRef vdblDp As Double, ByVal veDpUm As eDpUM, ByRef vdblKv As Double, ByVal vblnReadOnly As Boolean) As Long
        'resituisce 0 se va tutto bene, 1 altrimenti
        Dim F As New frmK(vblnReadOnly, True, vdblDp, vdblPortata, 2, vdblKv, veDpUm, vePortataUM)
        If F.ShowDialog(frmOwner) = DialogResult.OK Then
            ' Values are copied back only when the form was editable.
            If Not vblnReadOnly Then
                vdblKv = F.txtK.TextD
                vdblDp = F.DP
                vdblPortata = F.Portata
            End If
            ApriCalcoloKv = 0
        Else
            ApriCalcoloKv = 1
        End If
    End Function

End Module
End Namespace

' Part of the archive module, this code serves several callers over the same table of open
' archives. It picks a pump's working point by evaluating its stored polynomial curves against a
' requested operating curve. It also opens the layered-structure dialogs and computes upper and
' lower transmittance around a panel layer. It can render a structure's layers to an image file,
' and it selects or inserts single records. Every archive-backed method first opens the archive if
' its key is absent from TabArchivi, because table lookups need an open archive. SelezionaDato
' leaves its match in the shared current-record variables, mlstData and mintCurrent.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO

Imports Valvano
Imports Valvano.EcDataObj
Imports Valvano.EcDitte
Imports Valvano.Stratigrafia
Imports Valvano.Stratigrafia.CalcoliStratigrafia

Namespace EcArch
Partial Public Module modArchivi


#Region "Gestione tabelle"


#Region "Membri privati"


#End Region 'Membri privati

#End Region 'Gestione tabelle


#Region "Apertura e chiusura"

#Region "Metodi pubblici"

  ''' <summary>
  ''' Verifica la presenza di curve nella tabella del database pompe
  ''' </summary>
  ''' <param name="CodicePompa">Codice della pompa da cercare</param>
  ''' <param name="vobjECArch">Tipo dell?archivio da utilizzare: 0=Generico,1=Utente</param>
  ''' <param name="NumCurva">Indice della curva da esaminare nell?intorno della curva richiesta</param>
  ''' <param name="DatiCurve">Dati delle curve richieste. </param>
  ''' <param name="dblNewW">Restituisce il valore della nuova curva</param>
  ''' <param name="dblNewDp">Restituisce il valore della nuova curva</param>
  ''' <remarks></remarks>
  ''' 
  ''' <revisionHistory>
  ''' <revision date="10/08/2012">
  '''restituisce anche due valori di intersezione sugli assi (per intersezioni immaginarie)
  ''' </revision>
  ''' </revisionHistory>
  Function CalcolaDPPompaCurva(ByVal CodicePompa As Long, ByVal vobjECArch As eArcType, ByVal NumCurva As Long, ByVal DatiCurve(,) As Double,
                               ByRef dblNewW As Double, ByRef dblNewDp As Double, ByRef dblDpIntersez1 As Double, ByRef dblDpIntersez2 As Double) As Long


    ' Starts as failure and only becomes 0 at the end of the pump branch, so any early exit, a
    ' non-pump type or a swallowed exception returns 1.
    Dim rVal As Long = 1 '0=ok; 1=errore

    'inizializza
    dblNewW = 0
    ' All four outputs are zeroed first, so callers read 0 on every failure path.
    dblNewDp = 0
    dblDpIntersez1 = 0
    dblDpIntersez2 = 0
    ' Only lowered when an archive had to be opened here; an archive that is already open leaves
    ' it True.
    Dim blnOk As Boolean = True
    '

    Dim rsPompe As clsTabCurvePompe = Nothing
    ' These four table handles all come from the same pump archive and supply both the table names
    ' and the field names used to build the SQL below.
    Dim rsPompeE As clsGenericElementsTable = Nothing
    Dim Tabella As clsGenericTable = Nothing
    Dim rsCoeff As clsTabCoefficientiPompe = Nothing

    ' Track whether each query helper opened the shared connection, so that chiudiDataReader can
    ' close it again after each read.
    Dim blnCPompe_open As Boolean = False, blnPC_open As Boolean = False, blnCC_open As Boolean = False

    Call ARCHIVIOInit(False, True)

    ' Anything other than EC is treated as the user archive.
    If vobjECArch = eArcType.EC Then
      If Not (TabArchivi.ContainsKey(checkArcType(eArcType.EC, eArcDB.Pompe))) Then
        blnOk = blnOk And ApriArchivio(eArcDB.Pompe, eArcType.EC, eCodFinestra.Selezione, True)
      End If
    Else
      If Not (TabArchivi.ContainsKey(checkArcType(eArcType.US, eArcDB.Pompe))) Then
        blnOk = blnOk And ApriArchivio(eArcDB.Pompe, eArcType.US, eCodFinestra.Selezione, True)
      End If
    End If

    If blnOk Then

      ' The archive is indexed directly by archive type times 100 plus the database id, not
      ' through checkArcType.
      Tabella = CType(TabArchivi((vobjECArch * 100) + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Gruppi)
      rsPompeE = CType(TabArchivi((vobjECArch * 100) + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Elementi)
      rsPompe = CType(TabArchivi((vobjECArch * 100) + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Dettagli)
      rsCoeff = CType(TabArchivi((vobjECArch * 100) + eArcDB.Pompe), clsGenericArchive).TrovaTabella(eArcTable.Coefficienti)

      '***** intercetto i campi x comporre le stringhe SQL *****
      Dim w() As Double = {DatiCurve(0, 0), DatiCurve(1, 0)}
      Dim p() As Double = {DatiCurve(0, 1), DatiCurve(1, 1)}
      Dim dp() As Double = {DatiCurve(0, 2), DatiCurve(1, 2)}
      Dim gf() As Double = {DatiCurve(0, 3), DatiCurve(1, 3)}
      Dim exp() As Double = {DatiCurve(0, 4), DatiCurve(1, 4)}
      Dim scale() As Double = {DatiCurve(0, 5), DatiCurve(1, 5)}
      ' Field names are taken by column position from the table metadata, so the SQL follows
      ' whatever the columns are actually called; brackets allow spaces in names.
      Dim CodiceCurvaC As String = rsPompeE.infoTabella(1, eDatoTabella.NomeCampo).ToString
      Dim CodiceCurvaT As String = Tabella.infoTabella(2, eDatoTabella.NomeCampo).ToString
      Dim CodicePompaT As String = Tabella.infoTabella(0, eDatoTabella.NomeCampo).ToString
      Dim CodiceCurvaPompaC As String = rsPompeE.infoTabella(8, eDatoTabella.NomeCampo).ToString
      Dim pLineIn As String = rsPompeE.infoTabella(0, eDatoTabella.NomeCampo).ToString

      '******************
      Dim SQL As String = "SELECT " & Tabella.Name & ".[" & CodiceCurvaT & "], " & rsPompeE.Name & ".[" & pLineIn & "] " &
                          "FROM " & Tabella.Name & " " &
                          "INNER JOIN " & rsPompeE.Name & " ON " & _
                          Tabella.Name & ".[" & CodicePompaT & "]=" & rsPompeE.Name & ".[" & CodiceCurvaPompaC & "] " &
                          "WHERE " & rsPompeE.Name & ".[" & pLineIn & "] = " & CodicePompa.ToString()
      ' The query above joins the group table to the elements table on the pump code and keeps
      ' rows whose input line equals CodicePompa; only the first row's curve-type value is used.
      Dim rsPompeE_Curve As DbDataReader = Nothing

      Dim con As DbConnection = rsPompeE.DataBase.DBConnection


      '*** apre curve stessa pompa (se esiste)
      rsPompeE_Curve = modDBManagement.eseguiQuery(SQL, con, blnCPompe_open)

      If Not rsPompeE_Curve Is Nothing Then
        Try
          ' An empty result leaves rVal at 1 and skips all curve work.
          If rsPompeE_Curve.Read Then
            'trovata
            Dim mlngTipoP As Integer = Convert.ToInt32(rsPompeE_Curve(CodiceCurvaT))

            ' The reader is closed and cleared before continuing, so the shared connection is free
            ' for later queries and Finally does not close it twice.
            modDBManagement.chiudiDataReader(rsPompeE_Curve, rsPompeE.DataBase.DBConnection, blnCPompe_open)
            rsPompeE_Curve = Nothing

            ' Only type 0 is processed; any other type returns 1 with zeroed outputs.
            If (mlngTipoP = 0) Then  'se Pompa
              '******************
              Dim ilinee() As Integer = {-1, -1}
              Dim arrDP() As Double = {0, 0}

              Dim arrW() As Double = {0, 0}
              Dim blnIntersezOk() As Boolean = {False, False}

              '********* legge curve pompaE


              '**********

              Dim pCodice As String = rsPompe.infoTabella(0, eDatoTabella.NomeCampo).ToString ' "Codice"

              ' Output line, input line, type (read later as polynomial degree), and min and max
              ' flow, all taken by column position from the curve table.
              Dim pLineOut As String = rsPompe.infoTabella(2, eDatoTabella.NomeCampo).ToString ' "Linea output"
              Dim pLineInP As String = rsPompe.infoTabella(1, eDatoTabella.NomeCampo).ToString ' "Linea input"

              Dim pTipo As String = rsPompe.infoTabella(6, eDatoTabella.NomeCampo).ToString ' "Tipo"
              Dim pPortataMin As String = rsPompe.infoTabella(4, eDatoTabella.NomeCampo).ToString ' "Portata m3/ora min"
              Dim pPortataMax As String = rsPompe.infoTabella(5, eDatoTabella.NomeCampo).ToString ' "Portata m3/ora Max"


              ' The count and data queries share FromSQL and WhereSQL, so the count matches the
              ' rows the data query returns.
              Dim NumCurveSQL As String = "SELECT Count(" & rsPompe.Name & ".[" & pCodice & "]) AS NumCurve"
              Dim DatiSQL As String = "SELECT " & rsPompe.Name & ".[" & pCodice & "], " & rsPompe.Name & ".[" & pLineOut & "], " & rsPompe.Name & ".[" & pTipo & "], " & rsPompe.Name & ".[" & pPortataMin & "], " & rsPompe.Name & ".[" & pPortataMax & "] "
              Dim FromSQL As String = " FROM " & rsPompeE.Name & " " & _
                                      "INNER JOIN " & rsPompe.Name & " ON " & rsPompeE.Name & ".[" & pLineIn & "]=" & rsPompe.Name & ".[" & pLineInP & "]"
              Dim WhereSQL As String = " WHERE " & rsPompeE.Name & ".[" & pLineIn & "] = " & CodicePompa.ToString()
              '****************


              Dim rsPompeT_Curve As DbDataReader = Nothing


              '*** apre curve stessa pompa (se esiste)
              Dim strSQL As String = NumCurveSQL & FromSQL & WhereSQL
              ' This first count seeds NumCurvaTrovata; each pass recounts and keeps the larger
              ' value.
              rsPompeT_Curve = modDBManagement.eseguiQuery(strSQL, rsPompe.DataBase.DBConnection, blnPC_open)

              ' Stays 0 when the reader is Nothing or has no row.
              Dim NumCurvaTrovata As Integer = 0 'num curve P

              ' Exceptions are swallowed; Finally closes the reader only if it was not already
              ' closed and set to Nothing.
              If Not rsPompeT_Curve Is Nothing Then
                Try
                  If rsPompeT_Curve.Read Then
                    'trovata
                    NumCurvaTrovata = Convert.ToInt32(rsPompeT_Curve("NumCurve"))
                  End If
                  modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                  rsPompeT_Curve = Nothing

                Catch ex As Exception
                Finally
                  If Not IsNothing(rsPompeT_Curve) Then
                    modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                  End If
                End Try
              End If

              '****************

              Dim currP As Double = 0

              '********* ciclo nr_pag
              For nr_pag As Integer = 0 To 1 'massimo 2
                Dim CurrDP As Double = 0

                If (dp(0) >= dp(1)) Then
                  currP = dp(0)
                  CurrDP = p(0) * 60
                Else
                  currP = dp(1)
                  CurrDP = p(1) * 60
                End If

                ' The query parts are rebuilt on each pass; they match the ones above except for
                ' the parentheses around the condition.
                NumCurveSQL = "SELECT Count(" & rsPompe.Name & ".[" & pCodice & "]) AS NumCurve"
                DatiSQL = "SELECT " & rsPompe.Name & ".[" & pCodice & "], " & rsPompe.Name & ".[" & pLineOut & "], " & rsPompe.Name & ".[" & pTipo & "], " & rsPompe.Name & ".[" & pPortataMin & "], " & rsPompe.Name & ".[" & pPortataMax & "] "
                FromSQL = " FROM " & rsPompeE.Name & " " & _
                          "INNER JOIN " & rsPompe.Name & " ON " & rsPompeE.Name & ".[" & pLineIn & "]=" & rsPompe.Name & ".[" & pLineInP & "]"
                WhereSQL = " WHERE (" & rsPompeE.Name & ".[" & pLineIn & "] = " & CodicePompa.ToString() & ")"

                '*** apre curve stessa pompa (se esiste)
                strSQL = NumCurveSQL & FromSQL & WhereSQL
                ' The count is re-read on every pass.
                rsPompeT_Curve = modDBManagement.eseguiQuery(strSQL, rsPompe.DataBase.DBConnection, blnPC_open)

                If Not rsPompeT_Curve Is Nothing Then
                  Dim NumCurveTrovateStessaP As Integer = 0
                  Try
                    If rsPompeT_Curve.Read Then
                      'trovata
                      NumCurveTrovateStessaP = Convert.ToInt32(rsPompeT_Curve("NumCurve"))
                      ' NumCurveTrovateStessaP ends as the larger of the earlier and current
                      ' counts, and it sizes the per-curve arrays below.
                      NumCurvaTrovata = Math.Max(NumCurvaTrovata, NumCurveTrovateStessaP)
                      NumCurveTrovateStessaP = NumCurvaTrovata
                    End If
                    modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                    rsPompeT_Curve = Nothing
                  Catch ex As Exception
                  Finally
                    If Not IsNothing(rsPompeT_Curve) Then
                      modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                    End If
                  End Try

                  ' A zero count marks this pass as failed without running the data query.
                  If NumCurveTrovateStessaP > 0 Then
                    '*** apre curve
                    strSQL = DatiSQL & FromSQL & WhereSQL
                    ' The data query has no ORDER BY, so NumCurva is a 1-based position in the
                    ' order the provider returns rows.
                    rsPompeT_Curve = modDBManagement.eseguiQuery(strSQL, rsPompe.DataBase.DBConnection, blnPC_open)
                    If Not rsPompeT_Curve Is Nothing Then

                      Try
                        ' MM(0) begins huge and MM(1) hugely negative so that the first evaluated
                        ' curve becomes both the running minimum and the running maximum; Ilin and
                        ' MaxDP hold that curve's output line and array index.
                        Dim MM() As Double = {100000000000000000000.0, (-100000000000000000000.0)}
                        Dim Ilin() As Integer = {-1, -1}
                        'per verifica intersezione
                        Dim Max_Temp(NumCurveTrovateStessaP - 1) As Double 'temperatura massima per ogni curva
                        Dim DP_Abscissa_W(NumCurveTrovateStessaP - 1) As Double
                        Dim Curr_DP(NumCurveTrovateStessaP - 1) As Double
                        Dim TipoP(NumCurveTrovateStessaP - 1) As String

                        Dim MaxDP() As Integer = {-1, -1}

                        ' Every row is read in turn only to advance the reader; only the row at
                        ' position NumCurva is evaluated, so at most one curve per pass fills the
                        ' min and max trackers.
                        For i As Integer = 1 To NumCurveTrovateStessaP
                          rsPompeT_Curve.Read()

                          ' If NumCurva is outside 1..count, no curve is evaluated, MaxDP stays
                          ' -1, and the indexing at 344 throws; the Catch then leaves this pass
                          ' flagged as failed.
                          If (i = NumCurva) Then


                            ' Flow limits, curve code and output line of the selected row; the
                            ' type column is read as the polynomial degree.
                            Dim CurrPMin As Double = Convert.ToDouble(rsPompeT_Curve(pPortataMin))
                            Dim CurrPMax As Double = Convert.ToDouble(rsPompeT_Curve(pPortataMax))
                            Dim num_curva As Integer = Convert.ToInt32(rsPompeT_Curve(pCodice))

                            TipoP(i - 1) = rsPompeT_Curve(pLineOut).ToString
                            Dim PotComp As Integer = Convert.ToInt32(rsPompeT_Curve(pTipo))

                            '********************************************************
                            'legge coefficienti

                            Dim pTipoC As String = rsCoeff.infoTabella(0, eDatoTabella.NomeCampo).ToString ' "Tipo"
                            Dim pSerie As String = rsCoeff.infoTabella(1, eDatoTabella.NomeCampo).ToString
                            Dim pCoeff As String = rsCoeff.infoTabella(2, eDatoTabella.NomeCampo).ToString ' "Coeff"

                            ' The coefficients are joined through the curve table on curve code =
                            ' series and filtered by both pump and curve code. Sorting by series
                            ' and then by type puts them in power order for the evaluation below.
                            SQL = "SELECT " & rsCoeff.Name & ".[" & pCoeff & "]" & _
                                  " FROM " & rsPompeE.Name & " " & _
                                  "INNER JOIN (" & rsPompe.Name & " INNER JOIN " & rsCoeff.Name & " ON " & _
                                              rsPompe.Name & ".[" & pCodice & "] = " & rsCoeff.Name & ".[" & pSerie & "]) ON " & _
                                  rsPompeE.Name & ".[" & pLineIn & "]=" & rsPompe.Name & ".[" & pLineInP & "]"
                            Dim strWhere As String = " WHERE ((" & rsPompeE.Name & ".[" & pLineIn & "] = " & CodicePompa.ToString() & ") AND (" & rsPompe.Name & ".[" & pCodice & "] = " & num_curva.ToString() & "))"
                            Dim strSort As String = " ORDER BY " & rsCoeff.Name & ".[" & pSerie & "], " & rsCoeff.Name & ".[" & pTipoC & "]"
                            '*** esecuzione query
                            SQL = SQL & strWhere & strSort

                            Dim rsTab As DbDataReader = Nothing

                            rsTab = modDBManagement.eseguiQuery(SQL, rsCoeff.DataBase.DBConnection, blnCC_open)
                            'verifica lettura riuscita
                            If Not rsTab Is Nothing Then
                              Try
                                Dim arrCoeff() As Double = Nothing

                                ' ReDim gives PotComp + 1 slots, and exactly that many rows are
                                ' read. Fewer rows make a Read fail, and the field access then
                                ' throws into the Catch, which skips this curve.
                                ReDim arrCoeff(PotComp)

                                For z As Integer = 0 To PotComp
                                  rsTab.Read()
                                  arrCoeff(z) = Convert.ToDouble(rsTab(pCoeff))
                                Next

                                modDBManagement.chiudiDataReader(rsTab, rsCoeff.DataBase.DBConnection, blnCC_open)
                                rsTab = Nothing

                                If Not arrCoeff Is Nothing Then
                                  ' The evaluation point is raised to the curve's minimum flow
                                  ' when below it; it is not capped at the maximum.
                                  Dim currPM As Double = CurrDP
                                  If (currPM < CurrPMin) Then currPM = CurrPMin

                                  'calcola
                                  Dim DPValueW As Double = arrCoeff(0)
                                  Dim currPMAll As Double = currPM
                                  For q As Integer = 1 To UBound(arrCoeff)
                                    DPValueW += arrCoeff(q) * currPMAll
                                    currPMAll *= currPM
                                  Next

                                  ' Scaled by 10^-4 (22 becomes 0.0022); this value is what the
                                  ' min/max trackers and the bracket search compare with currP.
                                  Max_Temp(i - 1) = DPValueW * 10 ^ -4
                                  '---------------intersezione----------------------
                                  Dim currPo As New clsPompaCompatibile
                                  currPo.blnElettronica = False
                                  currPo.lngCodice = CodicePompa
                                  currPo.CalcolaCurva(arrCoeff, CurrPMin, CurrPMax, False)
                                  currPo.ConvertValues(1 / 60, 10 ^ -4)

                                  Dim P_Intersez As Double = 0
                                  Dim DP_Intersez As Double = 0
                                  'verifica SE punto curva potenza richiesta è compreso fra p-min e p-max della curva
                                  Dim CurvaPU() As Double = {w(nr_pag), p(nr_pag), dp(nr_pag), gf(nr_pag), exp(nr_pag)}

                                  'verifica SE la curva ha intersezioni con le altre
                                  If (currPo.IntersecaCurva(CurvaPU, P_Intersez, DP_Intersez)) Then
                                    DP_Abscissa_W(i - 1) = DP_Intersez
                                    Curr_DP(i - 1) = P_Intersez
                                  End If
                                  '---------------------------------------------------------------
                                  If Max_Temp(i - 1) < MM(0) Then
                                    MM(0) = Max_Temp(i - 1)
                                    Ilin(0) = CType(TipoP(i - 1), Integer)
                                    MaxDP(0) = i - 1
                                  End If
                                  If Max_Temp(i - 1) > MM(1) Then
                                    MM(1) = Max_Temp(i - 1)
                                    Ilin(1) = CType(TipoP(i - 1), Integer)
                                    MaxDP(1) = i - 1
                                  End If
                                End If
                              Catch ex As Exception
                              Finally
                                If Not IsNothing(rsTab) Then
                                  modDBManagement.chiudiDataReader(rsTab, rsCoeff.DataBase.DBConnection, blnCC_open)
                                End If
                              End Try
                            End If

                          End If
                        Next

                        ' If the target is at or above the highest value, the highest curve is
                        ' used; if at or below the lowest, the lowest curve is used; otherwise it
                        ' is bracketed.
                        If currP >= MM(1) Then
                          arrW(nr_pag) = DP_Abscissa_W(MaxDP(1))
                          arrDP(nr_pag) = Curr_DP(MaxDP(1))
                          ilinee(nr_pag) = Ilin(1)
                        ElseIf currP <= MM(0) Then
                          arrW(nr_pag) = DP_Abscissa_W(MaxDP(0))
                          arrDP(nr_pag) = Curr_DP(MaxDP(0))
                          ilinee(nr_pag) = Ilin(0)
                        Else
                          ' Finds the largest value not above currP. Both loops write the same
                          ' temp variables, so a match in the second loop overrides this one.
                          Dim Max As Double = MM(0)
                          Dim num_linea_C As Integer = Ilin(0)
                          Dim Curr_DP_temp As Double = 0
                          Dim DP_Abscissa_W_temp As Double = 0
                          For i As Integer = 0 To NumCurveTrovateStessaP - 1
                            If Max_Temp(i) >= Max And Max_Temp(i) <= currP Then
                              Max = Max_Temp(i)
                              num_linea_C = CInt(TipoP(i))
                              Curr_DP_temp = Curr_DP(i)
                              DP_Abscissa_W_temp = DP_Abscissa_W(i)
                            End If
                          Next

                          ' Finds the smallest value not below currP, and its line is the one
                          ' returned. For values {0.002, 0.005} and currP 0.003, the 0.005 curve
                          ' supplies the result.
                          Dim Min As Double = MM(1)
                          Dim num_linea_L As Integer = Ilin(1)
                          For i As Integer = 0 To NumCurveTrovateStessaP - 1
                            If Max_Temp(i) <= Min And Max_Temp(i) >= currP Then
                              Min = Max_Temp(i)
                              num_linea_L = CInt(TipoP(i))
                              Curr_DP_temp = Curr_DP(i)
                              DP_Abscissa_W_temp = DP_Abscissa_W(i)
                            End If
                          Next

                          arrW(nr_pag) = DP_Abscissa_W_temp
                          arrDP(nr_pag) = Curr_DP_temp
                          ilinee(nr_pag) = num_linea_L
                        End If

                        ' Reached only if the selection above did not throw.
                        blnIntersezOk(nr_pag) = True

                        modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                        rsPompeT_Curve = Nothing
                      Catch ex As Exception

                      Finally
                        If Not IsNothing(rsPompeT_Curve) Then
                          modDBManagement.chiudiDataReader(rsPompeT_Curve, rsPompe.DataBase.DBConnection, blnPC_open)
                        End If
                      End Try
                    End If
                  Else
                    ' Set only when the count is zero; a reader that is Nothing leaves the flag
                    ' False from its start value.
                    blnIntersezOk(nr_pag) = False
                  End If
                End If
              Next

              '***** aggiunto il 4/11/2009 *****
              If (arrDP(0) >= arrDP(1)) Then
                ' The pass with the larger arrDP wins; ties go to pass 0. The outputs are crossed:
                ' dblNewDp receives arrW and dblNewW receives arrDP, and both intersection outputs
                ' get the same arrW value. For example, arrDP {4, 2} selects pass 0.
                dblNewDp = arrW(0)
                dblNewW = arrDP(0)

                'per visualizzare punti di intersezione
                dblDpIntersez1 = arrW(0)
                dblDpIntersez2 = arrW(0)
              Else
                dblNewDp = arrW(1)
                dblNewW = arrDP(1)

                'per visualizzare punti di intersezione
                dblDpIntersez1 = arrW(1)
                dblDpIntersez2 = arrW(1)
              End If
              '***** fine agiunta
              rVal = IIf(blnIntersezOk(0) Or blnIntersezOk(1), 0, 1)
              '***************************************

            End If

          End If ' Fine POMPA

        Catch ex As Exception
        Finally
          ' Closes the first reader only if the exception came before its normal close.
          If Not IsNothing(rsPompeE_Curve) Then
            modDBManagement.chiudiDataReader(rsPompeE_Curve, rsPompeE.DataBase.DBConnection, blnCPompe_open)
          End If
        End Try
      End If
    End If

    ' 0 if at least one pass succeeded, otherwise 1.
    Return rVal

  End Function

#End Region 'Metodi pubblici
#End Region 'Apertura e chiusura


#Region "Stratigrafia"

  ''' <summary>
  ''' Shows the layer dialog modally for one structure; returns 0 when it closes with OK and 1 for
  ''' any other result. The form is disposed in both cases.
  ''' </summary>
  Public Function ApriStratigrafia611(ByVal frmOwner As IWin32Window,
                                      ByVal vstrDBPath As String,
                                      ByVal vstrDBPwd As String,
                                      ByVal vstrNomeTabStruttura As String,
                                      ByVal vstrNomeTabStrati As String,
                                      ByVal vintCodStruttura As Integer,
                                      ByVal vblnShowDatiStruttura As Boolean) As Long

    Dim frmStrati As New frmStrati611(vstrDBPath, vstrDBPwd, vstrNomeTabStruttura, vstrNomeTabStrati, vintCodStruttura, vblnShowDatiStruttura)

    If frmStrati.ShowDialog(frmOwner) = DialogResult.OK Then
      ApriStratigrafia611 = 0
    Else
      ApriStratigrafia611 = 1
    End If
    frmStrati.Dispose()

  End Function
  ''' <summary>
  ''' The same modal dialog, opened on the layer table alone without a structure table or code.
  ''' </summary>
  Public Function ApriStratigrafia611(ByVal frmOwner As IWin32Window,
                                      ByVal vstrDBPath As String,
                                      ByVal vstrDBPwd As String,
                                      ByVal vstrNomeTabStrati As String) As Long

    Dim frmStrati As New frmStrati611(vstrDBPath, vstrDBPwd, vstrNomeTabStrati)

    If frmStrati.ShowDialog(frmOwner) = DialogResult.OK Then
      ApriStratigrafia611 = 0
    Else
      ApriStratigrafia611 = 1
    End If
    frmStrati.Dispose()

  End Function
  ''' <summary>
  ''' Reads a structure's layers, splits them at the first panel layer and computes the
  ''' transmittance of the part above it and of the part from it downward. Always returns 0; both
  ''' outputs stay 0 if the file is missing, no layers are read, or a part is empty.
  ''' </summary>
  Public Function CalcUStrutturaConPannello(ByVal vstrDBPath As String,
                                            ByVal vstrDBPwd As String,
                                            ByVal vstrNomeTabStruttura As String,
                                            ByVal vstrNomeTabStrati As String,
                                            ByVal vintCodStruttura As Integer,
                                            ByVal vblnRivestimento As Boolean,
                                            ByRef rdblUSopra As Double,
                                            ByRef rdblUSotto As Double) As Long

    rdblUSopra = 0
    rdblUSotto = 0

    ' Both the file check and all calculations sit inside this block, so a missing database yields
    ' zeros, not an error.
    If vstrDBPath.Length > 0 AndAlso File.Exists(vstrDBPath) Then

      Dim cnDB As New OleDbConnection
      Dim rcDB As OleDbDataReader = Nothing

      Dim strConn As String = ""
      Dim strSQL As String = ""

      Dim StratiList As EcBindingList(Of Strato) = Nothing
      Dim StratiListSopra As New EcBindingList(Of Strato)
      Dim StratiListSotto As New EcBindingList(Of Strato)

#Region "Read Database"

      '***** 14/11/2012 : eliminato datareader mantenuto aperto durante conversione *****
      '***** Ora viene prelevata una lista generica e successivmente convertita in stratilist *****

      'Apre connessione
      If EcDatabase(cnDB, "Microsoft.Jet.OLEDB.4.0", vstrDBPath, "", vstrDBPwd, strConn) = eDataErr.NoError Then

        ' With an empty table name no query runs, and StratiList stays Nothing.
        If vstrNomeTabStrati.Length > 0 Then
          'crea SQL per stratigrafia
          strSQL = String.Format("SELECT * FROM [{0}]", vstrNomeTabStrati)
          ' -1 means no filter on the structure code, so all rows of the table are read.
          If vintCodStruttura <> -1 Then
            strSQL &= String.Format(" WHERE Codice = {0}", vintCodStruttura)
          End If
          ' Layers are ordered by layer number, and the split into upper and lower parts depends
          ' on this order.
          strSQL &= " ORDER BY Strato ASC"

          'apre datareader forward only
          If EcForwardOnly(rcDB, strSQL, cnDB, strConn) = eDataErr.NoError Then
            ' The list is built fully before the reader is closed, so no reader is held open while
            ' the layers are processed.
            StratiList = modStratigrafia.creaListaStrati(rcDB)
          End If

          EcObjClose(rcDB)

        End If

      End If

      ' The connection is closed here whether or not it opened successfully.
      EcObjClose(cnDB)
#End Region

      '*****************************************************************************************

      'CalcUStrutturaConPannello
      If Not StratiList Is Nothing AndAlso StratiList.Count > 0 Then
        'ricerca pannelli
        Dim ixStrPann As Integer = -1
        ' A material code whose second character is lowercase 'p' marks a panel. A code of 'e'
        ' followed by a number below 100 is tagged as Materassino, for example "e12"; both checks
        ' need at least two characters.
        For i As Integer = 0 To StratiList.Count - 1
          If Not StratiList(i).Materiale Is Nothing AndAlso _
            StratiList(i).Materiale.Codice.Length > 1 AndAlso _
            StratiList(i).Materiale.Codice.Chars(1) = "p" Then
            ' ixStrPann keeps the last panel index, but the split only depends on whether any
            ' panel has been seen yet.
            ixStrPann = i
            StratiList(i).Materiale.Famiglia = eMatFamiglie.TipoP
          ElseIf Not StratiList(i).Materiale Is Nothing AndAlso _
            StratiList(i).Materiale.Codice.Length > 1 AndAlso _
            StratiList(i).Materiale.Codice.Chars(0) = "e" AndAlso _
            IsNumeric(StratiList(i).Materiale.Codice.Substring(1)) AndAlso _
            Integer.Parse(StratiList(i).Materiale.Codice.Substring(1)) < 100 Then
            StratiList(i).Materiale.Famiglia = eMatFamiglie.Materassino
          End If
          ' Before any panel is found, layers go to the upper list; the first layer is left out
          ' when vblnRivestimento is True. The panel layer itself and all later layers go to the
          ' lower list.
          If ixStrPann = -1 Then
            'se non ancora inserito pannello keep
            If i <> 0 OrElse vblnRivestimento = False Then
              StratiListSopra.Add(StratiList(i))
            End If
          Else
            'se pannello già individuato
            StratiListSotto.Add(StratiList(i))
          End If
        Next
        'calcolo resistenza superficiale esterna_ultimo strato
        Dim Rse_Ext As Double = CalcoliStratigrafia.ResLim6946_strOp(eResLiminare.Std, eCalcTrasm.TrasmFisso006, eHeatFlow.UpFlow, eTipoTrasm.Vetrata, True, 0, 0)
        'USuperioreStruttura
        If StratiListSopra.Count > 0 Then
          ' The upper part passes Rse_Ext in the first of the two resistance arguments and 0 in
          ' the second; the lower call at 566 swaps them.
          rdblUSopra = CalcoliStratigrafia.TrasmittanzaStruttura(eCalcTrasm.Standard, StratiListSopra, eTipoElem.VetraturaOpaca, eHeatFlow.UpFlow, Rse_Ext, 0, False)
        End If
        'UInferioreStruttura
        If StratiListSotto.Count > 0 Then
          rdblUSotto = CalcoliStratigrafia.TrasmittanzaStruttura(eCalcTrasm.Standard, StratiListSotto, eTipoElem.VetraturaOpaca, eHeatFlow.UpFlow, 0, Rse_Ext, False)
        End If

      End If

    End If

    ' Success is reported even when nothing could be computed.
    Return 0

  End Function
  ''' <summary>
  ''' Renders a structure's layers through an off-screen layer control and saves them in the format
  ''' chosen by the file extension. Returns 1 without drawing for an unsupported extension, and 0
  ''' after saving.
  ''' </summary>
  Public Function CreaImmagineStratigrafia(ByVal vstrImagePath As String,
                                           ByVal vintImageWidth As Integer,
                                           ByVal vintImageHeight As Integer,
                                           ByVal vintDrawMode As Integer,
                                           ByVal vblnShowIndices As Boolean,
                                           ByVal vsngImageMargin As Single,
                                           ByVal vsngMaxSpessoreTotale As Single,
                                           ByVal vstrNoLayerString As String,
                                           ByVal vintSelectedLayer As Integer,
                                           ByVal vblnShowSelection As Boolean,
                                           ByVal vstrDBPath As String,
                                           ByVal vstrDBPwd As String,
                                           ByVal vstrNomeTabStrati As String,
                                           ByVal vintCodStruttura As Integer) As Long

    Dim mimeType As ImageFormat

    ' The extension is lowercased, so ".PNG" and ".png" match alike; a path without an extension
    ' falls to Case Else.
    Select Case Path.GetExtension(vstrImagePath).ToLower

      Case ".bmp"
        mimeType = ImageFormat.Bmp

      Case ".gif"
        mimeType = ImageFormat.Gif

      Case ".jpg", ".jpeg"
        mimeType = ImageFormat.Jpeg

      Case ".png"
        mimeType = ImageFormat.Png

      Case Else
        Return 1

    End Select

    'Aggiorna il disegno della struttura
    Dim ctlLayers As New ctlLayersCOM With {.Location = New Point(0, 0),
                                         .Width = vintImageWidth,
                                         .Height = vintImageHeight,
                                         .DrawMode = vintDrawMode,
                                         .ShowIndices = vblnShowIndices,
                                         .ImageMargin = vsngImageMargin,
                                         .MaxSpessoreTotale = vsngMaxSpessoreTotale,
                                         .NoLayerString = vstrNoLayerString,
                                         .SelectedLayer = vintSelectedLayer,
                                         .ShowSelection = vblnShowSelection,
                                         .DBPath = vstrDBPath,
                                         .DBPwd = vstrDBPwd,
                                         .NomeTabStrati = vstrNomeTabStrati,
                                         .CodStruttura = vintCodStruttura}
    ' Loads the layers from the database properties set above; it must run before DrawToBitmap, or
    ' the bitmap would not show the data.
    ctlLayers.UpdateLayers()

    ' The bitmap and the drawing rectangle share the control's size, so the whole control is
    ' captured.
    Dim imgBounds As New Bitmap(vintImageWidth, vintImageHeight)
    Dim rcImage As New Rectangle(0, 0, vintImageWidth, vintImageHeight)

    ctlLayers.DrawToBitmap(imgBounds, rcImage)

    ' Save overwrites an existing file; the bitmap and control are disposed only after the save.
    imgBounds.Save(vstrImagePath, mimeType)
    imgBounds.Dispose()
    ctlLayers.Dispose()

    Return 0

  End Function
#End Region 'Stratigrafia


#Region "Lettura record"

  ''' <summary>
  ''' Opens the archive if needed and selects rows by code in one table; it succeeds only when
  ''' exactly one row matches.
  ''' </summary>
  Public Function SelezionaDato(ByVal vshtArchivio As eArcDB, ByVal vobjTabella As eArcTable, ByVal vobjECArch As eArcType, ByVal vintCodice As Integer) As Long

    Dim intArch As Integer = 0
    Dim lstValori As List(Of Hashtable)

    'Verifica che l?archivio sia gi? stato aperto
    intArch = checkArcType(vobjECArch, vshtArchivio)

    ' The open check uses TabArchivi, but the lookup below goes through mtabArchivi with the same
    ' key.
    If Not TabArchivi.ContainsKey(intArch) Then
      'Se l'archivio non risulta fra quelli aperti, lo apre (altrimenti l'accesso al database dar? errore!!)
      If Not ApriArchivio(vshtArchivio, vobjECArch, eCodFinestra.Selezione, False) Then Return 1
    End If

    lstValori = CType(mtabArchivi(intArch), IGenericArchive).TrovaTabella(vobjTabella).SelectDato(vintCodice)

    ' Zero rows, or more than one row (a duplicate code), count as failure.
    If Not lstValori Is Nothing AndAlso lstValori.Count = 1 Then
      'Aggiorna le variabili indicanti il valore del recordset corrente (per modifiche/cancellazioni)
      CurrentRecordArchive = vshtArchivio
      CurrentRecordTable = vobjTabella
      CurrentArchiveType = vobjECArch

      'Memorizza il valore trovato
      If mlstData Is Nothing Then mlstData = New List(Of Hashtable)

      ' The list is cleared and reused, so it holds only the latest single match, and mintCurrent
      ' points at it.
      mlstData.Clear()
      mlstData.Add(lstValori.Item(0))

      mintCurrent = 0

      Return 0
    Else
      ' On failure all current-record state is reset and mlstData is set to Nothing, so later
      ' edits or deletions cannot act on the previous record.
      CurrentRecordArchive = eArcDB.None
      CurrentRecordTable = eArcTable.None
      CurrentArchiveType = eArcType.None
      mintCurrent = -1
      mlstData = Nothing
    End If

    Return 1

  End Function

#End Region 'Lettura record


#Region "Aggiornamento record"

  ''' <summary>
  ''' Inserts a row into a table of the user archive only, since the archive type is fixed to US. It
  ''' opens that archive if needed, returns False if opening fails, and otherwise returns the
  ''' table's own insert result.
  ''' </summary>
  Public Function InsertDato(ByVal vshtArchivio As eArcDB, ByVal vobjTabella As eArcTable, ByVal vobjValueTable As Hashtable) As Boolean

    Dim intArch As Integer = 0

    'Verifica che l?archivio sia gi? stato aperto
    intArch = checkArcType(eArcType.US, vshtArchivio)

    If Not TabArchivi.ContainsKey(intArch) Then
      'Se l'archivio non risulta fra quelli aperti, lo apre (altrimenti l'accesso al database dar? errore!!)
      If Not ApriArchivio(vshtArchivio, eArcType.US, eCodFinestra.Selezione, False) Then Return False
    End If

    Return CType(mtabArchivi(intArch), clsGenericArchive).TrovaTabella(vobjTabella).InsertDato(vobjValueTable, vshtArchivio, vobjTabella)

  End Function

#End Region 'Aggiornamento record

End Module
End Namespace

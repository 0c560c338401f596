' Shows a pump's characteristic curves in a ZedGraph chart, together with a circuit resistance
' curve and the pump's working point. The constructor takes five tables from one archive. On Load
' the chart is set up first, then LoadCurve fills three grids from those tables. RecalcPumpCurves
' then draws one polynomial curve per curve row, and RecalcCircuitoCurva adds a parabola through
' the point given by WPompa and DpPompa. Those two properties are read during Load, so the caller
' sets them before showing the form.
Imports EcArch.modUtility
Imports Valvano.EcDitte
Imports ZedGraph

Namespace EcArch

    Public Class frmPuntoLavoroPompa

        '-------------------------------------------------------------------------------------
        ' VARIABILI PRIVATE
        '-------------------------------------------------------------------------------------
        Private _PompaCode As Integer = 0

        Private _intArchiveType As eArcType
        ''' <summary>
        ''' Archive type used to build the archive key; it stays -1 only until the constructor
        ''' assigns it.
        ''' </summary>
        Private mobjArcType As eArcType = -1

        Private _WPompa As Double
        Private _DpPompa As Double
        Private _MarcaGen As Integer = -1
        Private mobjTabCurve As clsTabCurvePompe = Nothing
        Private mobjTabPunti As clsTabPuntiPompe = Nothing
        Private mobjTabElementi As clsGenericElementsTable = Nothing
        Private mobjTabGruppi As clsGenericTable = Nothing
        Private mobjTabCoefficienti As clsTabCoefficientiPompe = Nothing

        ''' <summary>
        ''' One shared row per grid. LoadCurve builds its cells from that grid's columns and hands
        ''' it to the matching table as its RowTemplate.
        ''' </summary>
        Private mobjRowCurve As New DataGridViewRow
        Private mobjRowPunti As New DataGridViewRow
        Private mobjRowCoeff As New DataGridViewRow

        '-------------------------------------------------------------------------------------
        ' COSTRUTTORE
        '-------------------------------------------------------------------------------------
        Public Sub New(ByVal vobjArcType As eArcType, ByVal PompaCode As Integer)
            Call InitializeComponent()
            _PompaCode = PompaCode
            _intArchiveType = -1
            mobjArcType = vobjArcType

            ' The archive key is the archive type times 100 plus 6, e.g. type 2 gives 206. Table
            ' indexes 0 to 4 hold groups, elements, curves, points and coefficients. Each
            ' DirectCast throws if a table is not of the expected class.
            mobjTabCurve = DirectCast(DirectCast(TabArchivi.Item(mobjArcType * 100 + 6), clsGenericArchive).TrovaTabella(2), clsTabCurvePompe)
            mobjTabPunti = DirectCast(DirectCast(TabArchivi.Item(mobjArcType * 100 + 6), clsGenericArchive).TrovaTabella(3), clsTabPuntiPompe)
            mobjTabCoefficienti = DirectCast(DirectCast(TabArchivi.Item(mobjArcType * 100 + 6), clsGenericArchive).TrovaTabella(4), clsTabCoefficientiPompe)
            mobjTabElementi = DirectCast(DirectCast(TabArchivi.Item(mobjArcType * 100 + 6), clsGenericArchive).TrovaTabella(1), clsGenericElementsTable)
            mobjTabGruppi = DirectCast(DirectCast(TabArchivi.Item(mobjArcType * 100 + 6), clsGenericArchive).TrovaTabella(0), clsGenericTable)

        End Sub

        '-------------------------------------------------------------------------------------
        ' PROPRIETA
        '-------------------------------------------------------------------------------------
        Public Property WPompa() As Double
            Get
                Return _WPompa
            End Get
            Set(ByVal value As Double)
                _WPompa = value
            End Set
        End Property

        Public Property DpPompa() As Double
            Get
                Return _DpPompa
            End Get
            Set(ByVal value As Double)
                _DpPompa = value
            End Set
        End Property

        Public Property MarcaGen() As Integer
            Get
                Return _MarcaGen
            End Get
            Set(ByVal value As Integer)
                _MarcaGen = value
            End Set
        End Property

        '-------------------------------------------------------------------------------------
        ' BTN ESCI
        '-------------------------------------------------------------------------------------
        Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
            ' Setting DialogResult closes the dialog when it is shown modally, so the caller
            ' always gets OK from this button.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End Sub

        '-------------------------------------------------------------------------------------
        ' AVVIO FORM
        '-------------------------------------------------------------------------------------
        Private Sub frmPuntoLavoroPompa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
            ' The chart must be configured before LoadCurve, because LoadCurve draws its curves
            ' into this pane.
            SetupGraphControl()
            LoadCurve()
        End Sub

        '-------------------------------------------------------------------------------------
        ' SET PROPRIETA GRAPH CONTROL
        '-------------------------------------------------------------------------------------
        Public Sub SetupGraphControl()
            ' Setup Basic Configuration here.
            ' Disabilita la selezione degli elementi grafici
            GraphControl.IsEnableSelection = False
            ' Disabilita tutti gli zoom
            GraphControl.IsEnableZoom = False
            ' disabilita lo zoom verticale e orizzontale
            GraphControl.IsEnableVZoom = False
            GraphControl.IsEnableHZoom = False
            ' Disabilita le image Pan, sposta l'area del grafico.
            GraphControl.IsEnableVPan = False
            GraphControl.IsEnableHPan = False
            ' Disabilita lo zoom tramite la rotella del mouse
            GraphControl.IsEnableWheelZoom = False
            GraphControl.IsShowContextMenu = False


            ' X carries flow in kg/h and Y carries pressure difference in daPa. The working point
            ' set through WPompa and DpPompa is plotted in these same units.
            Dim pane As GraphPane = GraphControl.GraphPane
            ' Imposto il titolo del grafico
            pane.Title.Text = My.Resources.strPompaGraphTitle
            pane.XAxis.Title.Text = My.Resources.strPortata & " [" & My.Resources.strUM_kg_h & "]"
            pane.XAxis.MajorGrid.IsVisible = True
            pane.XAxis.MajorGrid.Color = Color.LightGray
            ' With DashOff at zero there is no gap between dashes, so the grid lines draw solid.
            pane.XAxis.MajorGrid.DashOff = 0

            pane.YAxis.Title.Text = My.Resources.strDp & " [" & My.Resources.strUM_daPa & "]"
            pane.YAxis.MajorGrid.IsVisible = True
            pane.YAxis.MajorGrid.Color = Color.LightGray
            pane.YAxis.MajorGrid.DashOff = 0

        End Sub

        '-------------------------------------------------------------------------------------
        ' CARICAMENTO CURVE POMPA
        '-------------------------------------------------------------------------------------
        Public Sub LoadCurve()
            Dim S1 As String
            Dim S2 As String

            ' Reset grids
            dgvCurve.Rows.Clear()
            ' Columns are cleared as well as rows, so calling LoadCurve again rebuilds the layout
            ' from the table definitions without duplicating columns.
            dgvCurve.Columns.Clear()
            dgvPunti.Rows.Clear()
            dgvPunti.Columns.Clear()
            dgvCoeff.Rows.Clear()
            dgvCoeff.Columns.Clear()

            ' Columns Clone and Assign
            For Each dgvC As DataGridViewColumn In mobjTabCurve.ColsList
                ' Clones are added because a DataGridViewColumn can belong to only one grid, and
                ' the table keeps its own column objects.
                dgvCurve.Columns.Add(CType(dgvC.Clone, DataGridViewColumn))
            Next
            For Each dgvC As DataGridViewColumn In mobjTabPunti.ColsList
                dgvPunti.Columns.Add(CType(dgvC.Clone, DataGridViewColumn))
            Next
            For Each dgvC As DataGridViewColumn In mobjTabCoefficienti.ColsList
                dgvCoeff.Columns.Add(CType(dgvC.Clone, DataGridViewColumn))
            Next

            ' Righe templates
            mobjRowCurve.CreateCells(dgvCurve)
            mobjTabCurve.RowTemplate = mobjRowCurve
            mobjRowPunti.CreateCells(dgvPunti)
            mobjTabPunti.RowTemplate = mobjRowPunti
            mobjRowCoeff.CreateCells(dgvCoeff)
            mobjTabCoefficienti.RowTemplate = mobjRowCoeff

            ' Caricamento Dati
            S1 = checkString(mobjTabCurve.infoTabella(1, modConstants.eDatoTabella.NomeCampo))
            S2 = checkString(mobjTabCurve.infoTabella(2, modConstants.eDatoTabella.NomeCampo))
            ' Loads the curve rows for _PompaCode, using the field names held at info positions 1
            ' and 2. The resulting Tuple rows go straight into the grid.
            mobjTabCurve.ViewLoad(S1, _PompaCode, S2)
            dgvCurve.Rows.AddRange(mobjTabCurve.Tuple.ToArray())

            'Ridisegno le curve della pompa
            Call RecalcPumpCurves()

            'Disegno il punto di lavoro
            Call RecalcCircuitoCurva()

            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>
        ''' Clears the chart, then for each curve row with a usable range loads that curve's
        ''' coefficients and draws it as a polynomial sampled 35 times. AxisChange at the end
        ''' rescales the axes. It always returns True.
        ''' </summary>
        Private Function RecalcPumpCurves() As Boolean
            Dim vintPunto As Integer
            Dim vdblSpeed As Double
            Dim vdblSpeedMin As Double
            Dim vdblSpeedMax As Double
            Dim vdblPntPom As Matrix
            Dim vdblCoefDp As Matrix
            Dim vdblStepD As Double
            Dim vdblCurrD As Double
            Dim vdblWatt As Double
            Dim i As Integer
            Dim j As Integer

            ' Disegna tutte le curve della pompa
            GraphControl.GraphPane.CurveList.Clear()
            GraphControl.GraphPane.Legend.IsVisible = False
            If dgvCurve.RowCount > 0 Then
                For iRow As Integer = 0 To dgvCurve.RowCount - 1
                    ' Key of this curve, read from the column at info position 0. It filters the
                    ' points and coefficient tables below.
                    vintPunto = checkInt(dgvCurve.Rows(iRow).Cells(CInt(mobjTabCurve.infoTabella(0, eDatoTabella.PosizioneRiga))).Value)
                    ' A missing or non-numeric minimum or maximum becomes -1, which fails the test
                    ' below, so the row is skipped.
                    vdblSpeedMin = -1
                    Try
                        vdblSpeedMin = Convert.ToDouble(dgvCurve.Rows(iRow).Cells(CInt(mobjTabCurve.infoTabella(4, eDatoTabella.PosizioneRiga))).Value)
                    Catch ex As Exception
                        vdblSpeedMin = -1
                    End Try
                    vdblSpeedMax = -1
                    Try
                        vdblSpeedMax = Convert.ToDouble(dgvCurve.Rows(iRow).Cells(CInt(mobjTabCurve.infoTabella(5, eDatoTabella.PosizioneRiga))).Value)
                    Catch ex As Exception
                        vdblSpeedMax = -1
                    End Try
                    ' The minimum may be zero, but the maximum must be positive.
                    If vdblSpeedMin >= 0 AndAlso vdblSpeedMax > 0 Then
                        vdblPntPom = Nothing
                        Try
                            'Carica i punti dalla tabella /PuntiPompe_ridotta
                            Call mobjTabPunti.ViewLoad(CStr(mobjTabPunti.infoTabella(1, eDatoTabella.NomeCampo)), vintPunto, CStr(mobjTabPunti.infoTabella(2, eDatoTabella.NomeCampo)))
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Errore")
                        End Try
                        If mobjTabPunti.Tuple.Count > 0 Then
                            vdblPntPom = New Matrix(mobjTabPunti.Tuple.Count, 2)
                            For svIndex As Integer = 0 To mobjTabPunti.Tuple.Count - 1
                                vdblPntPom(svIndex, 0) = checkDouble(mobjTabPunti.Tuple.ToArray()(svIndex).Cells(CInt(mobjTabPunti.infoTabella(3, eDatoTabella.PosizioneRiga))).Value)
                                vdblPntPom(svIndex, 1) = checkDouble(mobjTabPunti.Tuple.ToArray()(svIndex).Cells(CInt(mobjTabPunti.infoTabella(4, eDatoTabella.PosizioneRiga))).Value)
                            Next
                        End If
                        vdblCoefDp = Nothing
                        'Carica i coeffienti della curva /Coeff_DP_Pompe_ridotta
                        Call mobjTabCoefficienti.ViewLoad(CStr(mobjTabCoefficienti.infoTabella(1, eDatoTabella.NomeCampo)), vintPunto, CStr(mobjTabCoefficienti.infoTabella(0, eDatoTabella.NomeCampo)))
                        If mobjTabCoefficienti.Tuple.Count > 0 Then
                            vdblCoefDp = New Matrix(mobjTabCoefficienti.Tuple.Count, 1)
                            For svIndex As Integer = 0 To mobjTabCoefficienti.Tuple.Count - 1
                                vdblCoefDp(svIndex, 0) = checkDouble(mobjTabCoefficienti.Tuple.ToArray()(svIndex).Cells(CInt(mobjTabCoefficienti.infoTabella(2, eDatoTabella.PosizioneRiga))).Value)
                            Next
                        End If
                        If Not IsNothing(vdblCoefDp) Then
                            Dim m_listDp As New PointPairList
                            ' There are 35 samples with step (max-min)/35, so the last x is max
                            ' minus one step. For example, min 0 and max 350 give a step of 10 and
                            ' x from 0 to 340.
                            vdblStepD = (vdblSpeedMax - vdblSpeedMin) / 35
                            vdblSpeed = vdblSpeedMin
                            For i = 0 To 34
                                vdblCurrD = vdblSpeed
                                ' vdblCurrD holds x^j as j rises. With coefficients a, b, c and
                                ' x=2, the sum is a, then a+2b (vdblCurrD becomes 4), then
                                ' a+2b+4c.
                                vdblWatt = vdblCoefDp(0, 0)
                                For j = 1 To vdblCoefDp.Rows - 1
                                    vdblWatt += vdblCoefDp(j, 0) * vdblCurrD
                                    vdblCurrD *= vdblSpeed
                                Next
                                m_listDp.Add(vdblSpeed, vdblWatt)
                                vdblSpeed += vdblStepD
                            Next i
                            ' Each pump curve is labelled "CV" plus its key; the legend is hidden,
                            ' so the label is not shown.
                            GraphControl.GraphPane.AddCurve("CV" & vintPunto.ToString, m_listDp, Color.Gray, SymbolType.None)
                        End If
                    End If
                Next iRow
            End If
            ' Recomputes the axis scales so they fit the curves just added.
            GraphControl.AxisChange()
            Return True
        End Function

        ''' <summary>
        ''' Draws the circuit curve from zero flow up to the largest maximum found in any curve row,
        ''' then marks the working point. Nothing is drawn when the grid is empty or no positive
        ''' maximum is found.
        ''' </summary>
        Private Sub RecalcCircuitoCurva()
            ' -1 marks "no range yet". Qmax only grows through Math.Max, so it stays -1 when every
            ' row's maximum is unreadable.
            Dim vdblQmin As Double = -1
            Dim vdblQmax As Double = -1
            Dim vdblCoefR As Double
            Dim i As Integer
            Dim vdblStepD As Double
            Dim vdblSpeed As Double
            Dim vdblDpCircuito As Double

            'Ricava Qmin e Qmax della curva selezionata
            If dgvCurve.RowCount > 0 Then
                ' The circuit curve always starts at zero flow and runs to the largest maximum of
                ' any row. A row with a non-numeric maximum is skipped.
                vdblQmin = 0
                For j As Integer = 0 To dgvCurve.RowCount - 1
                    Try
                        vdblQmax = Math.Max(vdblQmax, Convert.ToDouble(dgvCurve.Rows(j).Cells(CInt(mobjTabCurve.infoTabella(5, eDatoTabella.PosizioneRiga))).Value))
                    Catch ex As Exception
                    End Try
                Next
            End If

            'Se le Qmin e Qmax sono valide e maggiori di zero, allora 
            'ridisegno la curva del circuito
            If vdblQmin >= 0 AndAlso vdblQmax > 0 Then
                ' Dp(Q) = Q²/(100·R²) with this R reduces to Q²·DpPompa/WPompa², so the parabola
                ' passes through the working point. For example, W=1000 and Dp=400 give R=5, and
                ' at Q=1000 the result is 1e6/2500 = 400.
                vdblCoefR = _WPompa / (10 * Math.Sqrt(_DpPompa))

                Dim m_listDp As New PointPairList
                vdblStepD = (vdblQmax - vdblQmin) / 35
                For i = 0 To 34
                    ' x is computed from the index, so rounding does not build up as it does in
                    ' the pump-curve loop. As there, the last sample falls one step short of Qmax.
                    vdblSpeed = vdblQmin + vdblStepD * i
                    vdblDpCircuito = (vdblSpeed * vdblSpeed) / (100 * (vdblCoefR * vdblCoefR))
                    m_listDp.Add(vdblSpeed, vdblDpCircuito)
                Next
                ' Drawn in red over the gray pump curves, which are already in the pane because
                ' RecalcPumpCurves runs first.
                GraphControl.GraphPane.AddCurve("CI", m_listDp, Color.Red, SymbolType.None)

                'Punto di lavoro della pompa
                Dim list As New PointPairList

                list.Add(_WPompa, _DpPompa)

                ' A single-point curve marks the working point; hiding its line leaves only the
                ' circle marker.
                Dim curve As LineItem = GraphControl.GraphPane.AddCurve("UT", list, Color.Red, SymbolType.Circle)
                curve.Line.IsVisible = False
            End If
        End Sub

    End Class

End Namespace

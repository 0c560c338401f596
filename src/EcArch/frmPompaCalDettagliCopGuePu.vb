' Shows a grid of heat pump performance values from the three-dimensional CopGuePu array, with one
' row per cold-source temperature and one column per hot-source temperature, each trimmed to its
' cutoff properties. The caller sets the properties before the form loads. Load runs initialize,
' which fills the indicator combo, builds the columns once through buildDataGrid and fills the
' rows through populateDataGrid. The combo's value picks the array's third index, and changing it
' refills the rows. While cells are formatted, those whose temperatures occur among the CondRif
' reference conditions are painted gold.
Imports Valvano

Namespace EcArch
Public Class frmPompaCalDettagliCopGuePu
    ''' <summary>
    ''' The combo binds to these properties through the names given as strings in initialize, so
    ''' renaming them breaks the binding.
    ''' </summary>
    <Reflection.Obfuscation(Exclude:=True, ApplyToMembers:=True)> _
    Private Class Indicatore
        Public Sub New(ByVal vintIdx As Integer, ByVal vstrDescr As String)
            IdxIndicatore = vintIdx
            Descrizione = vstrDescr
        End Sub
        Public Property IdxIndicatore As Integer = 0
        Public Property Descrizione As String = ""
    End Class
    ''' <summary>
    ''' Holds the distinct hot-source temperatures from CondRif in first-seen order; buildDataGrid
    ''' fills it and only cell highlighting reads it.
    ''' </summary>
    Private mlstθc As New List(Of Integer)
    ''' <summary>
    ''' Holds the distinct cold-source temperatures from CondRif, filled and read the same way.
    ''' </summary>
    Private mlstθf As New List(Of Integer)

    Public Property CondRif As EcBindingList(Of modCalcoliPompeCaloreUNITS_11300.clsCondRif)
    Public Property TipoPompa As modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300
    Public Property Servizi As UInt32

    Public Property TempSorgCaldaMinCutOff As Double
    Public Property TempSorgCaldaMaxCutOff As Double
    Public Property TempSorgFreddaMinCutOff As Double
    Public Property TempSorgFreddaMaxCutOff As Double
    Public Property ShowPuAltriUsiMotoreEndotermico As Boolean = False
    ''' <summary>
    ''' Indexed as (cold step, hot step, indicator): cold step n stands for -25 + n degrees, hot
    ''' step n for 15 + n degrees, and the third index matches IdxIndicatore.
    ''' </summary>
    Public Property CopGuePu() As Double(,,)
    ''' <summary>
    ''' Stays True while initialize runs, so TextChanged raised by ComboInit and the first selection
    ''' cannot fill rows before the columns exist.
    ''' </summary>
    Private mblnInitialize As Boolean = False

    Private Sub frmPompaCalDettagliCopGuePu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        initialize()
    End Sub

    Private Sub dgvDati_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvDati.CellFormatting
        ' Skipped until buildDataGrid has filled both lists; negative indices are header cells.
        If mlstθc.Count > 0 AndAlso mlstθf.Count > 0 AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            ' Here θc takes the row header, which is a cold-source value, and θf takes the column
            ' header, which is a hot-source value. The test therefore checks each against its
            ' matching list. A cell turns gold when each temperature appears in some reference
            ' condition, not necessarily the same one.
            Dim θc As Integer = dgvDati.Rows(e.RowIndex).HeaderCell.Value
            Dim θf As Integer = dgvDati.Columns(e.ColumnIndex).HeaderCell.Value
            e.CellStyle.BackColor = IIf(mlstθc.Contains(θf) AndAlso mlstθf.Contains(θc), Color.Gold, SystemColors.Window)
        End If
    End Sub

    Private Sub cboTipoIndicatore_CheckedChanged(sender As Object, e As System.EventArgs) Handles cboTipoIndicatore.TextChanged
        If Not mblnInitialize Then
            populateDataGrid()
        End If
    End Sub

    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub initialize()
        mblnInitialize = True
        Dim colIndicatore As New List(Of Indicatore)
        Dim nomeIndCOP As String = My.Resources.strCoeffPrestazione
        Dim nomeIndGUE As String = ""
        Dim nomeIndGUE_Other As String = ""
        ' Index 0 gets the COP suffix for electric drive and GUE otherwise. Index 1 is Pu for
        ' electric and thermal drive. Any other type keeps the bare performance label and a blank
        ' second label.
        Select Case TipoPompa
            Case modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.MotoreElettrico
                nomeIndCOP = nomeIndCOP + " COP"
                nomeIndGUE = My.Resources.strPompaCalorePu + " Pu [kW]"
            Case modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.MotoreTermico
                nomeIndCOP = nomeIndCOP + " GUE"
                nomeIndGUE = My.Resources.strPompaCalorePu + " Pu [kW]"
            Case modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300.MotoreEndotermico
                nomeIndCOP = nomeIndCOP + " GUE"
                ' Servizi is a bit mask. Both flags give the combined label, and either flag alone
                ' gives its own label. With neither flag, entry 1 is still listed, with a blank
                ' label.
                If (Servizi And modCalcoliPompeCaloreUNITS_11300.eSupportedServices.Heating) AndAlso (Servizi And modCalcoliPompeCaloreUNITS_11300.eSupportedServices.DomHotWaterProd) Then
                    nomeIndGUE = My.Resources.strPompaCalorePterm_u_h_w + " [kW]"
                ElseIf (Servizi And modCalcoliPompeCaloreUNITS_11300.eSupportedServices.Heating) Then
                    nomeIndGUE = My.Resources.strPompaCalorePterm_u_h + " [kW]"
                ElseIf (Servizi And modCalcoliPompeCaloreUNITS_11300.eSupportedServices.DomHotWaterProd) Then
                    nomeIndGUE = My.Resources.strPompaCalorePterm_u_w + " [kW]"
                End If
                If ShowPuAltriUsiMotoreEndotermico Then
                    nomeIndGUE_Other = My.Resources.strPompaCalorePterm_u_altri_usi + " [kW]"
                End If
        End Select
        colIndicatore.Add(New Indicatore(0, nomeIndCOP))
        colIndicatore.Add(New Indicatore(1, nomeIndGUE))
        ' The third indicator is offered only for the endothermic engine when
        ' ShowPuAltriUsiMotoreEndotermico is set.
        If nomeIndGUE_Other <> "" Then colIndicatore.Add(New Indicatore(2, nomeIndGUE_Other))

        ' One visible text column shows Descrizione, as wide as the combo; IdxIndicatore becomes
        ' the SelectedValue that populateDataGrid reads.
        Dim Cols(0) As EcCtl.tCols
        Cols(0).Field = "Descrizione"
        Cols(0).Width = cboTipoIndicatore.Width
        Cols(0).Visible = EcCtl.eColVisible.Visible
        Cols(0).Caption = ""
        Cols(0).ColType = "T"
        Cols(0).ColFormat = ""

        cboTipoIndicatore.ComboInit(Cols, colIndicatore, "IdxIndicatore")
        cboTipoIndicatore.SelectedValue = 0

        ' Columns must exist first, because populateDataGrid writes cells by column position.
        buildDataGrid()
        populateDataGrid()
        mblnInitialize = False
    End Sub

    Private Sub buildDataGrid()
        mlstθc.Clear()
        mlstθf.Clear()
        For Each Row As modCalcoliPompeCaloreUNITS_11300.clsCondRif In CondRif
            Dim θc As Integer = Row.TempSorgCalda
            If Not mlstθc.Contains(θc) Then mlstθc.Add(θc)
            Dim θf As Integer = Row.TempSorgFredda
            If Not mlstθf.Contains(θf) Then mlstθf.Add(θf)
        Next

        Dim f1 As System.Drawing.Font = dgvDati.DefaultCellStyle.Font
        Dim f6 As New System.Drawing.Font(f1.FontFamily, 6.25)

        Dim θc_min As Double = Me.TempSorgCaldaMinCutOff
        Dim θc_max As Double = Me.TempSorgCaldaMaxCutOff

        ' costruisco la griglia dei valori
        If dgvDati.Columns.Count = 0 Then
            Dim iCol As Integer = 0
            For nCol As Integer = 0 To CopGuePu.GetUpperBound(1)
                Dim θc As Integer = 15 + nCol
                If θc_min <= θc AndAlso θc <= θc_max Then
                    ' definizione delle colonne
                    Dim col As New DataGridViewTextBoxColumn
                    col.Name = String.Format("col{0:0}", iCol)
                    col.HeaderCell.Value = CStr(θc)
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    col.DefaultCellStyle.Format = "0.00"
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.DefaultCellStyle.Font = f6
                    col.Width = 55
                    dgvDati.Columns.Add(col)
                    iCol += 1
                End If
            Next nCol
        End If
    End Sub

    Private Sub populateDataGrid()
        ' Rows are rebuilt on every call, so switching indicator replaces all values while the
        ' columns stay.
        dgvDati.Rows.Clear()
        Dim θf_min As Double = Me.TempSorgFreddaMinCutOff
        Dim θf_max As Double = Me.TempSorgFreddaMaxCutOff
        Dim θc_min As Double = Me.TempSorgCaldaMinCutOff
        Dim θc_max As Double = Me.TempSorgCaldaMaxCutOff
        Dim iCopGue As Integer = 0
        ' Without a selection, indicator 0 is shown.
        If Me.cboTipoIndicatore.SelectedValue IsNot Nothing Then
            iCopGue = DirectCast(Me.cboTipoIndicatore.SelectedValue, Integer)
        End If
        Dim iRow As Integer = 0
        ' With a cold cutoff of -5 to 10, steps 20 to 35 give 16 rows headed -5 to 10. iRow and
        ' iCol count only the kept rows and columns, while nRow and nCol stay array indices.
        For nRow As Integer = 0 To CopGuePu.GetUpperBound(0)
            Dim θf As Integer = -25 + nRow
            If θf_min <= θf AndAlso θf <= θf_max Then
                ' definizione delle righe
                Dim row As New DataGridViewRow()
                row.HeaderCell.Value = CStr(θf)
                row.CreateCells(dgvDati)
                dgvDati.Rows.Add(row)
                Dim iCol As Integer = 0
                For nCol As Integer = 0 To CopGuePu.GetUpperBound(1)
                    Dim θc As Integer = 15 + nCol
                    ' Uses the same hot-source filter as buildDataGrid, so iCol lands on the
                    ' column built for this temperature.
                    If θc_min <= θc AndAlso θc <= θc_max Then
                        Dim value As Double = 0.0
                        ' The loops already keep nRow and nCol in range. The check that matters is
                        ' iCopGue against the third dimension; an indicator with no slice shows 0.
                        If 0 <= nRow AndAlso nRow <= CopGuePu.GetUpperBound(0) AndAlso 0 <= nCol AndAlso nCol <= CopGuePu.GetUpperBound(1) AndAlso 0 <= iCopGue AndAlso iCopGue <= CopGuePu.GetUpperBound(2) Then
                            value = CopGuePu(nRow, nCol, iCopGue)
                        End If
                        dgvDati.Rows(iRow).Cells(iCol).Value = value
                        iCol += 1
                    End If
                Next nCol
                iRow += 1
            End If
        Next nRow
    End Sub
End Class
End Namespace

' Shows and edits the list of regulation positions and their Kv values for one valve record,
' stored as detail rows linked to that valve's code. Load reads the valve record, builds five grid
' columns and fills the grid through AggiornaGriglia. Three of the columns are hidden and hold the
' row key, the pressure drop and the flow rate. The add and delete buttons change the archive
' first and then bring the grid into line. Cell edits are written back through UpdateDato unless
' mblnUpdatingGrid shows that a reload is under way. Editing is turned off when the form opens
' read-only or for the EC archive type.
Imports Valvano

Namespace EcArch
Public Class frmRegolazioni

#Region " Private objects and variables "

    ''' <summary>
    ''' Code of the valve record. It selects the valve on Load, filters its detail rows on field 0
    ''' and is stored as field 0 of each new row.
    ''' </summary>
    Private mintCodice As Integer
    Private meArcType As EcDitte.eArcType
    Private mblnReadOnly As Boolean
    ''' <summary>
    ''' Read from field 17 of the valve record and used only to filter the Gruppi table on its field
    ''' 0.
    ''' </summary>
    Private mintPagina As Integer
    ''' <summary>
    ''' True while AggiornaGriglia refills the grid, so CellValueChanged does not write every loaded
    ''' value back to the archive.
    ''' </summary>
    Private mblnUpdatingGrid As Boolean = False

    'definizione delle colonne griglia
    Private colPosizione As Valvano.ECGrid.UecDataGridViewColumn
    Private colKv As Valvano.ECGrid.UecDataGridViewColumn
    Private colCodice As Valvano.ECGrid.UecDataGridViewColumn
    Private colDpK As Valvano.ECGrid.UecDataGridViewColumn
    Private colPortK As Valvano.ECGrid.UecDataGridViewColumn

#End Region

#Region " Contructor "

    Public Sub New(ByVal vintCodice As Integer, ByVal veArcType As EcDitte.eArcType, ByVal vblnReadOnly As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        mintCodice = vintCodice
        meArcType = veArcType
        mblnReadOnly = vblnReadOnly

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Matches the number of detail rows after each reload, add or successful delete, because the
    ''' grid is kept in step with the archive.
    ''' </summary>
    Public ReadOnly Property NumRegolazioni() As Integer
        Get
            Return grdRegolazione.Rows.Count
        End Get
    End Property

#End Region

#Region " Form Load "

    Private Sub frmRegolazioni_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strCodice As String
        Dim strDescrizione As String
        Dim dblK As Double

        ' SelezionaDato makes the valve row the CurrentRecord. Fields 17, 3, 2 and 5 must be
        ' copied out here, because FiltraDati on the next lines moves CurrentRecord to the Gruppi
        ' table.
        SelezionaDato(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Elementi, _
                      meArcType, mintCodice)
        mintPagina = CheckInt(CurrentRecord(17))
        strCodice = CheckString(CurrentRecord(3))
        strDescrizione = CheckString(CurrentRecord(2))
        dblK = CheckDouble(CurrentRecord(5))
        FiltraDati(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Gruppi, meArcType, String.Format("@{0}@={1}", 0, mintPagina), "")
        ' CurrentRecord(3) now comes from the Gruppi record, so the caption joins group field 3
        ' with the valve's code and description.
        txtDescrizione.TextS = CheckString(CurrentRecord(3)) & " - " & strCodice & " - " & strDescrizione

        Dim objTxt As New Valvano.ECGrid.UecTextDataGridViewCell
        objTxt.CommandType = Valvano.uecText.eCmdType.NormalText
        objTxt.TextType = Valvano.uecText.eTxtType.text
        objTxt.MaxInputLength = 10
        ' One template is shared by all position cells. They are read-only in the same cases where
        ' the Kv column loses its edit command.
        objTxt.UecReadOnly = mblnReadOnly Or meArcType = EcDitte.eArcType.EC

        colPosizione = New Valvano.ECGrid.UecDataGridViewColumn
        colPosizione.HeaderText = My.Resources.strPosizione
        colPosizione.Name = "colPosizione"
        colPosizione.Width = grdRegolazione.Width / 2
        colPosizione.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        colPosizione.CellTemplate = objTxt

        Dim objTxtK As New Valvano.ECGrid.UecTextDataGridViewCell
        ' The Kv cell shows the calculate button only when editing is allowed. Clicking it raises
        ' UecCellCommandClick, which opens frmK.
        If mblnReadOnly Or meArcType = EcDitte.eArcType.EC Then
            objTxtK.CommandType = Valvano.uecText.eCmdType.NoEditCommand
        Else
            objTxtK.CommandType = Valvano.uecText.eCmdType.EditCommand
        End If
        objTxtK.TextType = Valvano.uecText.eTxtType.real
        objTxtK.TextFormat = "0.0000"
        objTxtK.ButtonImage = My.Resources.btnCalcola

        colKv = New Valvano.ECGrid.UecDataGridViewColumn
        colKv.HeaderText = My.Resources.strKv & " [" & My.Resources.strKvUM & "]"
        colKv.Name = "colKv"
        colKv.Width = grdRegolazione.Width / 2
        colKv.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        colKv.CellTemplate = objTxtK

        Dim objTxtCod As New Valvano.ECGrid.UecTextDataGridViewCell
        objTxtCod.CommandType = Valvano.uecText.eCmdType.NormalText
        objTxtCod.TextType = Valvano.uecText.eTxtType.integer
        ' These hidden columns hold the detail key (field 3), the pressure drop (field 4) and the
        ' flow rate (field 5). The edit and calculate handlers read them by name.
        colCodice = New Valvano.ECGrid.UecDataGridViewColumn
        colCodice.Name = "colCodice"
        colCodice.Visible = False
        colCodice.CellTemplate = objTxtCod

        Dim objTxtDp As New Valvano.ECGrid.UecTextDataGridViewCell
        objTxtDp.CommandType = Valvano.uecText.eCmdType.NormalText
        objTxtDp.TextType = Valvano.uecText.eTxtType.real
        colDpK = New Valvano.ECGrid.UecDataGridViewColumn
        colDpK.Name = "colDpK"
        colDpK.Visible = False
        colDpK.CellTemplate = objTxtDp

        Dim objTxtPortK As New Valvano.ECGrid.UecTextDataGridViewCell
        objTxtPortK.CommandType = Valvano.uecText.eCmdType.NormalText
        objTxtPortK.TextType = Valvano.uecText.eTxtType.real
        colPortK = New Valvano.ECGrid.UecDataGridViewColumn
        colPortK.Name = "colPortK"
        colPortK.Visible = False
        colPortK.CellTemplate = objTxtPortK

        ' The column order must match the order of the Object array in AggiornaGriglia: position,
        ' Kv, key, DpK, PortK.
        grdRegolazione.Columns.AddRange(New DataGridViewColumn() _
                                                {colPosizione, colKv, colCodice, colDpK, colPortK})

        AggiornaGriglia()

        If mblnReadOnly Or meArcType = EcDitte.eArcType.EC Then
            ' In the non-editable case, row 2 of the layout table is collapsed to zero height.
            tblMain.RowStyles(2).Height = 0
        End If

        ' Kv with the valve open is sqrt(1 / (100 * K)). For K = 0.0025 this gives 1 / 0.25 = 4
        ' and a Kv of 2. A K of zero shows 0 instead of dividing by zero.
        If dblK <> 0.0R Then
            txtKvValvAperta.TextD = Math.Sqrt(1 / (100 * dblK))
        Else
            txtKvValvAperta.TextD = 0.0R
        End If

    End Sub

#End Region

#Region " Private Methods "

    Private Sub cmdAggiungi_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdAggiungi.Click

        Dim objRec As clsTabGiriValvole
        Dim objPRec As New Hashtable

        ' The Dettagli table is always taken from the US valve archive, only to get NuovaChiave
        ' for the new row's field 3.
        objRec = CType(CType(TabArchivi(CheckArcType(EcDitte.eArcType.US, EcDitte.eArcDB.Valvole)), clsGenericArchive). _
                       TrovaTabella(EcDitte.eArcTable.Dettagli), clsTabGiriValvole)

        ' A new row gets a fresh key, the owning valve code, an empty position and zero for Kv,
        ' pressure drop and flow rate.
        objPRec(3) = objRec.NuovaChiave
        objPRec(0) = mintCodice
        objPRec(1) = ""
        objPRec(2) = 0.0R
        objPRec(4) = 0.0R
        objPRec(5) = 0.0R
        Call InsertDato(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Dettagli, objPRec)

        ' The grid is reloaded instead of adding a row directly, so the new row shows with the key
        ' stored in its hidden column.
        AggiornaGriglia()

    End Sub

    Private Sub cmdElimina_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles cmdElimina.Click

        ' Only the first selected row is deleted. The grid row is removed only if RemoveDato
        ' returns True, so a failed delete leaves the grid and the archive matching.
        If grdRegolazione.SelectedRows.Count > 0 Then
            If MsgBox(My.Resources.strKvWarning01, _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.strWarning) _
                                                                 = MsgBoxResult.Yes Then
                If RemoveDato(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Dettagli, _
                              CheckInt(grdRegolazione.SelectedRows(0).Cells("colCodice").Value)) Then
                    grdRegolazione.Rows.Remove(grdRegolazione.SelectedRows(0))
                End If
            End If
        End If

    End Sub

    Private Sub grdRegolazione_CellValueChanged(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRegolazione.CellValueChanged

        ' Every edit writes the whole row (fields 1, 2, 4 and 5), not just the changed cell.
        ' Header cells with an index of -1 are skipped.
        If Not mblnUpdatingGrid Then
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim objPRec As New Hashtable
                objPRec(1) = _
                                                           CheckString(grdRegolazione.Rows(e.RowIndex). _
                                                           Cells("colPosizione").Value)

                objPRec(2) = _
                                                           CheckDouble(grdRegolazione.Rows(e.RowIndex). _
                                                           Cells("colKv").Value)

                objPRec(4) = _
                                                           (CheckDouble(grdRegolazione.Rows(e.RowIndex). _
                                                           Cells("colDpK").Value))

                objPRec(5) = _
                                                           (CheckDouble(grdRegolazione.Rows(e.RowIndex). _
                                                           Cells("colPortK").Value))
                ' The filter picks the row by its key in field 3. For example, a hidden code of 42
                ' gives "@3@=42".
                UpdateDato(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Dettagli, objPRec, _
                           String.Format("@{0}@={1}", 3, CheckInt(grdRegolazione.Rows(e.RowIndex). _
                                             Cells("colCodice").Value)))
            End If
        End If

    End Sub

    Private Sub grdRegolazione_UecCellCommandClick(ByVal sender As Object, _
                                                   ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRegolazione.UecCellCommandClick

        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso grdRegolazione.Columns(e.ColumnIndex).Name = "colKv" Then
            ' frmK opens with the row's stored pressure drop and flow rate, the constant 2.0 and
            ' the current Kv, in daPa and kg/h.
            Using frmKv As New frmK(mblnReadOnly, True, CheckDouble(grdRegolazione.Rows(e.RowIndex).Cells("colDpK").Value), _
                                 CheckDouble(grdRegolazione.Rows(e.RowIndex).Cells("colPortK").Value), 2.0R, CheckDouble(grdRegolazione.Rows(e.RowIndex).Cells("colKv").Value), eDpUM.daPa, ePortataUM.kg_h)

            If frmKv.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso _
               Not mblnReadOnly Then
                ' Each of these three assignments raises CellValueChanged and saves the whole row.
                ' The last save therefore holds all three new values.
                grdRegolazione.Rows(e.RowIndex).Cells("colKv").Value = frmKv.txtK.TextD
                grdRegolazione.Rows(e.RowIndex).Cells("colDpK").Value = frmKv.DP
                grdRegolazione.Rows(e.RowIndex).Cells("colPortK").Value = frmKv.Portata
            End If
            End Using
        End If

    End Sub

    Private Sub cmdMostraCurve_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles cmdMostraCurve.Click

        If grdRegolazione.Rows.Count > 0 Then
            ' One slot per grid row, so Rows.Count - 1 is the upper bound. The Kv values go to the
            ' curve form in the current grid order.
            Dim dblCurve(grdRegolazione.Rows.Count - 1) As Double
            For I As Integer = 0 To grdRegolazione.Rows.Count - 1
                dblCurve(I) = CheckDouble(grdRegolazione.Rows(I).Cells("colKv").Value)
            Next

            Using frmCurve As New frmGraphCurveRegolaz(txtDescrizione.TextS, dblCurve)
                frmCurve.ShowDialog()
            End Using
        End If

    End Sub

    Private Sub cmdChiudi_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles cmdChiudi.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the detail rows whose field 0 equals mintCodice. It walks
    ''' CurrentRecord with AvanzaDato until it becomes Nothing, and copies each record's fields 1–5
    ''' into the columns in the order of the array below.
    ''' </summary>
    Private Sub AggiornaGriglia()

        mblnUpdatingGrid = True
        grdRegolazione.Rows.Clear()
        FiltraDati(EcDitte.eArcDB.Valvole, EcDitte.eArcTable.Dettagli, _
                   meArcType, String.Format("@{0}@={1}", 0, mintCodice), String.Format("@{0}@", 2))
        While CurrentRecord IsNot Nothing
            grdRegolazione.Rows.Add(New Object() {CheckString(CurrentRecord(1)), _
                CheckDouble(CurrentRecord(2)), CheckInt(CurrentRecord(3)), _
                CheckDouble(CurrentRecord(4)), CheckDouble(CurrentRecord(5))})
            AvanzaDato()
        End While
        ' The flag is cleared only after every row has been added, so CellValueChanged stays quiet
        ' for the whole load.
        mblnUpdatingGrid = False

    End Sub

#End Region

End Class
End Namespace

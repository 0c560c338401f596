Imports Valvano
Imports Valvano.modCalcoliPompeCaloreUNITS_11300

Namespace EcArch
''' <summary>
''' Prestazioni di una pompa di calore: con il metodo semplificato COP (o GUE) e potenza utile Pu a
''' una condizione di prova; con il metodo analitico COP/GUE e Pu a ogni coppia di temperature di
''' riferimento (Valoriθf × Valoriθc). Dettagli mostra la matrice calcolata su tutte le temperature
''' (frmPompaCalDettagliCopGuePu).
''' </summary>
Public Class frmPompaCalCOP_GUE

#Region "Variabili"
    Private mblnReadOnly As Boolean
    ''' <summary>
    ''' Holds COP or GUE per reference pair, indexed [θf index, θc index]. Bounds 3 and 2 give 4 × 3
    ''' cells, which caps the grid at four cold and three hot temperatures.
    ''' </summary>
    Public Valori(3, 2) As Double
    ''' <summary>
    ''' Useful power Pu, laid out the same way as Valori.
    ''' </summary>
    Public ValoriPu(3, 2) As Double
#End Region

#Region "Proprietà"
    Public Property TipoPompa As eTipoPompaCalore11300
    Public Property Servizi As UInteger
    Public Property TempGeneratore As Double
    Public Property TempSorgCaldaMinCutOff As Double
    Public Property TempSorgCaldaMaxCutOff As Double
    Public Property TempSorgFreddaMinCutOff As Double
    Public Property TempSorgFreddaMaxCutOff As Double
    ''' <summary>
    ''' Cold-source reference temperatures. An empty array, the default, leaves the analytic method
    ''' disabled.
    ''' </summary>
    Public Property Valoriθf As Double() = New Double() {}
    Public Property Valoriθc As Double() = New Double() {}

    ''' <summary>
    ''' Indexed access to Valori, with the same bounds.
    ''' </summary>
    Public Property Item(ByVal i As Integer, ByVal j As Integer) As Double
        Get
            Return Valori(i, j)
        End Get
        Set(ByVal value As Double)
            Valori(i, j) = value
        End Set
    End Property

    Public Property MetodoAnalitico() As Boolean
        Get
            Return optCalcAnalit.Checked
        End Get
        Set(ByVal value As Boolean)
            optCalcAnalit.Checked = value
            optCalcSempl.Checked = Not value
        End Set
    End Property

    Public Property COP_GUE_Descr() As String
        Get
            Return lblCOP_GUE.Text
        End Get
        Set(ByVal value As String)
            lblCOP_GUE.Text = value
        End Set
    End Property

    Public Property COP_GUE() As Double
        Get
            Return txtCOP_GUE.TextD
        End Get
        Set(ByVal value As Double)
            txtCOP_GUE.TextD = value
        End Set
    End Property

    Public Property Pu() As Double
        Get
            Return txtPu.TextD
        End Get
        Set(ByVal value As Double)
            txtPu.TextD = value
        End Set
    End Property

    Public Property TempSorgFredda() As Integer
        Get
            Return CInt(nudTempSorgFredda.Value)
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are clamped to the spin box limits instead of raising an error:
            ' if the limits were -20 to 20, 35 would become 20.
            nudTempSorgFredda.Value = Math.Min(Math.Max(value, nudTempSorgFredda.Minimum), nudTempSorgFredda.Maximum)
        End Set
    End Property

    Public Property TempSorgCalda() As Integer
        Get
            Return CInt(nudTempSorgCalda.Value)
        End Get
        Set(ByVal value As Integer)
            nudTempSorgCalda.Value = Math.Min(Math.Max(value, nudTempSorgCalda.Minimum), nudTempSorgCalda.Maximum)
        End Set
    End Property
#End Region

    Public Sub New(ByVal vblnReadOnly As Boolean)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
    End Sub

    Private Sub frmPompaCalCOP_GUE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' COP_GUE_Descr must be set before the form is shown, because the header is copied only
        ' here.
        colCOP_GUE.HeaderText = COP_GUE_Descr
        ' Rows are added in row-major order, one per cold/hot pair: with two cold and three hot
        ' temperatures, row 4 is the pair (1, 1). Temperatures beyond four cold or three hot are
        ' not shown.
        For i As Integer = 0 To Math.Min(Valoriθf.Length, 4) - 1
            For j As Integer = 0 To Math.Min(Valoriθc.Length, 3) - 1
                dgvValori.Rows.Add(Valoriθf(i), Valoriθc(j), Valori(i, j), ValoriPu(i, j))
            Next
        Next
        optCalcAnalit.Enabled = Valoriθf.Length > 0 AndAlso Valoriθc.Length > 0
        pnlMetodo.Enabled = Not mblnReadOnly
        dgvValori.ReadOnly = mblnReadOnly
        colθf.ReadOnly = True
        colθc.ReadOnly = True
        cmdAnnulla.Visible = Not mblnReadOnly
        ' This direct call gives the panels the enabled state that matches the method set before
        ' Load.
        Metodo_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub Metodo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCalcAnalit.CheckedChanged
        ' The simplified fields stay locked in read-only mode even when that method is chosen.
        pnlSemplificato.Enabled = Not mblnReadOnly AndAlso optCalcSempl.Checked
        dgvValori.Enabled = optCalcAnalit.Checked
    End Sub

    ''' <summary>
    ''' Riporta i valori della griglia nelle matrici Valori e ValoriPu.
    ''' </summary>
    Private Sub LeggiGriglia()
        ' Commits any cell still being edited, so its value is read below.
        dgvValori.EndEdit()
        For Each objRiga As DataGridViewRow In dgvValori.Rows
            ' Reverses the row order built in Load: with three hot temperatures, row 4 gives i = 4
            ' \ 3 = 1 and j = 4 Mod 3 = 1.
            Dim i As Integer = objRiga.Index \ Math.Min(Valoriθc.Length, 3)
            Dim j As Integer = objRiga.Index Mod Math.Min(Valoriθc.Length, 3)
            Valori(i, j) = checkDouble(objRiga.Cells(colCOP_GUE.Index).Value)
            ValoriPu(i, j) = checkDouble(objRiga.Cells(colPu.Index).Value)
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' In read-only mode the matrices keep their incoming values.
        If Not mblnReadOnly Then LeggiGriglia()
    End Sub

    Private Sub cmdDettagli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDettagli.Click
        ' The matrices are refreshed from the grid even when the details are only viewed.
        LeggiGriglia()
        Dim lstCondRif As New EcBindingList(Of clsCondRif)
        If MetodoAnalitico Then
            ' Analytic method: one reference condition per grid row, taken from the cells as they
            ' stand.
            For Each objRiga As DataGridViewRow In dgvValori.Rows
                lstCondRif.Add(New clsCondRif With {.TempSorgFredda = CInt(objRiga.Cells(colθf.Index).Value), .TempSorgCalda = CInt(objRiga.Cells(colθc.Index).Value), _
                                                    .CopeGue = checkDouble(objRiga.Cells(colCOP_GUE.Index).Value), .Pu = checkDouble(objRiga.Cells(colPu.Index).Value)})
            Next
        Else
            ' Simplified method: a single condition built from the fixed fields.
            lstCondRif.Add(New clsCondRif With {.TempSorgFredda = TempSorgFredda, .TempSorgCalda = TempSorgCalda, .CopeGue = COP_GUE, .Pu = Pu})
        End If
        Dim dblMatrice(,,) As Double = Nothing
        ' The matrix is prepared before any of the three routines fills it.
        initMatriceCopGuePu(dblMatrice)
        ' Endothermic pumps use their own routine whatever method is selected. The other types
        ' follow the chosen option, and the simplified routine uses only the first condition.
        If TipoPompa = eTipoPompaCalore11300.endotermica Then
            calcolaCopGuePuAnalitico_endotermico(lstCondRif, dblMatrice)
        ElseIf MetodoAnalitico Then
            calcolaCopGuePuAnalitico(TipoPompa, lstCondRif, TempGeneratore, dblMatrice)
        Else
            calcolaCopGuePuSemplificato(TipoPompa, lstCondRif(0), TempGeneratore, dblMatrice)
        End If
        Using frmDettagli As New frmPompaCalDettagliCopGuePu
            frmDettagli.CondRif = lstCondRif
            frmDettagli.TipoPompa = TipoPompa
            frmDettagli.Servizi = Servizi
            frmDettagli.TempSorgCaldaMinCutOff = TempSorgCaldaMinCutOff
            frmDettagli.TempSorgCaldaMaxCutOff = TempSorgCaldaMaxCutOff
            frmDettagli.TempSorgFreddaMinCutOff = TempSorgFreddaMinCutOff
            frmDettagli.TempSorgFreddaMaxCutOff = TempSorgFreddaMaxCutOff
            frmDettagli.CopGuePu = dblMatrice
            frmDettagli.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace

' Shows ten values in a dialog, one text box per entry of PrestEER, either just for viewing or for
' editing. The constructor creates the arrays and the box list, so the caller fills PrestEER,
' EditPrestEER and TipoSorgenteInterna after construction and before the form loads. On load,
' entries 0 to 3 are always editable, while entries 4 to 9 either show stored values or are
' computed by CalcPrestEER from the fourth box and the source type. Read-only entries among 4 to 9
' are recomputed whenever that fourth box changes, and OK copies the boxes back into the arrays
' unless the dialog is read-only.
Imports Valvano.modCalcoliPompeCaloreUNITS_11300
Namespace EcArch
Public Class frmPompaCaloreEER

    Private aobjCtrls() As Valvano.uecText
    Private mblnReadOnly As Boolean = False

#Region "Proprietà"
    Public Property PrestEER() As Double()
        Get
            Return Me._PrestEER
        End Get
        Set(ByVal Value As Double())
            Me._PrestEER = Value
        End Set
    End Property
    Private _PrestEER As Double()

    Public Property EditPrestEER() As Boolean()
        Get
            Return Me._EditPrestEER
        End Get
        Set(ByVal Value As Boolean())
            Me._EditPrestEER = Value
        End Set
    End Property
    Private _EditPrestEER As Boolean()

    Public Property TipoSorgenteInterna() As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna
        Get
            Return Me._TipoSorgenteInterna
        End Get
        Set(ByVal Value As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna)
            Me._TipoSorgenteInterna = Value
        End Set
    End Property
    Private _TipoSorgenteInterna As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna

#End Region

#Region "Eventi"
    Sub New(ByVal vblnReadOnly As Boolean)
        Me.InitializeComponent()
        Me.mblnReadOnly = vblnReadOnly
        Me.PrestEER = New Double(9) {}
        Me.EditPrestEER = New Boolean(9) {}

        ' The array order fixes the index mapping: entry i of PrestEER and EditPrestEER belongs to
        ' aobjCtrls(i), so txtERR_25 is index 3, the base value for the derived entries.
        Me.aobjCtrls = New Valvano.uecText() {Me.txtERR_100, Me.txtERR_75, _
            Me.txtERR_50, Me.txtERR_25, Me.txtERR_20, Me.txtERR_15, _
            Me.txtERR_10, Me.txtERR_5, Me.txtERR_2, Me.txtERR_1}
    End Sub

    Private Sub frmPompaCaloreEER_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        If Me.mblnReadOnly Then
            'SOLO CONSULTAZIONE
            For i = 0 To 9
                Me.aobjCtrls(i).CommandType = Valvano.uecText.eCmdType.None
                Me.aobjCtrls(i).ReadOnly = True
                Me.aobjCtrls(i).TextD = Me.PrestEER(i)
            Next
            ' In read-only mode only one button remains, and OK takes the place where the cancel
            ' button was.
            Me.cmdOK.Location = Me.cmdAnnulla.Location
            Me.cmdAnnulla.Visible = False
        Else
            'PER EDITARE
            For i = 0 To 9
                ' Indices 0 to 3 are forced editable whatever the caller passed, and only 4 to 9
                ' honour EditPrestEER. For example, with EditPrestEER(5) False, box 5 shows
                ' CalcPrestEER(5, PrestEER(3), source type) instead of the stored PrestEER(5).
                If i < 4 Then Me.EditPrestEER(i) = True
                If Me.EditPrestEER(i) Then
                    Me.aobjCtrls(i).TextD = Me.PrestEER(i)
                Else
                    Me.aobjCtrls(i).TextD = CalcPrestEER(i, Me.PrestEER(3), Me.TipoSorgenteInterna)
                End If
                Me.aobjCtrls(i).ReadWrite = Me.EditPrestEER(i)
            Next
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer

        If Not Me.mblnReadOnly Then
            For i = 0 To 9
                ' The flags for 0 to 3 stay True as set on load, while 4 to 9 take each box's
                ' current ReadWrite state, which may have changed while the dialog was open.
                If i >= 4 Then Me.EditPrestEER(i) = Me.aobjCtrls(i).ReadWrite
                Me.PrestEER(i) = Me.aobjCtrls(i).TextD
            Next
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#Region "Calcolo EER parzializzato"
    Private Sub txtERR_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
        txtERR_1.CommandClick, _
        txtERR_2.CommandClick, _
        txtERR_5.CommandClick, _
        txtERR_10.CommandClick, _
        txtERR_15.CommandClick, _
        txtERR_20.CommandClick

        ' The value is recalculated only for a read-only box, and the index comes from the
        ' control's Tag, so each handled box's Tag must hold its position in aobjCtrls.
        If CType(Sender, Valvano.uecText).ReadOnly Then
            'Calcolo valore EER parzializzato
            CType(Sender, Valvano.uecText).TextD = _
                CalcPrestEER(CType(CType(Sender, Valvano.uecText).Tag, Integer), Me.txtERR_25.TextD, Me.TipoSorgenteInterna)
        End If
    End Sub

    Private Sub txtERR_25_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtERR_25.TextChanged

        Dim i As Integer

        For i = 4 To 9
            ' TextChanged can fire inside InitializeComponent, before the constructor assigns
            ' aobjCtrls, which is why the array is checked first.
            If Not Me.aobjCtrls Is Nothing Then
                If Me.aobjCtrls(i).ReadOnly Then
                    'Calcolo valore EER parzializzato
                    Me.aobjCtrls(i).TextD = CalcPrestEER(i, Me.txtERR_25.TextD, Me.TipoSorgenteInterna)
                End If
            End If
        Next
    End Sub
#End Region


#End Region

End Class
End Namespace

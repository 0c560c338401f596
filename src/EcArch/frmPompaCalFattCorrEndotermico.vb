' A dialog for viewing and editing five numeric correction factors; each Double property reads and
' writes its text control directly, so a caller sets values before showing the form and reads them
' back after OK. A read-only flag passed to the constructor is stored and applied only when the
' form loads, locking every field and leaving OK as the sole button.
Namespace EcArch
Public Class frmPompaCalFattCorrEndotermico
    ''' <summary>
    ''' Read only in the Load handler, so it must be set before the form is shown, which the
    ''' constructor guarantees.
    ''' </summary>
    Private mblnReadOnly As Boolean = False
    Public Sub New(ByVal vblnReadOnly As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione successive alla chiamata Chiamata richiesta da Progettazione Windows Form.
        mblnReadOnly = vblnReadOnly

    End Sub

    Public Property FattCrMin() As Double
        Get
            Return txtFattCrMin.TextD
        End Get
        Set(ByVal value As Double)
            txtFattCrMin.TextD = value
        End Set
    End Property

    ''' <summary>
    ''' Governs only the first factor's field; the other four have no matching switch.
    ''' </summary>
    Public Property EditFattCrMin() As Boolean
        Get
            Return txtFattCrMin.ReadWrite
        End Get
        Set(ByVal value As Boolean)
            txtFattCrMin.ReadWrite = value
        End Set
    End Property

    Public Property FattCd01() As Double
        Get
            Return txtFattCd01.TextD
        End Get
        Set(ByVal value As Double)
            txtFattCd01.TextD = value
        End Set
    End Property

    Public Property FattCd02() As Double
        Get
            Return txtFattCd02.TextD
        End Get
        Set(ByVal value As Double)
            txtFattCd02.TextD = value
        End Set
    End Property

    Public Property FattCd03() As Double
        Get
            Return txtFattCd03.TextD
        End Get
        Set(ByVal value As Double)
            txtFattCd03.TextD = value
        End Set
    End Property

    Public Property FattCd04() As Double
        Get
            Return txtFattCd04.TextD
        End Get
        Set(ByVal value As Double)
            txtFattCd04.TextD = value
        End Set
    End Property

    Private Sub frmPompaCalFattCorrEndotermico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If mblnReadOnly Then
            txtFattCrMin.CommandType = Valvano.uecText.eCmdType.Display
            txtFattCrMin.ReadOnly = True
            txtFattCd01.ReadOnly = True
            txtFattCd02.ReadOnly = True
            txtFattCd03.ReadOnly = True
            txtFattCd04.ReadOnly = True
            ' OK takes Cancel's position so the single remaining button sits where Cancel was.
            cmdOK.Location = cmdAnnulla.Location
            cmdAnnulla.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The command button writes 0.1 only while the field is read-only; in edit mode a click
    ''' changes nothing here.
    ''' </summary>
    Private Sub txtFattCrMin_CommandClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFattCrMin.CommandClick
        If txtFattCrMin.ReadOnly Then
            txtFattCrMin.TextD = 0.1
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Returning OK lets the caller tell a confirmation apart from any other way of closing.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

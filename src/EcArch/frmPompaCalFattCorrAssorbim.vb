' A dialog that shows ten correction values in text boxes and returns them through the FattCorr01
' to FattCorr10 properties, which read and write the boxes directly. The caller sets ModoFunz and
' Fmin before the form loads. On Load, unless the form is read-only or editing is unlocked, each
' box is filled from CalcCd using that mode and Fmin. The lock button switches all ten boxes
' between editable and locked, and relocking overwrites any typed values with freshly computed
' ones.
Imports Valvano

Namespace EcArch
Public Class frmPompaCalFattCorrAssorbim

#Region "costructor"
    ''' <summary>
    ''' InitializeComponent runs first so the boxes exist; the flag is only stored here and takes
    ''' effect in Load.
    ''' </summary>
    Public Sub New(vblnReadOnly As Boolean)
        InitializeComponent()
        mblnReadOnly = vblnReadOnly
    End Sub
#End Region
#Region " Private Vars"

    ''' <summary>
    ''' Read only in Load; changing it after the form has loaded has no effect.
    ''' </summary>
    Private mblnReadOnly As Boolean = False
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' ModoFunz and Fmin only feed CalcAllFattCorr, so they must be set before Show or ShowDialog,
    ''' or the defaults are computed from the enum's default value and zero.
    ''' </summary>
    Private _ModoFunz As modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300
    Public Property ModoFunz() As modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300
        Get
            Return _ModoFunz
        End Get
        Set(ByVal Value As modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300)
            _ModoFunz = Value
        End Set
    End Property
    Private _Fmin As Double
    Public Property Fmin() As Double
        Get
            Return _Fmin
        End Get
        Set(ByVal Value As Double)
            _Fmin = Value
        End Set
    End Property
    ''' <summary>
    ''' The values have no backing field: they live in the text boxes, so they can still be read
    ''' after the dialog closes, and a value set before Load may be overwritten there.
    ''' </summary>
    Public Property FattCorr01() As Double
        Get
            Return txtFattCorr01.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr01.TextD = Value
        End Set
    End Property
    Public Property FattCorr02() As Double
        Get
            Return txtFattCorr02.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr02.TextD = Value
        End Set
    End Property
    Public Property FattCorr03() As Double
        Get
            Return txtFattCorr03.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr03.TextD = Value
        End Set
    End Property
    Public Property FattCorr04() As Double
        Get
            Return txtFattCorr04.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr04.TextD = Value
        End Set
    End Property
    Public Property FattCorr05() As Double
        Get
            Return txtFattCorr05.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr05.TextD = Value
        End Set
    End Property
    Public Property FattCorr06() As Double
        Get
            Return txtFattCorr06.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr06.TextD = Value
        End Set
    End Property
    Public Property FattCorr07() As Double
        Get
            Return txtFattCorr07.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr07.TextD = Value
        End Set
    End Property
    Public Property FattCorr08() As Double
        Get
            Return txtFattCorr08.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr08.TextD = Value
        End Set
    End Property
    Public Property FattCorr09() As Double
        Get
            Return txtFattCorr09.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr09.TextD = Value
        End Set
    End Property
    Public Property FattCorr10() As Double
        Get
            Return txtFattCorr10.TextD
        End Get
        Set(ByVal Value As Double)
            txtFattCorr10.TextD = Value
        End Set
    End Property


    ''' <summary>
    ''' The getter reports only the first box, while the setter keeps all ten in step, so the state
    ''' stays consistent as long as it is changed only through this property.
    ''' </summary>
    Public Property EditAllFattCorr() As Boolean
        Get
            Return txtFattCorr01.ReadWrite
        End Get
        Set(ByVal Value As Boolean)
            txtFattCorr01.ReadWrite = Value
            txtFattCorr02.ReadWrite = Value
            txtFattCorr03.ReadWrite = Value
            txtFattCorr04.ReadWrite = Value
            txtFattCorr05.ReadWrite = Value
            txtFattCorr06.ReadWrite = Value
            txtFattCorr07.ReadWrite = Value
            txtFattCorr08.ReadWrite = Value
            txtFattCorr09.ReadWrite = Value
            txtFattCorr10.ReadWrite = Value
            ' IIf evaluates both resources and returns Object, which is then assigned as the
            ' button image.
            cmdEditAll.Image = IIf(Value, My.Resources.LucchettoAperto, My.Resources.LucchettoChiuso)
        End Set
    End Property
#End Region

    Private Sub cmdEditAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditAll.Click

        EditAllFattCorr = Not EditAllFattCorr

        ' Going from unlocked back to locked discards manual edits: for example, typing 0.9 in box
        ' 03 and relocking puts CalcCd(ModoFunz, 2, Fmin) back in that box.
        If Not EditAllFattCorr Then
            'calcola i valori di default
            CalcAllFattCorr()
        End If

    End Sub

    Private Sub frmFattCorrPompaCal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In read-only mode Exit Sub skips the recomputation, so the values the caller set through
        ' the properties are shown unchanged.
        If mblnReadOnly Then
            txtFattCorr01.ReadOnly = True
            txtFattCorr02.ReadOnly = True
            txtFattCorr03.ReadOnly = True
            txtFattCorr04.ReadOnly = True
            txtFattCorr05.ReadOnly = True
            txtFattCorr06.ReadOnly = True
            txtFattCorr07.ReadOnly = True
            txtFattCorr08.ReadOnly = True
            txtFattCorr09.ReadOnly = True
            txtFattCorr10.ReadOnly = True
            cmdEditAll.Visible = False
            ' OK takes Cancel's position before Cancel is hidden, so the single remaining button
            ' sits where Cancel was.
            cmdOK.Location = cmdAnnulla.Location
            cmdAnnulla.Visible = False
            Exit Sub
        End If
        ' A caller that wants its own values kept must set EditAllFattCorr to True before showing;
        ' otherwise the computed values replace them here.
        If Not EditAllFattCorr Then
            'calcola i valori di default
            CalcAllFattCorr()
        End If
    End Sub

    ''' <summary>
    ''' The zero-based index passed to CalcCd is one less than the box number, so txtFattCorr05
    ''' receives CalcCd(ModoFunz, 4, Fmin).
    ''' </summary>
    Private Sub CalcAllFattCorr()
        txtFattCorr01.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 0, Fmin)
        txtFattCorr02.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 1, Fmin)
        txtFattCorr03.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 2, Fmin)
        txtFattCorr04.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 3, Fmin)
        txtFattCorr05.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 4, Fmin)
        txtFattCorr06.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 5, Fmin)
        txtFattCorr07.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 6, Fmin)
        txtFattCorr08.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 7, Fmin)
        txtFattCorr09.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 8, Fmin)
        txtFattCorr10.TextD = modCalcoliPompeCaloreUNITS_11300.CalcCd(ModoFunz, 9, Fmin)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Setting DialogResult before Close makes ShowDialog return OK, which tells the caller the
        ' FattCorr properties hold accepted values.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

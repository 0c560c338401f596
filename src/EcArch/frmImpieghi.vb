Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Impieghi (bit) di un campo: le voci vengono da GetImpieghiListValues per archivio, tabella e
''' campo, limitate a quelle del gruppo se è dato. A richiesta si sceglie anche l'impiego principale
''' fra le voci, e la voce "Altro" con il suo testo.
''' </summary>
Public Class frmImpieghi

#Region "Variabili"
    Private meArchivio As eArcDB
    Private mintTabella As Integer
    Private mintCampo As Integer
    Private mintImpieghi As Integer
    Private mblnReadOnly As Boolean
    Private mintImpieghiGruppo As Integer
    Private mblnImpiegoMain As Boolean
    Private mintImpiegoMain As Integer
    ''' <summary>
    ''' Bit values of the offered entries, in the same order as the items of clbImpieghi and
    ''' cboMain, so an item index maps straight to its bit.
    ''' </summary>
    Private mlstVoci As New List(Of Integer)
#End Region

#Region "Proprietà"
    Public Property ShowAltro As Boolean
    ''' <summary>
    ''' ShowAltro and BitAltro are read in Load, so they must be set before the form is shown.
    ''' </summary>
    Public Property BitAltro As Integer

    Public Property DescrizioneAltro() As String
        Get
            Return txtAltro.Text
        End Get
        Set(ByVal value As String)
            txtAltro.Text = value
        End Set
    End Property

    Public ReadOnly Property Impieghi() As Integer
        Get
            ' ORs together the bits of every checked item: checking the entries with values 1 and
            ' 4 gives 5, and nothing checked gives 0.
            Dim intImpieghi As Integer = 0
            For Each intIdx As Integer In clbImpieghi.CheckedIndices
                intImpieghi = intImpieghi Or mlstVoci(intIdx)
            Next
            Return intImpieghi
        End Get
    End Property

    Public ReadOnly Property ImpiegoMain() As Integer
        Get
            ' 0 stands for no main use chosen.
            If cboMain.SelectedIndex < 0 Then Return 0
            Return mlstVoci(cboMain.SelectedIndex)
        End Get
    End Property
#End Region

#Region "Costruttori"
    ''' <param name="vintImpieghiGruppo">Impieghi del gruppo: solo queste voci sono proposte (0 o Integer.MaxValue: tutte)</param>
    Public Sub New(ByVal veArchivio As eArcDB, ByVal vintTabella As Integer, ByVal vintCampo As Integer, ByVal vintImpieghi As Integer, _
                   ByVal vblnReadOnly As Boolean, ByVal vintImpieghiGruppo As Integer)
        InitializeComponent()
        meArchivio = veArchivio
        mintTabella = vintTabella
        mintCampo = vintCampo
        mintImpieghi = vintImpieghi
        mblnReadOnly = vblnReadOnly
        mintImpieghiGruppo = vintImpieghiGruppo
    End Sub

    ''' <param name="vblnImpiegoMain">Se True si sceglie anche l'impiego principale, descritto da vstrImpiegoMain</param>
    Public Sub New(ByVal veArchivio As eArcDB, ByVal vintTabella As Integer, ByVal vintCampo As Integer, ByVal vintImpieghi As Integer, _
                   ByVal vblnReadOnly As Boolean, ByVal vblnImpiegoMain As Boolean, ByVal vstrImpiegoMain As String, ByVal vintImpiegoMain As Integer)
        ' The main-use constructor passes a group of 0, so every entry of the field is offered.
        Me.New(veArchivio, vintTabella, vintCampo, vintImpieghi, vblnReadOnly, 0)
        mblnImpiegoMain = vblnImpiegoMain
        mintImpiegoMain = vintImpiegoMain
        lblMain.Text = vstrImpiegoMain
    End Sub
#End Region

    Private Sub frmImpieghi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each objVoce As clsImpiegoItem In GetImpieghiListValues(meArchivio, mintTabella, mintCampo)
            ' An entry is kept when it shares any bit with the group: with group 6, entry 2 is
            ' offered and entry 1 is not.
            If mintImpieghiGruppo = 0 OrElse (objVoce.Valore And mintImpieghiGruppo) <> 0 Then AggiungiVoce(objVoce.Valore, objVoce.Descrizione)
        Next
        ' The "Altro" entry is added last, and only when no listed entry already uses its bit.
        If ShowAltro AndAlso Not mlstVoci.Contains(BitAltro) Then AggiungiVoce(BitAltro, "Altro")
        ' IndexOf gives -1 when the saved main use is not among the entries, which leaves the
        ' combo with no selection.
        cboMain.SelectedIndex = mlstVoci.IndexOf(mintImpiegoMain)
        pnlMain.Visible = mblnImpiegoMain
        txtAltro.Visible = ShowAltro
        clbImpieghi.Enabled = Not mblnReadOnly
        cboMain.Enabled = Not mblnReadOnly
        txtAltro.ReadOnly = mblnReadOnly
        cmdAnnulla.Visible = Not mblnReadOnly
    End Sub

    Private Sub AggiungiVoce(ByVal vintValore As Integer, ByVal vstrDescrizione As String)
        mlstVoci.Add(vintValore)
        ' The item starts checked when any of its bits is set in the incoming value, so entry 3 is
        ' checked for an incoming 1.
        clbImpieghi.Items.Add(vstrDescrizione, (mintImpieghi And vintValore) <> 0)
        cboMain.Items.Add(vstrDescrizione)
    End Sub

End Class
End Namespace

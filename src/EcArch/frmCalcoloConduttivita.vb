Namespace EcArch
''' <summary>
''' Conduttività di un materiale dallo spessore [mm] e dalla conduttanza o dalla resistenza
''' (modCalcoli.calcolaConduttivita); conduttanza e resistenza sono l'una l'inversa dell'altra.
''' </summary>
Public Class frmCalcoloConduttivita

    Public Sub New(ByVal vsngTrasmittanza As Single, ByVal vsngResistenza As Single, ByVal vsngConduttivita As Single, ByVal vsngSpessore As Single)
        InitializeComponent()
        txtTrasmittanza.TextD = vsngTrasmittanza
        txtResistenza.TextD = vsngResistenza
        txtConduttivita.TextD = vsngConduttivita
        txtSpessore.TextD = vsngSpessore
    End Sub

#Region "Proprietà"
    Public ReadOnly Property Trasmittanza() As Single
        Get
            ' Each property converts the current box value, so after Calcola it returns the
            ' computed figures rather than the constructor arguments.
            Return CSng(txtTrasmittanza.TextD)
        End Get
    End Property

    Public ReadOnly Property Resistenza() As Single
        Get
            Return CSng(txtResistenza.TextD)
        End Get
    End Property

    Public ReadOnly Property Conduttivita() As Single
        Get
            Return CSng(txtConduttivita.TextD)
        End Get
    End Property

    Public ReadOnly Property Spessore() As Single
        Get
            Return CSng(txtSpessore.TextD)
        End Get
    End Property
#End Region

    Private Sub cmdCalcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcola.Click
        ' Conductance wins: a positive value overwrites resistance with its inverse, e.g. 0.5
        ' gives 2. Only when conductance is zero or less does a positive resistance fill it, e.g.
        ' 4 gives 0.25; if both are zero or less neither changes.
        If txtTrasmittanza.TextD > 0 Then
            txtResistenza.TextD = 1 / txtTrasmittanza.TextD
        ElseIf txtResistenza.TextD > 0 Then
            txtTrasmittanza.TextD = 1 / txtResistenza.TextD
        End If
        ' Runs after the inversion, so the calculation sees the matching pair along with the
        ' thickness.
        txtConduttivita.TextD = calcolaConduttivita(Spessore, Trasmittanza, Resistenza)
    End Sub

End Class
End Namespace

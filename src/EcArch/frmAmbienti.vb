Namespace EcArch
''' <summary>
''' Ambienti di installazione di un elemento: i bit di eCodAmbienti, più il testo libero di "Altro".
''' </summary>
Public Class frmAmbienti

    ''' <summary>
    ''' Each flag matches a list item by position: entry i belongs to the i-th string added to
    ''' clbAmbienti, so both sequences must keep the same order and length.
    ''' </summary>
    Private mshtValori() As Short = {eCodAmbienti.CentraleTermica, eCodAmbienti.Esterno, eCodAmbienti.InternoCivile, _
                                     eCodAmbienti.InternoIndustriale, eCodAmbienti.Antideflagrazione, eCodAmbienti.Altro}

    Public Sub New(ByVal vshtAmbienti As Short, ByVal vblnModifica As Boolean, ByVal vstrAltro As String)
        InitializeComponent()
        clbAmbienti.Items.AddRange(New String() {My.Resources.strAmbientiCentraleTermica, My.Resources.strAmbientiEsterno, _
                                                 My.Resources.strAmbientiInternoCivile, My.Resources.strAmbientiInternoIndustriale, _
                                                 My.Resources.strAmbientiAntideflagrazione, "Altro"})
        For intIdx As Integer = 0 To mshtValori.Length - 1
            ' An item starts checked when its flag bit is set in the incoming value; bits outside
            ' these six flags are ignored.
            clbAmbienti.SetItemChecked(intIdx, (vshtAmbienti And mshtValori(intIdx)) <> 0)
        Next
        uecAltro.Text = vstrAltro
        ' Without edit rights the list is disabled, the free text is read-only and Cancel is
        ' hidden.
        clbAmbienti.Enabled = vblnModifica
        uecAltro.ReadOnly = Not vblnModifica
        cmdAnnulla.Visible = vblnModifica
    End Sub

    Public ReadOnly Property Ambienti() As Short
        Get
            Dim shtAmbienti As Short = 0
            For Each intIdx As Integer In clbAmbienti.CheckedIndices
                ' OR of the flags of the checked items; nothing checked gives 0.
                shtAmbienti = shtAmbienti Or mshtValori(intIdx)
            Next
            Return shtAmbienti
        End Get
    End Property

End Class
End Namespace

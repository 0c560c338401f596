Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Dati anagrafici di una ditta (tabella DITTE0), in sola lettura per le ditte dell'archivio EC o
''' quando ForceReadOnly è impostato. All'OK i valori, con le stesse chiavi ricevute, tornano in Valori.
''' </summary>
Public Class frmDettagliDitta

#Region "Variabili"
    Private meTipoDettaglio As eTipoDettaglio
    ''' <summary>
    ''' Row i of the grid holds field mobjCampi(i); cmdOK_Click relies on this order to write each
    ''' row back to its key.
    ''' </summary>
    Private mobjCampi() As eArcDittaTg = {eArcDittaTg.ditta, eArcDittaTg.Indirizzo, eArcDittaTg.CAP, eArcDittaTg.Comune, eArcDittaTg.Provincia, _
                                           eArcDittaTg.Telefono, eArcDittaTg.Fax, eArcDittaTg.EMail, eArcDittaTg.Internet, eArcDittaTg.Note, eArcDittaTg.PathFileIMG}
#End Region

#Region "Proprietà"
    Public Property ForceReadOnly As Boolean
    Public ReadOnly Property Valori As Hashtable
#End Region

    Public Sub New(ByVal vobjValori As Hashtable, ByVal veTipoDettaglio As eTipoDettaglio, ByVal vintCodice As Integer)
        InitializeComponent()
        ' Edits go into this copy, so the caller's table keeps its entries.
        _Valori = CType(vobjValori.Clone, Hashtable)
        meTipoDettaglio = veTipoDettaglio
        Me.Text &= " " & vintCodice
    End Sub

    Private Sub frmDettagliDitta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each eCampo As eArcDittaTg In mobjCampi
            ' The row label is the configured text for the field, or the enum name when that text
            ' is empty.
            Dim strDesc As String = GetDBConfigText(eArcDB.Ditte, eArcTable.Gruppi, eCampo)
            dgvDati.Rows.Add(IIf(strDesc.Length > 0, strDesc, eCampo.ToString), checkString(Valori(CInt(eCampo))))
        Next
        ' This is read at Load, so ForceReadOnly must be set before the form is shown.
        Dim blnReadOnly As Boolean = ForceReadOnly OrElse meTipoDettaglio = eTipoDettaglio.DettagliValvano
        colVal.ReadOnly = blnReadOnly
        cmdAnnulla.Visible = Not blnReadOnly
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Commits a cell still in edit so its typed text is read below.
        dgvDati.EndEdit()
        For intRiga As Integer = 0 To mobjCampi.Length - 1
            ' Every listed field is rewritten as a string, changed or not; other keys in Valori
            ' stay as copied.
            Valori(CInt(mobjCampi(intRiga))) = checkString(dgvDati.Rows(intRiga).Cells(colVal.Index).Value)
        Next
    End Sub

End Class
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta di una pompa: elenca le pompe dei gruppi con gli impieghi richiesti la cui curva serve la
''' portata e la prevalenza richieste (GetDpPompa). La pompa scelta torna in lngCodicePompaScelta,
''' con il tipo di archivio da cui proviene in intArchiveType.
''' </summary>
Public Class frmSceltaPompaBase

#Region "Variabili"
    ''' <summary>
    ''' None loads both the EC and the US pump archives in the Load loop; any other value loads only
    ''' the matching one.
    ''' </summary>
    Private meArcType As eArcType
    ''' <summary>
    ''' Passed unchanged, with mblnImpieghiTutti, to SqlFiltroImpieghi, which builds the filter that
    ''' picks the groups in CaricaPompe.
    ''' </summary>
    Private mintImpieghi As Integer
    Private mblnImpieghiTutti As Boolean
#End Region

#Region "Proprietà"
    ''' <summary>
    ''' portataRich and dpRich must be set before the form is shown, because Load uses them for the
    ''' caption and for every PompaIdonea test.
    ''' </summary>
    Public Property portataRich As Double
    Public Property dpRich As Double
    ''' <summary>
    ''' The defaults None and -1 stay in place when the dialog closes without a selected row.
    ''' </summary>
    Public Property intArchiveType As eArcType = eArcType.None
    Public Property lngCodicePompaScelta As Long = -1
#End Region

#Region "Costruttore"
    ''' <param name="vobjArcType">Archivio in cui cercare (None per entrambi)</param>
    Public Sub New(ByVal vobjArcType As eArcType, ByVal vintImpieghi As Integer, ByVal vblnImpieghiTutti As Boolean)
        InitializeComponent()
        meArcType = vobjArcType
        mintImpieghi = vintImpieghi
        mblnImpieghiTutti = vblnImpieghiTutti
    End Sub
#End Region

    Private Sub frmSceltaPompaBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblRichiesta.Text = DescrizioneRichiesta()
        Cursor.Current = Cursors.WaitCursor
        ' EC is handled before US, so EC rows always come first in the grid.
        For Each eTipo As eArcType In New eArcType() {eArcType.EC, eArcType.US}
            If meArcType = eArcType.None OrElse meArcType = eTipo Then CaricaPompe(eTipo)
        Next
        Cursor.Current = Cursors.Default
        ' Preselecting the first row lets OK return a pump straight away.
        If dgvPompe.Rows.Count > 0 Then dgvPompe.Rows(0).Selected = True
    End Sub

    ''' <summary>
    ''' Aggiunge alla griglia le pompe idonee di un archivio aperto.
    ''' </summary>
    Private Sub CaricaPompe(ByVal veTipo As eArcType)
        ' The archive must already be in TabArchivi, because this method looks it up without
        ' opening it.
        Dim objGruppi As IGenericTable = CType(TabArchivi(checkArcType(veTipo, eArcDB.Pompe)), clsGenericArchive).TrovaTabella(eArcTable.Gruppi)
        Dim htGruppi As New Hashtable
        Dim lstGruppi As List(Of Hashtable) = objGruppi.FiltraDati(SqlFiltroImpieghi(mintImpieghi, eArcTable.Gruppi, eArcPompeTg.Impiego, mblnImpieghiTutti), "")
        If lstGruppi Is Nothing Then Exit Sub
        For Each objGruppo As Hashtable In lstGruppi
            ' Groups are keyed by page; if two groups share a page, the later one replaces the
            ' earlier.
            htGruppi(checkLong(objGruppo(CInt(eArcPompeTg.Pagina)))) = objGruppo
        Next
        ' Every element is read unfiltered, and the group lookup below decides which elements
        ' appear.
        Dim lstPompe As List(Of Hashtable) = objGruppi.DataBase.TrovaTabella(eArcTable.Elementi).FiltraDati("", "")
        If lstPompe Is Nothing Then Exit Sub
        For Each objPompa As Hashtable In lstPompe
            ' A Hashtable returns Nothing for a missing key, so pumps whose page belongs to no
            ' kept group get Nothing and are skipped.
            Dim objGruppo As Hashtable = CType(htGruppi(checkLong(objPompa(CInt(eArcPompeTi.Pagina)))), Hashtable)
            Dim lngCodice As Long = checkLong(objPompa(CInt(eArcPompeTi.Chiave)))
            Dim strEsito As String = ""
            ' Because of AndAlso, the curve test runs only for pumps of kept groups.
            If objGruppo IsNot Nothing AndAlso PompaIdonea(veTipo, lngCodice, strEsito) Then
                ' The cell order must match the grid columns, since cmdOK reads the type and the
                ' code back through colTipo and colCodice.
                dgvPompe.Rows.Add(veTipo, lngCodice, checkString(objGruppo(CInt(eArcPompeTg.Ditta))), _
                                  checkString(objGruppo(CInt(eArcPompeTg.Tipo))), _
                                  checkString(objPompa(CInt(eArcPompeTi.Modello))), strEsito)
            End If
        Next
    End Sub

    Protected Overridable Function DescrizioneRichiesta() As String
        Return String.Format("Portata richiesta: {0:0.00}   Prevalenza richiesta: {1:0.00}", portataRich, dpRich)
    End Function

    ''' <summary>
    ''' Vero se la pompa serve il punto richiesto; rstrEsito descrive la curva trovata.
    ''' </summary>
    Protected Overridable Function PompaIdonea(ByVal veTipo As eArcType, ByVal vlngCodice As Long, ByRef rstrEsito As String) As Boolean
        Dim dblDp As Double
        Dim strCurva As String = ""
        ' A pump is rejected on a nonzero result, on an empty curve name, or when the head it
        ' delivers is below the request; for example, with dpRich 2.5, dblDp 2.4 fails and 3.1
        ' passes. CInt throws for codes outside the Integer range.
        If GetDpPompa(veTipo, CInt(vlngCodice), portataRich, dpRich, dblDp, strCurva) <> 0 OrElse strCurva = "" OrElse dblDp < dpRich Then Return False
        ' On rejection rstrEsito is left as the caller passed it.
        rstrEsito = String.Format("{0} - {1:0.00}", strCurva, dblDp)
        Return True
    End Function

    ''' <summary>
    ''' A double click on a cell runs the same path as OK; with no selected row the result is
    ''' Cancel.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, dgvPompe.CellDoubleClick
        If dgvPompe.SelectedRows.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        intArchiveType = CType(dgvPompe.SelectedRows(0).Cells(colTipo.Index).Value, eArcType)
        lngCodicePompaScelta = CLng(dgvPompe.SelectedRows(0).Cells(colCodice.Index).Value)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Modello di una pompa: le sue curve caratteristiche (tabella CURVE602) e il loro grafico
''' (frmPuntoLavoroPompa).
''' </summary>
Public Class frmModPompa

#Region "Variabili"
    Private meArcType As eArcType
    Private mobjGrigliaElementi As Valvano.ECGrid.UecDataGridView
    ''' <summary>
    ''' Pump code. It stays 0 until SetData runs, and Load filters the curves by it, so SetData must
    ''' come before the form is shown.
    ''' </summary>
    Private mintCodice As Integer
    Private mobjRigaGruppo As DataGridViewRow
#End Region

    Public Sub New(ByVal veArcType As eArcType, ByVal vobjGrigliaElementi As Valvano.ECGrid.UecDataGridView)
        InitializeComponent()
        meArcType = veArcType
        mobjGrigliaElementi = vobjGrigliaElementi
    End Sub

    ''' <summary>
    ''' Pompa da mostrare: codice, modello e gruppo (o ditta) per l'intestazione.
    ''' </summary>
    Public Sub SetData(ByVal vintCodice As Integer, ByVal vstrModello As String, ByVal vstrGruppo As String, ByVal vobjRigaGruppo As DataGridViewRow)
        mintCodice = vintCodice
        mobjRigaGruppo = vobjRigaGruppo
        lblPompa.Text = vstrGruppo & " - " & vstrModello
    End Sub

    Private Sub frmModPompa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The curves are read from the detail table of the pump archive chosen for this archive
        ' type.
        Dim objCurve As IGenericTable = CType(TabArchivi(checkArcType(meArcType, eArcDB.Pompe)), clsGenericArchive).TrovaTabella(eArcTable.Dettagli)
        ' Only curve rows whose Pagina field equals the pump code are read, using the
        ' "@code@=value" filter form.
        Dim lstDati As List(Of Hashtable) = objCurve.FiltraDati(String.Format("@{0}@={1}", CInt(eArcCurvePompeColl.Pagina), mintCodice), _
                                                                String.Format("@{0}@", CInt(eArcCurvePompeColl.CodCurva)))
        ' No result leaves the grid empty.
        If lstDati Is Nothing Then Exit Sub
        For Each objRiga As Hashtable In lstDati
            ' Values are added by position, so their order must match the columns of dgvCurve:
            ' description, speed, the two limits, then the point count.
            dgvCurve.Rows.Add(checkString(objRiga(CInt(eArcCurvePompeColl.Descrizione))), checkString(objRiga(CInt(eArcCurvePompeColl.Velocita))), _
                              checkDouble(objRiga(CInt(eArcCurvePompeColl.LimitiW1))), checkDouble(objRiga(CInt(eArcCurvePompeColl.LimitiW2))), _
                              checkInt(objRiga(CInt(eArcCurvePompeColl.Punti))))
        Next
    End Sub

    Private Sub cmdGrafico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGrafico.Click
        ' The chart form gets the same archive type and pump code, so it shows the curves of this
        ' pump.
        Using frmGrafico As New frmPuntoLavoroPompa(meArcType, mintCodice)
            frmGrafico.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace

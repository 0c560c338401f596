Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Regolazione di una valvola (o di un detentore): per la portata e la perdita di carico date
''' mostra il Kv richiesto e la posizione di regolazione ricavata dalla tabella delle posizioni
''' (TrovaPosizioneValvola); l'utente può ricalcolarle cambiando portata o perdita di carico.
''' </summary>
Public Class frmRegolazioneValv

#Region "Variabili"
    ''' <summary>
    ''' Archive type and valve code, used for the table lookups and by TrovaPosizioneValvola.
    ''' </summary>
    Private meArcType As eArcType
    Private mintCodice As Integer
#End Region

#Region "Costruttore"
    Public Sub New(ByVal veArcType As eArcType, ByVal vintCodice As Integer)
        InitializeComponent()
        meArcType = veArcType
        mintCodice = vintCodice
    End Sub
#End Region

#Region "Proprietà"
    ''' <summary>Portata [kg/h]</summary>
    Public Property GValvola() As Double
        Get
            Return txtG.TextD
        End Get
        Set(ByVal value As Double)
            txtG.TextD = value
        End Set
    End Property

    ''' <summary>Perdita di carico [daPa]</summary>
    Public Property DpValvola() As Double
        Get
            Return txtDp.TextD
        End Get
        Set(ByVal value As Double)
            txtDp.TextD = value
        End Set
    End Property

    ''' <summary>
    ''' KvRegol and PosRegol read and write the text boxes directly, so values set before the dialog
    ''' opens are shown, and the caller reads the results after it closes.
    ''' </summary>
    Public Property KvRegol() As Double
        Get
            Return txtKv.TextD
        End Get
        Set(ByVal value As Double)
            txtKv.TextD = value
        End Set
    End Property

    Public Property PosRegol() As String
        Get
            Return txtPosizione.Text
        End Get
        Set(ByVal value As String)
            txtPosizione.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Only changes the window title at load.
    ''' </summary>
    Public Property IsDetentore As Boolean
#End Region

    Private Sub frmRegolazioneValv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsDetentore Then Me.Text = "Regolazione detentore"
        Dim objTabella As IGenericTable = CType(TabArchivi(checkArcType(meArcType, eArcDB.Valvole)), clsGenericArchive).TrovaTabella(eArcTable.Elementi)
        ' The element record is looked up by its code field to build the series and model label.
        Dim lstDati As List(Of Hashtable) = objTabella.FiltraDati(String.Format("@{0}@={1}", CInt(eArcValvGenTi.Codice), mintCodice), "")
        If lstDati IsNot Nothing AndAlso lstDati.Count > 0 Then
            lblValvola.Text = checkString(lstDati(0)(CInt(eArcValvGenTi.Serie))) & " - " & checkString(lstDati(0)(CInt(eArcValvGenTi.Modello)))
        End If
        ' Positions are the detail rows whose page field equals the valve code; the Kv field is
        ' passed as the second FiltraDati argument.
        lstDati = objTabella.DataBase.TrovaTabella(eArcTable.Dettagli).FiltraDati(String.Format("@{0}@={1}", CInt(eArcTabGiriValvole.fldPagina), mintCodice), _
                                                                                String.Format("@{0}@", CInt(eArcTabGiriValvole.fldKv)))
        ' With no rows the grid stays empty, and cmdCurve then passes an empty Kv array.
        If lstDati Is Nothing Then Exit Sub
        For Each objRiga As Hashtable In lstDati
            dgvPosizioni.Rows.Add(checkString(objRiga(CInt(eArcTabGiriValvole.fldPosizione))), checkDouble(objRiga(CInt(eArcTabGiriValvole.fldKv))))
        Next
    End Sub

    Private Sub cmdCalcola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalcola.Click
        Dim strPosizione As String = ""
        ' Kv comes from the pressure drop in daPa and the flow in kg/h, the units of DpValvola and
        ' GValvola.
        txtKv.TextD = calcolaKV(txtDp.TextD, txtG.TextD, eDpUM.daPa, ePortataUM.kg_h)
        ' strPosizione is filled by reference; if nothing is written it stays "" and clears the
        ' field.
        TrovaPosizioneValvola(meArcType, mintCodice, txtKv.TextD, strPosizione)
        txtPosizione.Text = strPosizione
    End Sub

    Private Sub cmdCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurve.Click
        ' One Kv per grid row, in grid order, passed with the valve label to the curve window.
        Dim dblKv(dgvPosizioni.Rows.Count - 1) As Double
        For intRiga As Integer = 0 To dgvPosizioni.Rows.Count - 1
            dblKv(intRiga) = checkDouble(dgvPosizioni.Rows(intRiga).Cells(colKv.Index).Value)
        Next
        Using frmCurve As New frmGraphCurveRegolaz(lblValvola.Text, dblKv)
            frmCurve.ShowDialog(Me)
        End Using
    End Sub

End Class
End Namespace

Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta di un generatore: elenca i modelli la cui potenza utile, per il numero di generatori
''' richiesto, copre la potenza richiesta. Per ciascuno calcola la perdita di carico dal Kv alla
''' portata richiesta e, se ha una pompa incorporata, verifica con GetDpPompa che la pompa vinca la
''' prevalenza richiesta più quella perdita. Il modello scelto torna in lngCodiceGenScelto.
''' Le finestre di scelta di refrigeratori e pompe di calore ereditano da questa.
''' </summary>
Public Class frmSceltaGeneratore

#Region "Variabili"
    Protected meArcType As eArcType
    Private mlstElementi As New List(Of clsGenCompatibile)
    Private mlstTipi As New List(Of eArcType)
#End Region

#Region "Proprietà"
    Public Property PotUtileRich As Double
    Public Property PortataRich As Double
    Public Property DpRich As Double
    Public Property NumGeneratori As Integer
    Public Property lngCodiceGenScelto As Long = -1
    Public Property intArchiveType As eArcType = eArcType.None
#End Region

#Region "Costruttore"
    ''' <param name="vobjArcType">Archivio in cui cercare (None per entrambi)</param>
    Public Sub New(ByVal vobjArcType As eArcType)
        InitializeComponent()
        meArcType = vobjArcType
    End Sub
#End Region

#Region "Punti di estensione"
    Protected Overridable ReadOnly Property Archivio() As eArcDB
        Get
            Return eArcDB.Generatori
        End Get
    End Property

    Protected Overridable Function GruppoValido(ByVal vobjGruppo As Hashtable) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Dati del modello; Marca e Serie vengono dal gruppo.
    ''' </summary>
    Protected Overridable Function CreaElemento(ByVal veTipo As eArcType, ByVal vobjRecord As Hashtable) As clsGenCompatibile
        Dim objGen As New clsGenCompatibile
        objGen.ModelID = checkInt(vobjRecord(CInt(eArcGenTi.eGene_Codice)))
        objGen.PageID = checkInt(vobjRecord(CInt(eArcGenTi.eGene_Pagina)))
        objGen.Modello = checkString(vobjRecord(CInt(eArcGenTi.eGene_modello)))
        objGen.PotUtileNom = checkDouble(vobjRecord(CInt(eArcGenTi.eGene_PotUtNom)))
        objGen.CodPompaID = checkInt(vobjRecord(CInt(eArcGenTi.eGene_CodPompa)))
        objGen.Dp = DpDaKv(checkDouble(vobjRecord(CInt(eArcGenTi.eGene_kv))))
        Return objGen
    End Function

    Protected Overridable Function DescrizioneRichiesta() As String
        Return String.Format("Potenza richiesta: {0:0.00}   Portata: {1:0.00}   Prevalenza: {2:0.00}   N. generatori: {3}", _
                             PotUtileRich, PortataRich, DpRich, NumeroUnita)
    End Function
#End Region

    Protected ReadOnly Property NumeroUnita() As Integer
        Get
            Return Math.Max(1, NumGeneratori)
        End Get
    End Property

    ''' <summary>
    ''' Perdita di carico (daPa) di un'unità alla sua quota della portata richiesta (kg/h).
    ''' </summary>
    Protected Function DpDaKv(ByVal vdblKv As Double) As Double
        If vdblKv <= 0 Then Return 0
        Return calcolaDP(vdblKv, PortataRich / NumeroUnita, ePortataUM.kg_h, eDpUM.daPa)
    End Function

    Private Sub frmSceltaGeneratore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carica()
    End Sub

    Protected Sub Carica()
        Cursor.Current = Cursors.WaitCursor
        lblRichiesta.Text = DescrizioneRichiesta()
        mlstElementi.Clear()
        mlstTipi.Clear()
        For Each eTipo As eArcType In New eArcType() {eArcType.EC, eArcType.US}
            If meArcType = eArcType.None OrElse meArcType = eTipo Then CaricaElementi(eTipo)
        Next
        dgvElementi.DataSource = Nothing
        dgvElementi.DataSource = mlstElementi
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CaricaElementi(ByVal veTipo As eArcType)
        Dim objGruppi As IGenericTable = CType(TabArchivi(checkArcType(veTipo, Archivio)), clsGenericArchive).TrovaTabella(eArcTable.Gruppi)
        Dim htGruppi As New Hashtable
        Dim lstGruppi As List(Of Hashtable) = objGruppi.FiltraDati("", "")
        If lstGruppi Is Nothing Then Exit Sub
        ' Pagina, Ditta e Serie hanno gli stessi numeri di campo nei gruppi di generatori,
        ' refrigeratori e pompe di calore.
        For Each objGruppo As Hashtable In lstGruppi
            If GruppoValido(objGruppo) Then htGruppi(checkInt(objGruppo(CInt(eArcGenTg.Pagina)))) = objGruppo
        Next
        Dim lstRecord As List(Of Hashtable) = objGruppi.DataBase.TrovaTabella(eArcTable.Elementi).FiltraDati("", "")
        If lstRecord Is Nothing Then Exit Sub
        For Each objRecord As Hashtable In lstRecord
            Dim objGen As clsGenCompatibile = CreaElemento(veTipo, objRecord)
            Dim objGruppo As Hashtable = CType(htGruppi(objGen.PageID), Hashtable)
            If objGruppo IsNot Nothing AndAlso objGen.PotUtileNom * NumeroUnita >= PotUtileRich Then
                objGen.Marca = checkString(objGruppo(CInt(eArcGenTg.Ditta)))
                objGen.Serie = checkString(objGruppo(CInt(eArcGenTg.Serie)))
                objGen.GenOk = True
                If objGen.CodPompaID > 0 Then
                    Dim dblDpPompa As Double
                    Dim strCurva As String = ""
                    objGen.GenOk = (GetDpPompa(veTipo, objGen.CodPompaID, PortataRich / NumeroUnita, DpRich + objGen.Dp, dblDpPompa, strCurva) = 0)
                    objGen.DpPompa = dblDpPompa
                End If
                mlstElementi.Add(objGen)
                mlstTipi.Add(veTipo)
            End If
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, dgvElementi.CellDoubleClick
        If dgvElementi.CurrentRow Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        Dim objScelto As clsGenCompatibile = CType(dgvElementi.CurrentRow.DataBoundItem, clsGenCompatibile)
        lngCodiceGenScelto = objScelto.ModelID
        intArchiveType = mlstTipi(mlstElementi.IndexOf(objScelto))
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace

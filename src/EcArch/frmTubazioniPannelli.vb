Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Tubazioni (archivio tubi dello stesso tipo) utilizzabili con un pannello radiante: si spuntano
''' nell'elenco e all'OK i collegamenti vengono salvati nella tabella TUBAZIONI dell'archivio del
''' pannello; creaStringa restituisce l'elenco scelto.
''' </summary>
Friend Class frmTubazioniPannelli

#Region "Variabili"
    ''' <summary>
    ''' The panel code filters the existing links and is written into each new link.
    ''' </summary>
    Private mintCodice As Integer
    Private mobjArchivio As clsGenericArchive
    ''' <summary>
    ''' mlstTubi holds the tube code for each item of clbTubi, index for index.
    ''' </summary>
    Private mlstTubi As New List(Of Integer)
    ''' <summary>
    ''' These are the panel's links as read at load; OK compares them with the ticked items.
    ''' </summary>
    Private mlstCollegamenti As New List(Of Hashtable)
#End Region

    Public Sub New(ByVal vintCodice As Integer, ByVal vobjArchivio As clsGenericArchive)
        InitializeComponent()
        mintCodice = vintCodice
        mobjArchivio = vobjArchivio
    End Sub

    Private Sub frmTubazioniPannelli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The panel archive's Valvano flag picks the EC or the user tube archive.
        Dim eTipo As eArcType = CType(IIf(mobjArchivio.Valvano, eArcType.EC, eArcType.US), eArcType)
        Dim lstDati As List(Of Hashtable) = mobjArchivio.TrovaTabella(eArcTable.Dettagli).FiltraDati(String.Format("@{0}@={1}", CInt(eArcTabTubazioniPannelli.fldPagina), mintCodice), "")
        If lstDati IsNot Nothing Then mlstCollegamenti.AddRange(lstDati)
        If Not TabArchivi.ContainsKey(checkArcType(eTipo, eArcDB.Tubi)) AndAlso Not ApriArchivio(eArcDB.Tubi, eTipo, eCodFinestra.Selezione, True) Then Exit Sub
        lstDati = CType(TabArchivi(checkArcType(eTipo, eArcDB.Tubi)), clsGenericArchive).TrovaTabella(eArcTable.Elementi).FiltraDati("", "")
        If lstDati Is Nothing Then Exit Sub
        For Each objTubo As Hashtable In lstDati
            Dim intTubo As Integer = checkInt(objTubo(CInt(eArcTubiTi.Codice)))
            mlstTubi.Add(intTubo)
            ' An item starts ticked when any existing link references its tube code.
            clbTubi.Items.Add(checkString(objTubo(CInt(eArcTubiTi.Modello))) & " " & checkString(objTubo(CInt(eArcTubiTi.DiamNom))), _
                              mlstCollegamenti.Exists(Function(h) checkInt(h(CInt(eArcTabTubazioniPannelli.fldIDArchTubi))) = intTubo))
        Next
        ' With a read-only archive the list is locked, and OK saves nothing.
        clbTubi.Enabled = Not mobjArchivio.ArcReadOnly
    End Sub

    ''' <summary>
    ''' Tubazioni spuntate: con 1 i codici separati da virgola (come li mostra la griglia dei pannelli),
    ''' altrimenti le descrizioni.
    ''' </summary>
    Public Function creaStringa(ByVal vintTipo As Integer) As String
        Dim lstValori As New List(Of String)
        For Each intIdx As Integer In clbTubi.CheckedIndices
            ' For example, ticked codes 4 and 9 give "4,9"; for any other type the descriptions
            ' are joined with ", ".
            lstValori.Add(CStr(IIf(vintTipo = 1, mlstTubi(intIdx), clbTubi.Items(intIdx))))
        Next
        Return String.Join(CStr(IIf(vintTipo = 1, ",", ", ")), lstValori.ToArray)
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If mobjArchivio.ArcReadOnly Then Exit Sub
        Dim objTabella As IGenericTable = mobjArchivio.TrovaTabella(eArcTable.Dettagli)
        Dim lstScelti As New List(Of Integer)
        For Each intIdx As Integer In clbTubi.CheckedIndices
            lstScelti.Add(mlstTubi(intIdx))
        Next
        ' Each link whose tube is still ticked is kept and taken off lstScelti, and every other
        ' link is deleted; what remains in lstScelti is inserted below. For example, links 4 and 9
        ' with ticks on 9 and 12 delete 4, keep 9 and add 12. A second link to the same tube is
        ' deleted, because that tube has already been taken off the list.
        For Each objRiga As Hashtable In mlstCollegamenti
            Dim intTubo As Integer = checkInt(objRiga(CInt(eArcTabTubazioniPannelli.fldIDArchTubi)))
            If lstScelti.Contains(intTubo) Then
                lstScelti.Remove(intTubo)
            Else
                eliminaElemento(checkInt(objRiga(CInt(eArcTabTubazioniPannelli.fldCodice))), objTabella.Name, mobjArchivio.DBConnection)
            End If
        Next
        For Each intTubo As Integer In lstScelti
            Dim objRiga As New Hashtable
            ' The new key comes from GetNextCounter, using the table name and the key field's name
            ' read from the table metadata.
            objRiga(CInt(eArcTabTubazioniPannelli.fldCodice)) = GetNextCounter(objTabella.Name, CStr(objTabella.infoTabella(CInt(eArcTabTubazioniPannelli.fldCodice), eDatoTabella.NomeCampo)))
            objRiga(CInt(eArcTabTubazioniPannelli.fldPagina)) = mintCodice
            objRiga(CInt(eArcTabTubazioniPannelli.fldIDArchTubi)) = intTubo
            objTabella.InsertDato(objRiga)
        Next
    End Sub

End Class
End Namespace

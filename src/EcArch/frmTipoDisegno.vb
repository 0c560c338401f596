Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Scelta del tipo di disegno (retino) di un materiale fra quelli dell'archivio delle immagini dei
''' materiali, EC e utente; il codice scelto torna in Classe.
''' </summary>
Public Class frmTipoDisegno

#Region "Variabili"
    Private meTipoFinestra As eCodFinestra
    ''' <summary>
    ''' mlstClassi holds the bare code for each item of lstClassi, index for index, while the list
    ''' shows the code with its description.
    ''' </summary>
    Private mlstClassi As New List(Of String)
#End Region

#Region "Proprietà"
    Public Property Classe As String
    Public Property bReadOnly As Boolean
#End Region

    Public Sub New(ByVal vstrClasse As String, ByVal veTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        InitializeComponent()
        Classe = vstrClasse
        meTipoFinestra = veTipoFinestra
        bReadOnly = vblnAllReadOnly
    End Sub

    Private Sub frmTipoDisegno_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each eTipo As eArcType In New eArcType() {eArcType.EC, eArcType.US}
            ' An archive that is not open yet is opened here; if the open fails, that archive type
            ' is skipped.
            If Not TabArchivi.ContainsKey(checkArcType(eTipo, eArcDB.Materiali)) AndAlso Not ApriArchivio(eArcDB.Materiali, eTipo, meTipoFinestra, True) Then Continue For
            Dim objTabella As IGenericTable = CType(TabArchivi(checkArcType(eTipo, eArcDB.Materiali)), clsGenericArchive).TrovaTabella(eArcTable.Archivio)
            Dim lstDati As List(Of Hashtable) = objTabella.FiltraDati("", "")
            If lstDati Is Nothing Then Continue For
            For Each objRiga As Hashtable In lstDati
                Dim strClasse As String = checkString(objRiga(CInt(eArcMatTImg.fldClasse)))
                mlstClassi.Add(strClasse)
                lstClassi.Items.Add(strClasse & " - " & checkString(objRiga(CInt(eArcMatTImg.fldDescr))))
            Next
        Next
        ' A Classe that is not found gives -1, meaning no selection; if a code appears in both
        ' archives, the first occurrence, from EC, is selected.
        lstClassi.SelectedIndex = mlstClassi.IndexOf(Classe)
        ' In read-only mode the list is locked and only OK remains.
        lstClassi.Enabled = Not bReadOnly
        cmdAnnulla.Visible = Not bReadOnly
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lstClassi.DoubleClick
        ' When the form is read-only or nothing is selected, the incoming Classe is returned
        ' unchanged, yet the result is still OK.
        If Not bReadOnly AndAlso lstClassi.SelectedIndex >= 0 Then Classe = mlstClassi(lstClassi.SelectedIndex)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace

Imports System.Data.Common

Namespace EcArch
''' <summary>
''' Spessori disponibili di un isolante (tabella SPESSORI502). In modifica si possono aggiungere e
''' togliere spessori, salvati all'OK; lo spessore selezionato torna in CodSpessoreSelezionato e
''' SpessoreSelezionato, l'elenco in StringaSpessori.
''' </summary>
Friend Class frmSpessoreIsolanti

#Region "Variabili"
    ''' <summary>
    ''' The insulation code filters the rows on load and is written into every added row.
    ''' </summary>
    Private mintCodIsol As Integer
    Private mobjTabSpessori As clsTabSpessoriIsolanti
    Private mblnModifica As Boolean
    ''' <summary>
    ''' The connection is used only to delete removed rows at OK.
    ''' </summary>
    Private mobjConnessione As DbConnection
    ''' <summary>
    ''' Rows are preselected by exact Double equality with this value.
    ''' </summary>
    Private mdblSpessore As Double
    ''' <summary>
    ''' mlstRighe is kept index for index in step with lstSpessori.Items; every add and remove
    ''' touches both lists at the same position.
    ''' </summary>
    Private mlstRighe As New List(Of Hashtable)
    ''' <summary>
    ''' This holds rows read from the table and removed by the user; they are deleted only at OK, so
    ''' Cancel discards the removals.
    ''' </summary>
    Private mlstRimosse As New List(Of Hashtable)
#End Region

#Region "Proprietà"
    ''' <summary>
    ''' Con True il doppio clic su uno spessore lo sceglie e chiude la finestra.
    ''' </summary>
    Public Property Selectable As Boolean
    Public ReadOnly Property CodSpessoreSelezionato As Integer = -1
    Public ReadOnly Property SpessoreSelezionato As Double
    Public ReadOnly Property StringaSpessori As String = ""
#End Region

#Region "Costruttore"
    ''' <param name="vdblSpessore">Spessore da preselezionare (-1 nessuno)</param>
    Public Sub New(ByVal vintCodIsol As Integer, ByVal vobjTabSpessori As clsTabSpessoriIsolanti, ByVal vblnModifica As Boolean, _
                   ByVal vobjConnessione As DbConnection, ByVal vdblSpessore As Double)
        InitializeComponent()
        mintCodIsol = vintCodIsol
        mobjTabSpessori = vobjTabSpessori
        mblnModifica = vblnModifica
        mobjConnessione = vobjConnessione
        mdblSpessore = vdblSpessore
        ' The preselected thickness stays the result if OK is pressed with nothing selected, or if
        ' the dialog is cancelled.
        _SpessoreSelezionato = vdblSpessore
    End Sub
#End Region

    Private Sub frmSpessoreIsolanti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlModifica.Visible = mblnModifica
        ' Rows of this insulation are returned in thickness order.
        Dim lstDati As List(Of Hashtable) = mobjTabSpessori.FiltraDati(String.Format("@{0}@={1}", CInt(eArcTabSpessoriIsolanti.fldPagina), mintCodIsol), _
                                                                       String.Format("@{0}@", CInt(eArcTabSpessoriIsolanti.fldSpessore)))
        If lstDati IsNot Nothing Then
            For Each objRiga As Hashtable In lstDati
                AggiungiRiga(objRiga)
                ' If several rows match, the last one is selected; if none match, the first item
                ' is chosen below.
                If checkDouble(objRiga(CInt(eArcTabSpessoriIsolanti.fldSpessore))) = mdblSpessore Then lstSpessori.SelectedIndex = lstSpessori.Items.Count - 1
            Next
        End If
        If lstSpessori.SelectedIndex < 0 AndAlso lstSpessori.Items.Count > 0 Then lstSpessori.SelectedIndex = 0
    End Sub

    Private Sub AggiungiRiga(ByVal vobjRiga As Hashtable)
        mlstRighe.Add(vobjRiga)
        lstSpessori.Items.Add(checkDouble(vobjRiga(CInt(eArcTabSpessoriIsolanti.fldSpessore))))
    End Sub

    Private Sub cmdAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAggiungi.Click
        ' Values of zero or less, and values already in the list, are ignored.
        If txtSpessore.TextD <= 0 OrElse lstSpessori.Items.Contains(txtSpessore.TextD) Then Exit Sub
        Dim objRiga As New Hashtable
        ' A new row has only two fields and no code; that count of two marks it for insertion at
        ' OK.
        objRiga(CInt(eArcTabSpessoriIsolanti.fldSpessore)) = txtSpessore.TextD
        objRiga(CInt(eArcTabSpessoriIsolanti.fldPagina)) = mintCodIsol
        AggiungiRiga(objRiga)
        lstSpessori.SelectedIndex = lstSpessori.Items.Count - 1
    End Sub

    Private Sub cmdRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRimuovi.Click
        Dim intIdx As Integer = lstSpessori.SelectedIndex
        If intIdx < 0 Then Exit Sub
        ' Only rows with more than two fields came from the table and need a delete; an unsaved
        ' added row is simply dropped.
        If mlstRighe(intIdx).Count > 2 Then mlstRimosse.Add(mlstRighe(intIdx))
        mlstRighe.RemoveAt(intIdx)
        lstSpessori.Items.RemoveAt(intIdx)
    End Sub

    Private Sub lstSpessori_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSpessori.DoubleClick
        If Selectable AndAlso lstSpessori.SelectedIndex >= 0 Then cmdOK.PerformClick()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Fuori dalla modifica l'OK vale solo con uno spessore scelto.
        If Not mblnModifica AndAlso lstSpessori.SelectedIndex < 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        If mblnModifica Then
            ' Le righe lette hanno anche il codice (tre campi); quelle aggiunte solo spessore e isolante.
            For Each objRiga As Hashtable In mlstRimosse
                ' Deletions run before insertions.
                eliminaElemento(checkInt(objRiga(CInt(eArcTabSpessoriIsolanti.fldCodice))), mobjTabSpessori.Name, mobjConnessione)
            Next
            For Each objRiga As Hashtable In mlstRighe
                If objRiga.Count = 2 Then
                    ' The code is written into the row itself, so the lookup below also finds
                    ' codes for newly inserted rows.
                    objRiga(CInt(eArcTabSpessoriIsolanti.fldCodice)) = GetNextCounter(mobjTabSpessori, CInt(eArcTabSpessoriIsolanti.fldCodice))
                    mobjTabSpessori.InsertDato(objRiga)
                End If
            Next
        End If
        If lstSpessori.SelectedIndex >= 0 Then
            ' The selected index is valid for mlstRighe only because the two lists are kept in
            ' step.
            _CodSpessoreSelezionato = checkInt(mlstRighe(lstSpessori.SelectedIndex)(CInt(eArcTabSpessoriIsolanti.fldCodice)))
            _SpessoreSelezionato = CDbl(lstSpessori.SelectedItem)
        End If
        Dim lstValori As New List(Of String)
        For Each objValore As Object In lstSpessori.Items
            ' CStr formats each Double with the current culture.
            lstValori.Add(CStr(objValore))
        Next
        ' For example, items 20, 30 and 40 give "20 - 30 - 40".
        _StringaSpessori = String.Join(" - ", lstValori.ToArray)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
End Namespace

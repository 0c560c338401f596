' Shows a grid with one checkable row per entry of the maintImpieghiTubiCodici,
' maStrImpieghiTubiSimboli and maStrImpieghiTubiDesc arrays, which are read as parallel arrays by
' index. Load ticks the rows whose code is among the codes caricaIDImpieghiTubi gives for
' mintCodTubo. On OK, the LINK_IMPIEGHI rows for that Pagina are replaced by one row per ticked
' code. Column 0 holds the tick, columns 1 and 2 the symbol and description, and column 3 the code
' that is saved.
Namespace EcArch
Public Class frmLinkUsiTubo

    Private mintArchivio As Integer = -1
    Private mintCodTubo As Integer = -1
    Private mblnValvano As Boolean = False

    Public Sub New(vintArchivio As Integer, vintCodTubo As Integer, vblnReadOnly As Boolean, vblnValvano As Boolean)

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        mintArchivio = vintArchivio
        mintCodTubo = vintCodTubo
        mblnValvano = vblnValvano

        'Memorizzo il tipo di apertura dell'archivio (proprietà del form)
        '#######################################################################################
        dgvUtilizzi.ReadOnly = vblnReadOnly
        ' In read-only mode only Cancel remains, relabelled as a close button, so nothing can be
        ' saved.
        If vblnReadOnly Then dgvUtilizzi.DefaultCellStyle.BackColor = Color.LemonChiffon
        If vblnReadOnly Then OK_Button.Visible = False : Cancel_Button.Text = My.Resources.strChiudi
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim aintUtilizzi() As Integer = Nothing

        ' Ticked codes are collected by growing the array one slot at a time; it stays Nothing
        ' when no row is ticked, and then the delete runs with no inserts.
        For IndiceRighe = 0 To dgvUtilizzi.RowCount - 1
            If checkBool(dgvUtilizzi.Rows(IndiceRighe).Cells(0).Value) = True Then
                If Not IsNothing(aintUtilizzi) Then
                    ReDim Preserve aintUtilizzi(UBound(aintUtilizzi) + 1)
                Else
                    ReDim aintUtilizzi(0)
                End If
                aintUtilizzi(UBound(aintUtilizzi)) = checkInt(dgvUtilizzi.Rows(IndiceRighe).Cells(3).Value)
            End If
        Next

        'Salvo
        ' The delete and the inserts run in one transaction: if one fails, the old links stay and
        ' the dialog stays open.
        Dim blnAperta As Boolean = False
        ' Starts non-empty so that a connection that fails to open is reported as an error and the
        ' dialog stays open.
        Dim strErrore As String = "eseguiComandoSQL error"
        If apriConnessione(USConnection, blnAperta) Then
            Dim objTransazione As Common.DbTransaction = USConnection.BeginTransaction()
            strErrore = EcSqlExecEx(USConnection, "DELETE FROM LINK_IMPIEGHI WHERE Pagina=" & mintCodTubo.ToString, 0, objTransazione)
            If strErrore.Equals(String.Empty) = True Then
                If Not IsNothing(aintUtilizzi) Then
                    ' New keys continue from the current maximum inside the transaction: with
                    ' MAX(Codice)=41 and three ticked rows, the inserts use 42, 43 and 44.
                    Dim al_CODICE As Integer = checkInt(SqlFieldEx(USConnection, "SELECT MAX(Codice) FROM LINK_IMPIEGHI", 0, VariantType.Integer, objTransazione)) + 1
                    For IndiceUtilizzi = LBound(aintUtilizzi) To UBound(aintUtilizzi)
                        strErrore = EcSqlExecEx(USConnection, "Insert into LINK_IMPIEGHI (Codice, Pagina, Impiego) VALUES (" &
                                         al_CODICE.ToString & "," & mintCodTubo.ToString & "," & aintUtilizzi(IndiceUtilizzi).ToString & ")", 0, objTransazione)
                        ' The first failed insert stops the loop, and the non-empty strErrore then
                        ' causes the rollback below.
                        If strErrore.Length > 0 Then Exit For
                        al_CODICE += 1
                    Next IndiceUtilizzi
                End If
            End If
            If strErrore.Length = 0 Then objTransazione.Commit() Else objTransazione.Rollback()
            ' The connection is closed only if this method opened it and it may not be kept open.
            If Not CanKeepOpen(USConnection) AndAlso Not blnAperta Then chiudiConnessione(USConnection)
        End If
        If strErrore.Length > 0 Then
            MsgBox(My.Resources.strDbErr06 & vbCrLf & strErrore, MsgBoxStyle.Exclamation, My.Resources.strMsgboxTitle)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmLinkUsiTubo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim aintImpiegheSelezionati() As Integer = Nothing
        Dim al_Indice As Integer = 0

        ' aintImpiegheSelezionati is then read as the codes already linked.
        caricaIDImpieghiTubi(mintCodTubo, mblnValvano, aintImpiegheSelezionati) : Dim intCurrentID As Integer = 0
        For IndiceUsiPagina = maintImpieghiTubiCodici.GetLowerBound(0) To maintImpieghiTubiCodici.GetUpperBound(0)
            dgvUtilizzi.Rows.Add()
            intCurrentID = maintImpieghiTubiCodici(IndiceUsiPagina)
            ' al_Indice tracks the row just added, since rows are appended in order from index 0.
            dgvUtilizzi.Rows(al_Indice).Cells(3).Value = intCurrentID
            dgvUtilizzi.Rows(al_Indice).Cells(1).Value = maStrImpieghiTubiSimboli(IndiceUsiPagina)
            dgvUtilizzi.Rows(al_Indice).Cells(2).Value = maStrImpieghiTubiDesc(IndiceUsiPagina)
            If UtilizzoPresente(aintImpiegheSelezionati, intCurrentID) Then
                dgvUtilizzi.Rows(al_Indice).Cells(0).Value = True
            Else
                dgvUtilizzi.Rows(al_Indice).Cells(0).Value = False
            End If
            al_Indice += 1
        Next
    End Sub

    ''' <summary>
    ''' Linear search that returns False when Codici is Nothing, so a pipe with no links shows every
    ''' row unticked.
    ''' </summary>
    Function UtilizzoPresente(Codici() As Integer, CurrentCodice As Integer) As Boolean

        Dim blnPresenza As Boolean = False
        If Not IsNothing(Codici) Then
            For IndiceCoincidenza = LBound(Codici) To UBound(Codici)
                If Codici(IndiceCoincidenza) = CurrentCodice Then
                    blnPresenza = True : Exit For 'appena individuata la prima coincidenza esco
                End If
            Next
        End If
        Return blnPresenza

    End Function

End Class
End Namespace

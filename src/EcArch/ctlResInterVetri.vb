Option Strict Off
Option Explicit On

Imports Valvano

Namespace EcArch
''' <summary>
''' Drop-down picker that shows arFTs as a grid of clickable labels and hands the clicked value to
''' the host through ICustomComboCtrl.
''' </summary>
Public Class ctlResInterVetri

  Implements Valvano.ICustomComboCtrl

  ''' <summary>
  ''' Element (r, c) is shown by label lb{r}{c}, which sits in table column c + 1, row r + 4. For
  ''' example, arFTs(2, 3) = 0.182 appears in lb23 at column 4, row 6. The table must stay 5 x 5 or
  ''' the Load indexes go out of range.
  ''' </summary>
  Private arFTs(,) As Single = {{0.211, 0.191, 0.163, 0.132, 0.127}, _
                                {0.299, 0.259, 0.211, 0.162, 0.154}, _
                                {0.377, 0.316, 0.247, 0.182, 0.173}, _
                                {0.447, 0.364, 0.276, 0.197, 0.186}, _
                                {0.406, 0.336, 0.26, 0.189, 0.179}}

  ''' <summary>
  ''' Stays 0 until a cell is clicked, so both selection properties report 0 before any choice.
  ''' </summary>
  Private msngVal As Single = 0

  Private Sub ctlResInterVetri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Trasferisco i valori nei label
    Me.lb00.Text = String.Format("{0:n3}", arFTs(0, 0))
    ' "n3" always shows three decimals, so 0.26 displays as "0.260".
    Me.lb01.Text = String.Format("{0:n3}", arFTs(0, 1))
    Me.lb02.Text = String.Format("{0:n3}", arFTs(0, 2))
    Me.lb03.Text = String.Format("{0:n3}", arFTs(0, 3))
    Me.lb04.Text = String.Format("{0:n3}", arFTs(0, 4))
    Me.lb10.Text = String.Format("{0:n3}", arFTs(1, 0))
    Me.lb11.Text = String.Format("{0:n3}", arFTs(1, 1))
    Me.lb12.Text = String.Format("{0:n3}", arFTs(1, 2))
    Me.lb13.Text = String.Format("{0:n3}", arFTs(1, 3))
    Me.lb14.Text = String.Format("{0:n3}", arFTs(1, 4))
    Me.lb20.Text = String.Format("{0:n3}", arFTs(2, 0))
    Me.lb21.Text = String.Format("{0:n3}", arFTs(2, 1))
    Me.lb22.Text = String.Format("{0:n3}", arFTs(2, 2))
    Me.lb23.Text = String.Format("{0:n3}", arFTs(2, 3))
    Me.lb24.Text = String.Format("{0:n3}", arFTs(2, 4))
    Me.lb30.Text = String.Format("{0:n3}", arFTs(3, 0))
    Me.lb31.Text = String.Format("{0:n3}", arFTs(3, 1))
    Me.lb32.Text = String.Format("{0:n3}", arFTs(3, 2))
    Me.lb33.Text = String.Format("{0:n3}", arFTs(3, 3))
    Me.lb34.Text = String.Format("{0:n3}", arFTs(3, 4))
    Me.lb40.Text = String.Format("{0:n3}", arFTs(4, 0))
    Me.lb41.Text = String.Format("{0:n3}", arFTs(4, 1))
    Me.lb42.Text = String.Format("{0:n3}", arFTs(4, 2))
    Me.lb43.Text = String.Format("{0:n3}", arFTs(4, 3))
    Me.lb44.Text = String.Format("{0:n3}", arFTs(4, 4))
  End Sub

#Region "Control Events"

  ''' <summary>
  ''' Sub che gestisce il click della mouse su una label
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub labels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb00.Click, lb01.Click, lb02.Click, lb03.Click, lb04.Click, _
                                                                                               lb10.Click, lb11.Click, lb12.Click, lb13.Click, lb14.Click, _
                                                                                               lb20.Click, lb21.Click, lb22.Click, lb23.Click, lb24.Click, _
                                                                                               lb30.Click, lb31.Click, lb32.Click, lb33.Click, lb34.Click, _
                                                                                               lb40.Click, lb41.Click, lb42.Click, lb43.Click, lb44.Click
    ' The value is parsed back from the label text rather than read from arFTs. Both the "n3"
    ' formatting and this conversion use the current culture, so the decimal separator
    ' round-trips. Every table value has at most three decimals, so nothing is lost: "0.260"
    ' yields 0.26.
    msngVal = CType(CType(sender, Label).Text, Single)
    ' msngVal is set before Close is raised, so a handler reading SelectedValue or SelectedText
    ' already sees the clicked value.
    RaiseEvent Close(True)
  End Sub

  ''' <summary>
  ''' Sub che gestisce il movimento del mouse sulle label della Tab
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub labels_MouseMove(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs) _
               Handles lb00.MouseMove, lb01.MouseMove, lb02.MouseMove, lb03.MouseMove, lb04.MouseMove, _
                       lb10.MouseMove, lb11.MouseMove, lb12.MouseMove, lb13.MouseMove, lb14.MouseMove, _
                       lb20.MouseMove, lb21.MouseMove, lb22.MouseMove, lb23.MouseMove, lb24.MouseMove, _
                       lb30.MouseMove, lb31.MouseMove, lb32.MouseMove, lb33.MouseMove, lb34.MouseMove, _
                       lb40.MouseMove, lb41.MouseMove, lb42.MouseMove, lb43.MouseMove, lb44.MouseMove
    ' Imposto il colore della label da modificare
    Dim lb As Label = CType(sender, Label)
    ' Must pair with the reset below, which restores SystemColors.Window, the colour the designer
    ' gives every cell.
    lb.BackColor = SystemColors.Highlight
  End Sub

  ''' <summary>
  ''' Sub che gestisce l'uscita del mouse dalle label della Tab
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub labels_MouseLeave(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
               Handles lb00.MouseLeave, lb01.MouseLeave, lb02.MouseLeave, lb03.MouseLeave, lb04.MouseLeave, _
                       lb10.MouseLeave, lb11.MouseLeave, lb12.MouseLeave, lb13.MouseLeave, lb14.MouseLeave, _
                       lb20.MouseLeave, lb21.MouseLeave, lb22.MouseLeave, lb23.MouseLeave, lb24.MouseLeave, _
                       lb30.MouseLeave, lb31.MouseLeave, lb32.MouseLeave, lb33.MouseLeave, lb34.MouseLeave, _
                       lb40.MouseLeave, lb41.MouseLeave, lb42.MouseLeave, lb43.MouseLeave, lb44.MouseLeave
    ' Imposto il colore della label all'uscita del mouse
    Dim lb As Label = CType(sender, Label)
    lb.BackColor = SystemColors.Window
  End Sub

#End Region  ' Control Events

#Region "ICustomCombo Implementation"

  '' <summary>
  '' Proprietà per ottenere o impostare il testo selezionato nel controllo
  '' </summary>
  '' <value></value>
  '' <returns></returns>
  '' <remarks></remarks>
  Public Property SelectedText() As String Implements ICustomComboCtrl.SelectedText
    Get
      ' ToString drops trailing zeros, so 0.26 gives "0.26" here, not the "0.260" shown in the
      ' cell.
      Return msngVal.ToString
    End Get
    Set(ByVal value As String)
    End Set
  End Property

  '' <summary>
  '' Proprietà per ottenere o impostare il valore selezionato nel controllo
  '' </summary>
  '' <value></value>
  '' <returns></returns>
  '' <remarks></remarks>
  Public Property SelectedValue() As Object Implements ICustomComboCtrl.SelectedValue
    Get
      ' Returned as a boxed Single. Assigned values are discarded, so the selection changes only
      ' by clicking a cell.
      Return msngVal
    End Get
    Set(ByVal value As Object)
    End Set
  End Property

  '' <summary>
  '' Proprietà che setta la lista di selezione per i valori da inserire nella combo
  '' </summary>
  '' <remarks></remarks>
  Public WriteOnly Property SelectionList() As Object Implements ICustomComboCtrl.SelectionList
    Set(ByVal value As Object)
    End Set
  End Property

  '' <summary>
  '' L'evento Close viene scatenato dal mouseclick su una delle celle.
  '' </summary>
  '' <param name="e"></param>
  '' <remarks></remarks>
  Public Event Close(ByVal e As Boolean) Implements ICustomComboCtrl.Close
#End Region

End Class
End Namespace

#Region " Imports "

Imports System.ComponentModel
Imports System.Math

#End Region ' Imports

Namespace EcArch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDettagliElemento
    Inherits Form

#Region " Windows Form Designer generated code "

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla
    '
    ' Codice legato a una designazione modificabile
    '
#Region " Fields "

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; assigning a new control to one of
    ''' these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents pnlDati As GroupBox
    Friend WithEvents grdDati As Valvano.ECGrid.UecDataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtScheda As Valvano.uecText
    Friend WithEvents lblScheda As Label
    Friend WithEvents cmdDeleteScheda As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtImage As Valvano.uecText
    Friend WithEvents cmdDeleteImage As Button
    Friend WithEvents picImage As PictureBox
    Friend WithEvents RibbonPanel1 As EcRibbonStyle.RibbonPanel
    Friend WithEvents cmdAnnulla As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents txtCodice As Valvano.uecText
    Friend WithEvents lblNote As Label
    Friend WithEvents txtNote As Valvano.uecText
    Friend WithEvents lblAmbienti As Label
    Friend WithEvents txtAmbienti As Valvano.uecText
    Friend WithEvents lblNorme As Label
    Friend WithEvents txtNorme As Valvano.uecText
    Friend WithEvents lblCertif As Label
    Friend WithEvents txtCertif As Valvano.uecText
    Friend WithEvents lblFuoriProd As Label
    Friend WithEvents objContMenuScelta As ContextMenuStrip
    Friend WithEvents EliminaIsolanteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScegliIsolanteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents objMenuGruppoTermico As ContextMenuStrip
    Friend WithEvents SìToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ScegliElementoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents uecLayers As Valvano.ctlEcLayers
    Friend WithEvents tabImmagini As TabControl
    Friend WithEvents tpStrati As TabPage
    Friend WithEvents tpImmagine As TabPage
    Friend WithEvents pnlImgEAltro As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents cmdLast As Button
    Friend WithEvents cmdPrev As Button
    Friend WithEvents cmdFirst As Button
    Friend WithEvents cmdNext As Button
    Friend WithEvents pnlArrows As Panel
    Friend WithEvents cmdShowScheda As Button
#End Region ' Fields

    'Form esegue il Dispose della pagina che chiama Dispose.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws, so the
        ' form's own handle and controls are still released.
        Try
            ' Components are disposed only on an explicit Dispose call; on the finalizer path,
            ' disposing is False and managed objects are left alone.
            If disposing Then
                ' components stays Nothing when the designer created no non-visual components, so
                ' the check avoids a null reference.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Private Members "

    '===== Recordset interessati allaa maschera =====
    Private meArchivio As Valvano.EcDitte.eArcDB '--> Tipo dell'archivio: valvano o ditte

    '===== Per le sole tabelle sH_* =====
    Private mobjDatiDesc As Hashtable  '--> Informazioni per costruire il nome della tabella
    Private mobjDatiValori As Hashtable '--> Informazioni per costruire le join della tabella

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until assigned; check it before reading
    ''' Length or indexing.
    ''' </summary>
    Private maintCodiciTabelle() As Integer '--> Array che contiene i campi chiave della tabella principale
    Private maeCampiFissi() As Integer

    '===== Variabili generiche =====

    Private meArcType As Valvano.EcDitte.eArcType '--> Tipo della colonna . . . NOTA: lasciare cosi' anche per le tabelle esterne
    Private mintTabArchIndex As Integer '--> Identificativo della tabella del database (posizione)

    '=====Tabelle (sh_*) che implementano l'interfaccia IGenericElementTable =====
    Private mobjTabella As IGenericElementsTable '--> Interfaccia che viene implementata per oggetti 
    Private mobjGridElemento As DataGridView

    Private mobjCellaTemp As DataGridViewCell

    Private mintFamiglia As Integer '--> Variabile usata per la creazione di istanze di elementi al volo
    Private mlstStrati As Valvano.EcBindingList(Of Valvano.Stratigrafia.Strato) 'Lista di strati da aggiornare/salvare

    Private mintServizio As Integer
    Private meTipoPompa As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoPompaCalore11300 'Tipo della pompa di calore
    Private meTipoSorgFredda As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteFredda11300 'Tipo della sorgente fredda (per pompa calore)
    Private meTipoSorgCalda As Valvano.modCalcoliPompeCaloreUNITS_11300.eTipoSorgenteEsternaInterna 'Tipo della sorgente calda
    Private meModoFunz As Valvano.modCalcoliPompeCaloreUNITS_11300.eModFunzPompaCalore11300 'Modo funzionamento pompa di calore

#End Region ' Private Members

End Class


End Namespace

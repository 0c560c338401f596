Imports Valvano.EcDitte

Namespace EcArch
''' <summary>
''' Mostra l'immagine di un componente. Per gli archivi EC chiede anche l'aggiornamento dal web
''' (UpdateImageAsync). In modifica si può scegliere un altro file, che viene copiato nella cartella
''' delle immagini; il nome scelto resta in uecIMGName.
''' </summary>
Public Class frmIMG

#Region "Variabili"
    ''' <summary>
    ''' Folder that the picture name is appended to by plain concatenation, so it must end with a
    ''' path separator.
    ''' </summary>
    Private mstrPath As String
    Private mblnModifica As Boolean
    Private mblnArchivio As Boolean
    Private meArchivio As eArcDB
    Private meArcType As eArcType
    Private mintIDDitta As Integer
#End Region

#Region "Costruttori"
    Public Sub New(ByVal vstrPath As String, ByVal vstrFile As String, ByVal vblnModifica As Boolean)
        InitializeComponent()
        mstrPath = vstrPath
        mblnModifica = vblnModifica
        uecIMGName.Text = vstrFile
    End Sub

    Public Sub New(ByVal vstrPath As String, ByVal vstrFile As String, ByVal vblnModifica As Boolean, _
                   ByVal veArchivio As eArcDB, ByVal veArcType As eArcType, ByVal vintIDDitta As Integer)
        Me.New(vstrPath, vstrFile, vblnModifica)
        ' Only this constructor marks the form as showing an archive picture, which enables the
        ' web update in Load.
        mblnArchivio = True
        meArchivio = veArchivio
        meArcType = veArcType
        mintIDDitta = vintIDDitta
    End Sub
#End Region

    Public Property stretchImage() As Boolean
        Get
            Return picIMG.SizeMode = PictureBoxSizeMode.Zoom
        End Get
        Set(ByVal value As Boolean)
            ' True zooms the picture to fit the box. False shows it at its natural size, centred.
            picIMG.SizeMode = CType(IIf(value, PictureBoxSizeMode.Zoom, PictureBoxSizeMode.CenterImage), PictureBoxSizeMode)
        End Set
    End Property

    Private Sub frmIMG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Outside edit mode the name can't be typed and the browse button is hidden.
        uecIMGName.ReadOnly = Not mblnModifica
        cmdSfoglia.Visible = mblnModifica
        MostraImmagine()
        ' The local file is shown first. For EC archives the web update then runs on the same
        ' picture box.
        If mblnArchivio AndAlso meArcType = eArcType.EC Then
            UpdateImageAsync(meArchivio, mintIDDitta, uecIMGName.Text, picIMG, "Image", eUpdateImagePlaceOfView.eFormImage)
        End If
    End Sub

    Private Sub MostraImmagine()
        UpdateImageThreadSafe(picIMG, "Image", mstrPath & uecIMGName.Text, eUpdateImagePlaceOfView.eFormImage)
    End Sub

    Private Sub cmdSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfoglia.Click
        Using dlgApri As New OpenFileDialog
            dlgApri.InitialDirectory = mstrPath
            ' A cancelled dialog leaves the name and the picture unchanged.
            If dlgApri.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim strNome As String = IO.Path.GetFileName(dlgApri.FileName)
            ' If a file with the same name is already in the folder, it is kept rather than
            ' overwritten, and only the name is taken.
            If Not IO.File.Exists(mstrPath & strNome) Then
                ' Directory.CreateDirectory does nothing when the folder already exists.
                IO.Directory.CreateDirectory(mstrPath)
                IO.File.Copy(dlgApri.FileName, mstrPath & strNome)
            End If
            uecIMGName.Text = strNome
        End Using
        MostraImmagine()
    End Sub

End Class
End Namespace

' Stand-in for the outside video players (ECJWPlayer.clsPlaylistItem, modJWPlayer, modYTPlayer)
' and the list of EC700 video pills (VideoPilloleEC700v9, GetVideoPillolaEC700Desc): a plain
' window that names the video and its size; nothing is played and nothing is fetched.

Namespace ECJWPlayer

    ''' <summary>One video of a playlist.</summary>
    Public Class clsPlaylistItem
        Public Property File As String
        Public Property Title As String
        Public Property Image As String
        Public Property Description As String

        Public Sub New(ByVal vstrFile As String, ByVal vstrTitle As String, ByVal vstrImage As String, ByVal vstrDescription As String)
            File = vstrFile
            Title = vstrTitle
            Image = vstrImage
            Description = vstrDescription
        End Sub
    End Class

End Namespace

Public Module modJWPlayer

    Public Enum eJWPlayerShowMode
        Normal = 0
    End Enum

    ''' <summary>Opens the player window for one video.</summary>
    Public Sub ShowJWPlayer(ByVal vstrVideoURL As String, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean, ByVal vobjOwner As Object)
        VideoWindow.Open(vstrTitle, New String() {vstrVideoURL}, vintWidth, vintHeight, TryCast(vobjOwner, IWin32Window))
    End Sub

    ''' <summary>Opens the player window for a playlist.</summary>
    Public Sub ShowJWPlayer(ByVal vlstPlaylist As List(Of ECJWPlayer.clsPlaylistItem), ByVal vstrListbarPosition As String, ByVal vintListbarSize As Integer, ByVal vstrListbarLayout As String, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean, ByVal vobjOwner As Object, ByVal veShowMode As eJWPlayerShowMode)
        Dim lst As New List(Of String)
        If vlstPlaylist IsNot Nothing Then
            For Each itm As ECJWPlayer.clsPlaylistItem In vlstPlaylist
                lst.Add(itm.Title & " - " & itm.File)
            Next
        End If
        VideoWindow.Open(vstrTitle, lst.ToArray(), vintWidth, vintHeight, TryCast(vobjOwner, IWin32Window))
    End Sub

End Module

Public Module modYTPlayer

    Public Enum eYTPlayerShowMode
        Normal = 0
    End Enum

    ''' <summary>What the player calls with the video id when a video starts playing.</summary>
    Public Delegate Sub YTPlayerPlayCallback(ByVal videoID As String)

    ''' <summary>
    ''' Opens the player window for a video (or playlist) id. No video is played, so the play
    ''' callback is never called.
    ''' </summary>
    Public Sub ShowYTPlayer(ByVal videoID As String, ByVal isPlaylist As Boolean, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vstrTitle As String, ByVal vblnAutostart As Boolean, ByVal vfncPlayCallback As YTPlayerPlayCallback, Optional ByVal veShowMode As eYTPlayerShowMode = eYTPlayerShowMode.Normal, Optional ByVal vintPort As Integer = 0)
        VideoWindow.Open(vstrTitle, New String() {If(isPlaylist, "playlist ", "video ") & videoID}, vintWidth, vintHeight, Nothing)
    End Sub

End Module

''' <summary>The window of the player stand-ins.</summary>
Friend Module VideoWindow

    Friend Sub Open(ByVal vstrTitle As String, ByVal vastrVideos() As String, ByVal vintWidth As Integer, ByVal vintHeight As Integer, ByVal vobjOwner As IWin32Window)
        Dim frm As New Form()
        frm.Text = vstrTitle
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ClientSize = New Size(Math.Max(vintWidth, 200), Math.Max(vintHeight, 120))
        Dim lbl As New Label()
        lbl.Dock = DockStyle.Fill
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.BackColor = Color.Black
        lbl.ForeColor = Color.White
        lbl.Text = String.Join(vbCrLf, vastrVideos) & vbCrLf & String.Format("{0} x {1}", vintWidth, vintHeight)
        frm.Controls.Add(lbl)
        If vobjOwner IsNot Nothing Then frm.Show(vobjOwner) Else frm.Show()
    End Sub

End Module

Namespace Valvano

    ''' <summary>A video of the EC700 v9 series: file is the player's video id.</summary>
    Public Class clsVideoPillola
        Public file As String
        Public title As String
    End Class

    ''' <summary>The EC700 v9 video pills, by number (the stand-in names them by their number).</summary>
    Public Module modVideoPillole

        Public Function VideoPilloleEC700v9(ByVal vintID As Integer) As clsVideoPillola
            Dim itm As New clsVideoPillola()
            itm.file = "EC700v9-" & vintID.ToString("00")
            itm.title = "EC700 v9 - " & vintID.ToString()
            Return itm
        End Function

        Public Function GetVideoPillolaEC700Desc(ByVal vintID As Integer) As String
            Return VideoPilloleEC700v9(vintID).title
        End Function

    End Module

End Namespace

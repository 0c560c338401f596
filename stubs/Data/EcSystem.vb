' Stands in for Valvano.EcSystem, the outside system module: INI files (read and written for
' real), the folders the archives live in, the SQL CE provider switch, image helpers, usage
' tracking (sent to the media server, stubs/MediaServer in a run), and plain stand-ins for the
' mail service (nothing is sent) and the help viewer (a window naming the document).
'
' Folders come from these environment variables, so that a run or a test points them at a folder
' of its own:
'   ECARCH_INSTALL        the EC install folder: IniGetPath("EC-Menu", "INSTALLAZIONE") gives it,
'                         bare INI names ("EcArch.ini") are looked up there, and relative paths
'                         that IniGetPath reads or defaults to are taken from there
'                         (default: the folder of the running program)
'   ECARCH_COMMONAPPDATA  GetECCommonAppDataPath, holding EcArchDitte\EC_ARCH and \US_ARCH
'                         (default: the common application data folder & "EC")
'   ECARCH_TEMP           TempPath, where DBConfig.sdf and mail zips are written
'                         (default: the system temp folder)
'   ECARCH_TRIALINSTALL   GetTrialInstallPath, the trial install holding EcMenu\Manuali
'                         (default: the EC install folder)
' INI layout read here: IniGetPath(name, key) reads key from section [PERCORSI] of name (".ini"
' added when name has no extension); GetUseNativeSqlCeProviderFromIni(name) reads
' [Settings] UseNativeSqlCeProvider (1/True = native SQL CE provider; default off); TrackAction and
' TrackActionWait send to trk.php under [Settings] WebAccessURL unless CanAccessTheWeb is off.
Imports System.Drawing.Drawing2D
Imports System.IO

Namespace Valvano

    Public Module EcSystem

        Public Enum eTrackActionTypes
            Video = 1
        End Enum

#Region "Folders"

        Private Function Setting(ByVal vstrVariable As String, ByVal vstrDefault As String) As String
            Dim res As String = Environment.GetEnvironmentVariable(vstrVariable)
            Return If(String.IsNullOrEmpty(res), vstrDefault, res)
        End Function

        Friend Function InstallPath() As String
            Return Setting("ECARCH_INSTALL", AppDomain.CurrentDomain.BaseDirectory)
        End Function

        Public Function GetECCommonAppDataPath() As String
            Return Setting("ECARCH_COMMONAPPDATA", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "EC"))
        End Function

        Public Function TempPath() As String
            Return Setting("ECARCH_TEMP", Path.GetTempPath())
        End Function

        Public Function GetTrialInstallPath() As String
            Return Setting("ECARCH_TRIALINSTALL", InstallPath())
        End Function

        ''' <summary>The path with one trailing separator ("" stays "").</summary>
        Public Function AddSlash(ByVal vstrPath As String, Optional ByVal vchrSlash As Char = "\"c) As String
            If String.IsNullOrEmpty(vstrPath) Then Return ""
            If vstrPath.EndsWith(vchrSlash) OrElse (vchrSlash = "\"c AndAlso vstrPath.EndsWith("/")) Then Return vstrPath
            Return vstrPath & vchrSlash
        End Function

        Private Function IsRooted(ByVal vstrPath As String) As Boolean
            Return vstrPath.StartsWith("\") OrElse vstrPath.StartsWith("/") OrElse (vstrPath.Length > 1 AndAlso vstrPath(1) = ":"c)
        End Function

        ''' <summary>A bare INI name is taken from the EC install folder.</summary>
        Private Function IniFile(ByVal vstrFile As String) As String
            If vstrFile.IndexOf("\"c) < 0 AndAlso vstrFile.IndexOf("/"c) < 0 Then Return Path.Combine(InstallPath(), vstrFile)
            Return vstrFile
        End Function

#End Region

#Region "INI"

        Public Function IniGet(ByVal vstrFile As String, ByVal vstrSection As String, ByVal vstrKey As String, ByVal vstrDefault As String) As String
            Dim strFile As String = IniFile(vstrFile)
            If Not File.Exists(strFile) Then Return vstrDefault
            Dim strSection As String = ""
            For Each strLine As String In File.ReadAllLines(strFile)
                Dim strText As String = strLine.Trim()
                If strText.StartsWith("[") AndAlso strText.EndsWith("]") Then
                    strSection = strText.Substring(1, strText.Length - 2).Trim()
                ElseIf String.Equals(strSection, vstrSection, StringComparison.OrdinalIgnoreCase) AndAlso strText.IndexOf("="c) > 0 AndAlso Not strText.StartsWith(";") Then
                    Dim intEq As Integer = strText.IndexOf("="c)
                    If String.Equals(strText.Substring(0, intEq).Trim(), vstrKey, StringComparison.OrdinalIgnoreCase) Then
                        Dim res As String = strText.Substring(intEq + 1).Trim()
                        If res.Length > 1 AndAlso res.StartsWith("""") AndAlso res.EndsWith("""") Then res = res.Substring(1, res.Length - 2)
                        Return res
                    End If
                End If
            Next
            Return vstrDefault
        End Function

        ''' <summary>Writes key=value in the section, adding the section, the key or the file as needed.</summary>
        Public Sub IniSet(ByVal vstrFile As String, ByVal vstrSection As String, ByVal vstrKey As String, ByVal vstrValue As String)
            Dim strFile As String = IniFile(vstrFile)
            Dim objLines As New List(Of String)
            If File.Exists(strFile) Then objLines.AddRange(File.ReadAllLines(strFile))
            Dim strSection As String = ""
            Dim intSectionEnd As Integer = -1
            For i As Integer = 0 To objLines.Count - 1
                Dim strText As String = objLines(i).Trim()
                If strText.StartsWith("[") AndAlso strText.EndsWith("]") Then
                    strSection = strText.Substring(1, strText.Length - 2).Trim()
                ElseIf String.Equals(strSection, vstrSection, StringComparison.OrdinalIgnoreCase) AndAlso strText.IndexOf("="c) > 0 AndAlso Not strText.StartsWith(";") Then
                    If String.Equals(strText.Substring(0, strText.IndexOf("="c)).Trim(), vstrKey, StringComparison.OrdinalIgnoreCase) Then
                        objLines(i) = vstrKey & "=" & vstrValue
                        File.WriteAllLines(strFile, objLines)
                        Exit Sub
                    End If
                End If
                If String.Equals(strSection, vstrSection, StringComparison.OrdinalIgnoreCase) AndAlso strText.Length > 0 Then intSectionEnd = i
            Next
            If intSectionEnd < 0 Then
                objLines.Add("[" & vstrSection & "]")
                objLines.Add(vstrKey & "=" & vstrValue)
            Else
                objLines.Insert(intSectionEnd + 1, vstrKey & "=" & vstrValue)
            End If
            File.WriteAllLines(strFile, objLines)
        End Sub

        ''' <summary>
        ''' A folder from section [PERCORSI] of the INI file vstrIni (".ini" added when it has no
        ''' extension), else vstrDefault; a relative result is taken from the EC install folder, so
        ''' an unset "EC-Menu" INSTALLAZIONE gives the EC install folder itself.
        ''' </summary>
        Public Function IniGetPath(ByVal vstrIni As String, ByVal vstrKey As String, Optional ByVal vstrDefault As String = "") As String
            Dim strIni As String = If(Path.HasExtension(vstrIni), vstrIni, vstrIni & ".ini")
            Dim res As String = IniGet(strIni, "PERCORSI", vstrKey, vstrDefault)
            If IsRooted(res) Then Return res
            Return Path.Combine(InstallPath(), res)
        End Function

        Public Function GetUseNativeSqlCeProviderFromIni(ByVal vstrIni As String) As Boolean
            Dim strValue As String = IniGet(vstrIni, "Settings", "UseNativeSqlCeProvider", "0").Trim()
            Return strValue = "1" OrElse strValue.Equals("True", StringComparison.OrdinalIgnoreCase)
        End Function

#End Region

#Region "Licence and system"

        ''' <summary>
        ''' The password that src/ gives the archives (modConstants.DB_PASSWORD). These are bytes of
        ''' this stand-in's own: the SQLite archives have no password and ignore it.
        ''' </summary>
        Public Function EcSDF() As Byte()
            Return Text.Encoding.UTF8.GetBytes("sqlite-archive")
        End Function

        ''' <summary>True unless the key accepts the licence file; the key stand-in always refuses.</summary>
        Public ReadOnly Property IsTrial As Boolean
            Get
                Dim blnType As Boolean = False
                Dim strKey As String = ""
                Dim strCustomer As String = ""
                Return Not EcHwk.Hwk(blnType, strKey, "", strCustomer, AddSlash(IniGetPath("EC-Menu", "INSTALLAZIONE")) & "EC.lic")
            End Get
        End Property

        Public ReadOnly Property Is64bitOS As Boolean
            Get
                Return Environment.Is64BitOperatingSystem
            End Get
        End Property

        Public ReadOnly Property Is64bitProcess As Boolean
            Get
                Return Environment.Is64BitProcess
            End Get
        End Property

#End Region

#Region "Services (plain stand-ins)"

        ''' <summary>
        ''' The tracking request of an action: GET trk.php under EcArch.ini [Settings] WebAccessURL,
        ''' with a query built as modArchivi.TrackAsync builds its own (app, act, ...), or Nothing
        ''' when CanAccessTheWeb is off (only "1", the default, allows it) or no address is set.
        ''' </summary>
        Private Function TrackRequest(ByVal vstrApp As String, ByVal vintMajor As Integer, ByVal vintMinor As Integer, ByVal vintPrivate As Integer,
                                      ByVal vstrUserCode As String, ByVal vintKeyType As Integer, ByVal vstrKeySerial As String,
                                      ByVal veType As eTrackActionTypes, ByVal vstrData As String, ByVal vstrKeyInfo As String) As Net.HttpWebRequest
            Dim strUrl As String = IniGet("EcArch.ini", "Settings", "WebAccessURL", "")
            If IniGet("EcArch.ini", "Settings", "CanAccessTheWeb", "1") <> "1" OrElse strUrl.Length = 0 Then Return Nothing
            Dim res As Net.HttpWebRequest = CType(Net.WebRequest.Create(String.Format(AddSlash(strUrl, "/"c) & "trk.php?app={0}&act={1}&ver={2}.{3}.{4}&user={5}&keytype={6}&keyserial={7}&keyinfo={8}&data={9}",
                Uri.EscapeDataString(vstrApp), veType.ToString(), vintMajor, vintMinor, vintPrivate, Uri.EscapeDataString(vstrUserCode), vintKeyType,
                Uri.EscapeDataString(vstrKeySerial), Uri.EscapeDataString(vstrKeyInfo), Uri.EscapeDataString(vstrData))), Net.HttpWebRequest)
            res.Method = "GET"
            res.Timeout = 10000
            res.Proxy = ProxyManager.GetProxyIni
            Return res
        End Function

        ''' <summary>Usage tracking: sends the action and does not wait for the answer.</summary>
        Public Sub TrackAction(ByVal vstrApp As String, ByVal vintMajor As Integer, ByVal vintMinor As Integer, ByVal vintPrivate As Integer,
                               ByVal vstrUserCode As String, ByVal vintKeyType As Integer, ByVal vstrKeySerial As String,
                               ByVal veType As eTrackActionTypes, ByVal vstrData As String, ByVal vstrKeyInfo As String)
            Dim objReq As Net.HttpWebRequest = TrackRequest(vstrApp, vintMajor, vintMinor, vintPrivate, vstrUserCode, vintKeyType, vstrKeySerial, veType, vstrData, vstrKeyInfo)
            If objReq Is Nothing Then Exit Sub
            objReq.BeginGetResponse(Sub(ar)
                                        Try
                                            objReq.EndGetResponse(ar).Close()
                                        Catch ex As Exception
                                        End Try
                                    End Sub, Nothing)
        End Sub

        ''' <summary>
        ''' Usage tracking: sends the action and returns the server's response (an error status
        ''' too), which the caller closes; Nothing when nothing is sent.
        ''' </summary>
        Public Function TrackActionWait(ByVal vstrApp As String, ByVal vintMajor As Integer, ByVal vintMinor As Integer, ByVal vintPrivate As Integer,
                                        ByVal vstrUserCode As String, ByVal vintKeyType As Integer, ByVal vstrKeySerial As String,
                                        ByVal veType As eTrackActionTypes, ByVal vstrData As String, ByVal vstrKeyInfo As String) As Net.HttpWebResponse
            Dim objReq As Net.HttpWebRequest = TrackRequest(vstrApp, vintMajor, vintMinor, vintPrivate, vstrUserCode, vintKeyType, vstrKeySerial, veType, vstrData, vstrKeyInfo)
            If objReq Is Nothing Then Return Nothing
            Try
                Return CType(objReq.GetResponse(), Net.HttpWebResponse)
            Catch ex As Net.WebException When ex.Response IsNot Nothing
                Return CType(ex.Response, Net.HttpWebResponse)
            End Try
        End Function

        ''' <summary>Mail: no mail service here; nothing is sent and False comes back.</summary>
        Public Function SendMail(ByVal vstrTo As String, ByVal vstrSubject As String, ByVal vstrBody As String, ByVal vstrAttachment As String) As Boolean
            Return False
        End Function

        ''' <summary>Opens a link or file with the program the system associates with it.</summary>
        Public Sub OpenApps(ByVal vobjTarget As Object)
            Process.Start(CStr(vobjTarget))
        End Sub

        ''' <summary>
        ''' The help viewer's stand-in (no PDF viewer here): when the PDF exists, a plain window
        ''' names the document and the topic asked for.
        ''' </summary>
        Public Sub ShowHelp(ByVal vobjOwner As Object, ByVal vstrPdfPath As String, ByVal vstrTopic As String)
            If Not File.Exists(vstrPdfPath) Then Exit Sub
            Dim frm As New Form()
            frm.Text = Path.GetFileName(vstrPdfPath)
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ClientSize = New Size(480, 160)
            Dim lbl As New Label()
            lbl.Dock = DockStyle.Fill
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = vstrPdfPath & vbCrLf & "Topic: " & vstrTopic
            frm.Controls.Add(lbl)
            If TypeOf vobjOwner Is IWin32Window Then frm.Show(CType(vobjOwner, IWin32Window)) Else frm.Show()
        End Sub

#End Region

#Region "Files and images"

        ''' <summary>Copies the folder's files and subfolders into vstrDest, overwriting.</summary>
        Public Sub DirCopy(ByVal vstrSource As String, ByVal vstrDest As String)
            Directory.CreateDirectory(vstrDest)
            For Each strFile As String In Directory.GetFiles(vstrSource)
                File.Copy(strFile, Path.Combine(vstrDest, Path.GetFileName(strFile)), True)
            Next
            For Each strDir As String In Directory.GetDirectories(vstrSource)
                DirCopy(strDir, Path.Combine(vstrDest, Path.GetFileName(strDir)))
            Next
        End Sub

        ''' <summary>The image drawn at the size of vrecTarget (fitted inside it with vblnKeepAspect).</summary>
        Public Function ScaleImage(ByVal vobjImage As Image, ByVal vrecTarget As Rectangle, ByVal vblnHighQuality As Boolean, ByVal vblnKeepAspect As Boolean) As Image
            Dim intW As Integer = vrecTarget.Width
            Dim intH As Integer = vrecTarget.Height
            If vblnKeepAspect Then
                Dim dblScale As Double = Math.Min(intW / vobjImage.Width, intH / vobjImage.Height)
                intW = Math.Max(1, CInt(Math.Round(vobjImage.Width * dblScale)))
                intH = Math.Max(1, CInt(Math.Round(vobjImage.Height * dblScale)))
            End If
            Dim res As New Bitmap(intW, intH)
            Using g As Graphics = Graphics.FromImage(res)
                g.InterpolationMode = If(vblnHighQuality, InterpolationMode.HighQualityBicubic, InterpolationMode.Default)
                g.DrawImage(vobjImage, 0, 0, intW, intH)
            End Using
            Return res
        End Function

#End Region

    End Module

End Namespace

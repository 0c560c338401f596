' Stand-in for the outside report library EC2_Utility: clsEcRtfSplit (joins RTF fragments into one
' report, fills their links through OnLink, saves the report and opens it) and EcRTF (a picture as
' RTF). Written from the callers in src/EcArch/modStampe.vb.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace EC2_Utility

    ''' <summary>
    ''' Builds an RTF report from fragments. A fragment's links are written either as RTF hyperlink
    ''' fields {\field{\*\fldinst HYPERLINK "CMP.Name"}{\fldrslt ...}} or as bare words CMP.Name;
    ''' RtfCicloLink raises OnLink with "CMP.Name" for each and puts the text the handler returns in
    ''' its place (escaped for RTF while Format is True; Format goes back to True after each link).
    ''' ReportAdd(fragment, True) takes a whole document {\rtf1 ...}: the first one gives the report
    ''' its header (font and colour tables), the others only their body.
    ''' </summary>
    Public Class clsEcRtfSplit

        Public Event OnLink(ByRef rstrCaption As String)

        Private Shared ReadOnly mrgxLink As New Regex("\{\\field\s*\{\\\*\\fldinst\s*\{?[^{}]*?HYPERLINK\s+""?(?<name>CMP\.[A-Za-z0-9_]+)""?[^{}]*\}?\}\s*\{\\fldrslt\s*(?:\{[^{}]*\}|[^{}])*\}\s*\}|(?<![A-Za-z0-9_\\])(?<name>CMP\.[A-Za-z0-9_]+)", RegexOptions.Compiled)
        Private Shared ReadOnly mrgxEndWord As New Regex("\\[A-Za-z]+-?\d*$", RegexOptions.Compiled)

        Private mstrPath As String = String.Empty
        Private mstrHeader As String = String.Empty
        Private ReadOnly msbBody As New StringBuilder()

        ''' <summary>When True the next link text is escaped for RTF; False inserts it as RTF.</summary>
        Public Property Format As Boolean = True

        ''' <summary>The folder where RtfSaveAndOpen writes the report.</summary>
        Public Sub ReportPath(ByVal vstrPath As String)
            mstrPath = If(vstrPath, String.Empty)
        End Sub

        ''' <summary>Starts an empty report.</summary>
        Public Sub ReportNewFast()
            mstrHeader = String.Empty
            msbBody.Length = 0
        End Sub

        ''' <summary>Appends RTF: a whole document when vblnDocument is True, else raw RTF words.</summary>
        Public Sub ReportAdd(ByVal vobjRtf As Object, Optional ByVal vblnDocument As Boolean = False)
            Dim str As String = If(vobjRtf Is Nothing, String.Empty, vobjRtf.ToString())
            ' a whole document, possibly after RTF words of the report (e.g. "\page{\rtf1 ...}")
            Dim intDoc As Integer = str.IndexOf("{\rtf")
            If vblnDocument AndAlso intDoc >= 0 Then
                Dim strHeader As String = String.Empty
                Dim strBody As String = String.Empty
                SplitDocument(str.Substring(intDoc).Trim(), strHeader, strBody)
                If mstrHeader.Length = 0 Then mstrHeader = strHeader
                Dim strPrima As String = str.Substring(0, intDoc)
                str = strPrima & If(mrgxEndWord.IsMatch(strPrima), " ", "") & strBody
            End If
            msbBody.Append(str)
            If mrgxEndWord.IsMatch(str) Then msbBody.Append(" "c)
        End Sub

        ''' <summary>Returns the fragment with every link replaced by the text OnLink gives.</summary>
        Public Function RtfCicloLink(ByVal vstrRtf As String) As String
            If String.IsNullOrEmpty(vstrRtf) Then Return String.Empty
            Return mrgxLink.Replace(vstrRtf, Function(m As Match) LinkText(m.Groups("name").Value))
        End Function

        Private Function LinkText(ByVal vstrName As String) As String
            Dim strCaption As String = vstrName
            RaiseEvent OnLink(strCaption)
            Dim str As String = If(strCaption, String.Empty)
            If Format Then str = Escape(str)
            Format = True
            Return str
        End Function

        ''' <summary>
        ''' Writes the report to the report folder as vstrName.rtf and, when vblnOpen, shows it in a
        ''' window owned by vfrmOwner. The two texts (empty in the callers) are not used.
        ''' </summary>
        Public Sub RtfSaveAndOpen(ByVal vstrName As String, ByVal vstrText1 As String, ByVal vstrText2 As String, ByVal vblnOpen As Boolean, ByVal vfrmOwner As Form)
            Dim strFolder As String = If(mstrPath.Length > 0, mstrPath, Path.GetTempPath())
            Directory.CreateDirectory(strFolder)
            Dim strName As String = vstrName
            For Each ch As Char In Path.GetInvalidFileNameChars()
                strName = strName.Replace(ch, "_"c)
            Next
            Dim strFile As String = Path.Combine(strFolder, strName & ".rtf")
            Dim strHeader As String = If(mstrHeader.Length > 0, mstrHeader, "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}")
            File.WriteAllText(strFile, strHeader & msbBody.ToString() & "}", Encoding.GetEncoding(1252))
            If Not vblnOpen Then Return
            Dim frm As New Form()
            frm.Text = strFile
            frm.Size = New Size(800, 600)
            Dim rtb As New RichTextBox()
            rtb.Dock = DockStyle.Fill
            rtb.ReadOnly = True
            frm.Controls.Add(rtb)
            Try
                rtb.LoadFile(strFile, RichTextBoxStreamType.RichText)
            Catch ex As IOException
                ' Mono's RichTextBox fails on a document with more than one picture: the viewer then shows it without them.
                rtb.Rtf = Regex.Replace(File.ReadAllText(strFile, Encoding.GetEncoding(1252)), "\{\\pict[^}]*\}", "")
            End Try
            If vfrmOwner IsNot Nothing Then frm.Show(vfrmOwner) Else frm.Show()
        End Sub

        ''' <summary>Splits {\rtf1 ... } into the header (through its leading tables) and the body.</summary>
        Private Shared Sub SplitDocument(ByVal vstrDoc As String, ByRef rstrHeader As String, ByRef rstrBody As String)
            Dim i As Integer = 1
            ' the \rtf1 word and the words that follow it at the top level
            While i < vstrDoc.Length
                If vstrDoc(i) = "\"c AndAlso i + 1 < vstrDoc.Length AndAlso Char.IsLetter(vstrDoc(i + 1)) Then
                    Dim m As Match = Regex.Match(vstrDoc.Substring(i), "^\\[A-Za-z]+-?\d* ?")
                    Dim strWord As String = m.Value.Trim()
                    If Not Regex.IsMatch(strWord, "^\\(rtf|ansi|ansicpg|deff|deflang|deflangfe|uc|mac|pc|pca|adeflang|fromtext|fromhtml)") Then Exit While
                    i += m.Length
                ElseIf vstrDoc(i) = "{"c AndAlso Regex.IsMatch(vstrDoc.Substring(i), "^\{\\(\*\\)?(fonttbl|colortbl|stylesheet|info|generator|listtable|listoverridetable|rsidtbl|latentstyles|themedata|colorschememapping|mmathPr|xmlnstbl|defchp|defpap|pgdsctbl)") Then
                    i = GroupEnd(vstrDoc, i) + 1
                ElseIf Char.IsWhiteSpace(vstrDoc(i)) Then
                    i += 1
                Else
                    Exit While
                End If
            End While
            rstrHeader = vstrDoc.Substring(0, i)
            Dim intEnd As Integer = If(vstrDoc.EndsWith("}"), vstrDoc.Length - 1, vstrDoc.Length)
            rstrBody = If(intEnd > i, vstrDoc.Substring(i, intEnd - i), String.Empty)
        End Sub

        Private Shared Function GroupEnd(ByVal vstr As String, ByVal vintStart As Integer) As Integer
            Dim intDepth As Integer = 0
            For i As Integer = vintStart To vstr.Length - 1
                Select Case vstr(i)
                    Case "\"c
                        i += 1
                    Case "{"c
                        intDepth += 1
                    Case "}"c
                        intDepth -= 1
                        If intDepth = 0 Then Return i
                End Select
            Next
            Return vstr.Length - 1
        End Function

        Private Shared Function Escape(ByVal vstr As String) As String
            Dim sb As New StringBuilder()
            For Each ch As Char In vstr.Replace(vbCrLf, vbLf)
                Select Case ch
                    Case "\"c, "{"c, "}"c
                        sb.Append("\"c).Append(ch)
                    Case ChrW(10), ChrW(13)
                        sb.Append("\line ")
                    Case Else
                        If AscW(ch) > 127 Then
                            sb.Append("\u").Append(CShort(AscW(ch) And &HFFFF).ToString()).Append("?"c)
                        Else
                            sb.Append(ch)
                        End If
                End Select
            Next
            Return sb.ToString()
        End Function

    End Class

    ''' <summary>Pictures as RTF.</summary>
    Public Class EcRTF

        ''' <summary>The picture as a PNG RTF picture shown vintWidth x vintHeight pixels (15 twips each).</summary>
        Public Function RtfPicturePNG(ByVal vbmp As Bitmap, ByVal vintWidth As Integer, ByVal vintHeight As Integer) As String
            If vbmp Is Nothing Then Return String.Empty
            Dim abyt() As Byte
            Using ms As New MemoryStream()
                vbmp.Save(ms, Imaging.ImageFormat.Png)
                abyt = ms.ToArray()
            End Using
            Dim sb As New StringBuilder()
            sb.AppendFormat("{{\pict\pngblip\picw{0}\pich{1}\picwgoal{2}\pichgoal{3} ", vbmp.Width, vbmp.Height, vintWidth * 15, vintHeight * 15)
            For i As Integer = 0 To abyt.Length - 1
                sb.Append(abyt(i).ToString("x2"))
                If i Mod 64 = 63 Then sb.AppendLine()
            Next
            sb.Append("}"c)
            Return sb.ToString()
        End Function

    End Class

End Namespace

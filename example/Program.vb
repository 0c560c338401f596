Imports System.IO
Imports System.Reflection

Namespace Example
    ''' <summary>
    ''' The host's part and no more: creates EcArch.clsEcArch the way a COM host does and calls the
    ''' methods named on the command line, then prints what comes back.
    ''' Usage: Example.exe Method [arg ...] [+ Method [arg ...]] ... [--record f,f,...] [--group f,f,...] [--offline]
    ''' Arguments as a host passes them: numbers and text as they are, "i:7,6" an Integer array,
    ''' "s:a|b" a String array, "-" Nothing. The window handle is passed as 0.
    ''' The media server's stand-in (stubs/MediaServer) is started first and the run's EcArch.ini
    ''' points at it, with CanAccessTheWeb=1 (0 with --offline); what reached it is printed last.
    ''' </summary>
    Module Program

        Private Declare Sub _exit Lib "libc" (ByVal status As Integer)

        Function Main(ByVal args() As String) As Integer
            Dim lstArgs As New List(Of String)(args)
            Dim blnOffline As Boolean = lstArgs.Remove("--offline")
            Dim objServer As MediaServer = PrepareRunFolder(Not blnOffline)
            Dim objArch As Object = CreateObject("EcArch.clsEcArch")
            Dim lstRecord As List(Of String) = TakeOption(lstArgs, "--record")
            Dim lstGroup As List(Of String) = TakeOption(lstArgs, "--group")

            Dim lstCall As New List(Of String)
            For Each strArg As String In lstArgs.Concat({"+"})
                If strArg = "+" Then
                    If lstCall.Count > 0 Then CallMethod(objArch, lstCall(0), lstCall.Skip(1).ToArray())
                    lstCall.Clear()
                Else
                    lstCall.Add(strArg)
                End If
            Next

            For Each strField As String In lstRecord
                Console.WriteLine("record[" & strField & "] = " & Show(CallByName(objArch, "GetCurrentRecordValue", CallType.Method, CInt(strField))))
            Next
            For Each strField As String In lstGroup
                Console.WriteLine("group[" & strField & "] = " & Show(CallByName(objArch, "GetCurrentGroupValue", CallType.Method, CInt(strField))))
            Next
            For Each strRichiesta As String In objServer.Richieste
                Console.WriteLine("media server: " & strRichiesta)
            Next
            ' Mono finalizes the library's closed windows on exit (Environment.Exit too), which can
            ' end in a GDI+ crash report after all is printed; _exit ends the process without them.
            _exit(0)
            Return 0
        End Function

        Private Sub CallMethod(ByVal objArch As Object, ByVal strName As String, ByVal astrArgs() As String)
            Dim objMethod As MethodInfo = objArch.GetType().GetMethods().First(Function(m) String.Equals(m.Name, strName, StringComparison.OrdinalIgnoreCase) AndAlso m.GetParameters().Length = astrArgs.Length)
            Dim aobjValues(astrArgs.Length - 1) As Object
            Dim aobjParams() As ParameterInfo = objMethod.GetParameters()
            For i As Integer = 0 To astrArgs.Length - 1
                aobjValues(i) = ToValue(astrArgs(i), aobjParams(i).ParameterType)
            Next
            Dim objRet As Object = objMethod.Invoke(objArch, aobjValues)
            Console.WriteLine(objMethod.Name & " returned " & If(objMethod.ReturnType Is GetType(Void), "(nothing)", Show(objRet)))
            For i As Integer = 0 To aobjParams.Length - 1
                If aobjParams(i).ParameterType.IsByRef Then Console.WriteLine("  " & aobjParams(i).Name & " = " & Show(aobjValues(i)))
            Next
        End Sub

        Private Function ToValue(ByVal strArg As String, ByVal objType As Type) As Object
            If objType.IsByRef Then objType = objType.GetElementType()
            If strArg = "-" Then Return Nothing
            If strArg.StartsWith("i:") Then Return strArg.Substring(2).Split(","c).Select(Function(s) CInt(s)).ToArray()
            If strArg.StartsWith("s:") Then Return strArg.Substring(2).Split("|"c)
            If objType Is GetType(Object) Then Return strArg
            Return Convert.ChangeType(strArg, objType, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function Show(ByVal objValue As Object) As String
            If objValue Is Nothing OrElse TypeOf objValue Is DBNull Then Return "(null)"
            Return Convert.ToString(objValue, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function TakeOption(ByVal lstArgs As List(Of String), ByVal strName As String) As List(Of String)
            Dim i As Integer = lstArgs.IndexOf(strName)
            If i < 0 OrElse i + 1 >= lstArgs.Count Then Return New List(Of String)
            Dim lstRet As New List(Of String)(lstArgs(i + 1).Split(","c))
            lstArgs.RemoveRange(i, 2)
            Return lstRet
        End Function

        ''' <summary>
        ''' The run's own data folder (the US archive is written): copied once from the one the build
        ''' makes, then kept, so that a second run reads what the first one wrote. Starts the media
        ''' server's stand-in on the folder built beside the host and writes its address in the
        ''' run's EcArch.ini (requests are logged to MediaServer.log in the run folder).
        ''' </summary>
        Private Function PrepareRunFolder(ByVal blnWeb As Boolean) As MediaServer
            Dim strBase As String = AppDomain.CurrentDomain.BaseDirectory
            Dim strRun As String = Environment.GetEnvironmentVariable("ECARCH_RUN")
            If String.IsNullOrEmpty(strRun) Then strRun = Path.Combine(strBase, "run")
            If Not Directory.Exists(Path.Combine(strRun, "EcArchDitte")) Then
                CopyFolder(Path.Combine(strBase, "EcArchDitte"), Path.Combine(strRun, "EcArchDitte"))
                File.Copy(Path.Combine(strBase, "EcArch.ini"), Path.Combine(strRun, "EcArch.ini"), True)
            End If
            Directory.CreateDirectory(Path.Combine(strRun, "temp"))
            ' The stand-ins read their folders from these settings (stubs/Data/EcSystem.vb).
            Environment.SetEnvironmentVariable("ECARCH_INSTALL", strRun)
            Environment.SetEnvironmentVariable("ECARCH_COMMONAPPDATA", strRun)
            Environment.SetEnvironmentVariable("ECARCH_TEMP", Path.Combine(strRun, "temp"))
            Dim objServer As New MediaServer(Path.Combine(strBase, "MediaServer"), Path.Combine(strRun, "MediaServer.log"))
            objServer.ScriviIni(Path.Combine(strRun, "EcArch.ini"), blnWeb)
            Return objServer
        End Function

        Private Sub CopyFolder(ByVal strFrom As String, ByVal strTo As String)
            Directory.CreateDirectory(strTo)
            For Each strDir As String In Directory.GetDirectories(strFrom)
                CopyFolder(strDir, Path.Combine(strTo, Path.GetFileName(strDir)))
            Next
            For Each strFile As String In Directory.GetFiles(strFrom)
                File.Copy(strFile, Path.Combine(strTo, Path.GetFileName(strFile)), True)
            Next
        End Sub

    End Module
End Namespace

Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives the tests a data folder of their own: a copy of the one the build makes (schema + sample),
''' with the stand-ins' folder settings pointed at it, as a host's installation would be, and
''' the media server's stand-in started on its folder with EcArch.ini pointing at it, as the
''' example host does. EcArch keeps its archives open in shared state, so one copy serves the whole run.
''' </summary>
Public Module TestData
    Private mstrRun As String
    Private mobjServer As MediaServer

    ''' <summary>The media server that the run's EcArch.ini points at (started with the run folder).</summary>
    Public ReadOnly Property Server As MediaServer
        Get
            Assert.NotNull(RunFolder)
            Return mobjServer
        End Get
    End Property

    ''' <summary>The folder of Tests.dll, where the build puts the data folder, EcArch.ini and the media server's files.</summary>
    Public ReadOnly Property BinFolder As String = Path.GetDirectoryName(GetType(TestData).Assembly.Location)

    Public ReadOnly Property RunFolder As String
        Get
            If mstrRun Is Nothing Then
                mstrRun = Path.Combine(Path.GetTempPath(), "ecarch-tests-" & Process.GetCurrentProcess().Id)
                CopyFolder(Path.Combine(BinFolder, "EcArchDitte"), Path.Combine(mstrRun, "EcArchDitte"))
                File.Copy(Path.Combine(BinFolder, "EcArch.ini"), Path.Combine(mstrRun, "EcArch.ini"), True)
                Directory.CreateDirectory(Path.Combine(mstrRun, "temp"))
                Environment.SetEnvironmentVariable("ECARCH_INSTALL", mstrRun)
                Environment.SetEnvironmentVariable("ECARCH_COMMONAPPDATA", mstrRun)
                Environment.SetEnvironmentVariable("ECARCH_TEMP", Path.Combine(mstrRun, "temp"))
                mobjServer = New MediaServer(Path.Combine(BinFolder, "MediaServer"), Path.Combine(mstrRun, "MediaServer.log"))
                mobjServer.ScriviIni(Path.Combine(mstrRun, "EcArch.ini"), True)
            End If
            Return mstrRun
        End Get
    End Property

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

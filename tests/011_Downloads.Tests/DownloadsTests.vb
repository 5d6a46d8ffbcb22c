Imports System.CodeDom.Compiler
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip
Imports Xunit

Public Class DownloadsTests

    ' clsFTP unpacks into the program's start-up folder, so it runs as a process of its own from a
    ' copy of its files: a small launcher there calls HTTPDownload as the program does and prints
    ' the status that the download reports.
    Private Const LAUNCHER As String =
        "class L { static void Main(string[] a) { var f = new Downloads.clsFTP();" &
        " f.EShowDownLoadStatus += (ok, msg, file) => System.Console.Write(ok + "";"");" &
        " f.HTTPDownload(a[0], a[1], null); } }"

    ' The same for the login's FTP download of the masters (clsFTP.GetFTPFile): the server's
    ' address, then the archive's name.
    Private Const FTP_LAUNCHER As String =
        "class L { static void Main(string[] a) { var f = new Downloads.clsFTP(a[1], """", ""masters"", ""masters"", 0, a[0], ""."");" &
        " f.EShowDownLoadStatus += (ok, msg, file) => System.Console.Write(ok + "";"");" &
        " f.GetFTPFile(); } }"

    Private Shared Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        Return lintPort
    End Function

    Private Shared Function RunLauncher(ByVal pstrApp As String, ByVal pstrFile As String, ByVal pstrLocation As String) As String
        Dim lobjStart As New ProcessStartInfo("mono", "Launcher.exe " & pstrFile & " " & pstrLocation)
        lobjStart.WorkingDirectory = pstrApp
        lobjStart.UseShellExecute = False
        lobjStart.RedirectStandardOutput = True
        lobjStart.EnvironmentVariables("MONO_IOMAP") = "all"
        lobjStart.EnvironmentVariables.Remove("http_proxy")
        Using lobjProcess As Process = Process.Start(lobjStart)
            Dim lstrOutput As String = lobjProcess.StandardOutput.ReadToEnd()
            lobjProcess.WaitForExit()
            Return lstrOutput
        End Using
    End Function

    ' A folder of its own with a copy of the program's libraries and the launcher compiled there.
    Private Shared Function MakeApp(ByVal pstrLauncher As String) As String
        Dim lstrApp As String = Path.Combine(Path.GetTempPath(), "downloads_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrApp)
        Dim lstrBin As String = Path.GetDirectoryName(GetType(Downloads.clsFTP).Assembly.Location)
        For Each lstrFile As String In Directory.GetFiles(lstrBin, "*.dll")
            File.Copy(lstrFile, Path.Combine(lstrApp, Path.GetFileName(lstrFile)))
        Next
        Dim lobjOptions As New CompilerParameters(New String() {"System.dll", Path.Combine(lstrApp, "Downloads.dll")}, Path.Combine(lstrApp, "Launcher.exe"))
        lobjOptions.GenerateExecutable = True
        Assert.Empty(New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(lobjOptions, pstrLauncher).Errors)
        File.WriteAllText(Path.Combine(lstrApp, "Launcher.exe.config"), "<configuration><appSettings><add key=""StartTrace"" value=""False"" /></appSettings></configuration>")
        Return lstrApp
    End Function

    ' The masters archive is fetched over HTTP from location + "/" + name and unpacked into the
    ' program's folder; a location that does not answer reports a failed download.
    <Fact>
    Public Sub HTTPDownloadFetchesTheArchiveAndUnpacksItIntoTheProgramFolder()
        Dim lstrApp As String = MakeApp(LAUNCHER)

        Dim lobjArchive As New MemoryStream()
        Using lobjZip As New ZipOutputStream(lobjArchive)
            lobjZip.PutNextEntry(New ZipEntry("Masters.db"))
            Dim lbytData() As Byte = Text.Encoding.ASCII.GetBytes("masters")
            lobjZip.Write(lbytData, 0, lbytData.Length)
        End Using
        Dim lbytArchive() As Byte = lobjArchive.ToArray()

        Dim lintPort As Integer = FreePort()
        Dim lobjListener As New HttpListener()
        lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjListener.Start()
        Dim lstrPath As String = Nothing
        Dim lobjServer As New Thread(Sub()
                                         Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                                         lstrPath = lobjContext.Request.Url.AbsolutePath
                                         lobjContext.Response.OutputStream.Write(lbytArchive, 0, lbytArchive.Length)
                                         lobjContext.Response.Close()
                                     End Sub)
        lobjServer.Start()
        Try
            Assert.Equal("True;", RunLauncher(lstrApp, "Masters.zip", "http://127.0.0.1:" & lintPort & "/files"))
            Assert.Equal("/files/Masters.zip", lstrPath)
            Assert.Equal("masters", File.ReadAllText(Path.Combine(lstrApp, "Masters.db")))
        Finally
            lobjListener.Close()
        End Try

        Assert.Equal("False;", RunLauncher(lstrApp, "Screens.zip", "http://127.0.0.1:" & FreePort() & "/files"))
        Directory.Delete(lstrApp, True)
    End Sub

    ' An archive of more than 21 MB comes whole from the FTP server (the stand-in of the masters'
    ' server, stubs/MastersFtp) and is unpacked: the download's progress in percent of its size
    ' does not overflow.
    <Fact>
    Public Sub FtpDownloadOfAnArchiveOverTwentyOneMegabytesUnpacksIt()
        Dim lstrApp As String = MakeApp(FTP_LAUNCHER)
        Dim lstrServed As String = Path.Combine(lstrApp, "served")
        Directory.CreateDirectory(lstrServed)

        Dim lintSize As Integer = 22 * 1024 * 1024
        Using lobjZip As New ZipOutputStream(File.Create(Path.Combine(lstrServed, "Large.zip")))
            lobjZip.SetLevel(0)
            lobjZip.PutNextEntry(New ZipEntry("Large.db"))
            lobjZip.Write(New Byte(lintSize - 1) {}, 0, lintSize)
        End Using

        Dim lintPort As Integer = FreePort()
        Dim lobjServer As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", """" & Path.Combine(Path.GetDirectoryName(GetType(Downloads.clsFTP).Assembly.Location), "MastersFtp.py") & """ " & lintPort & " masters:masters """ & lstrServed & """") With {.UseShellExecute = False})
        Try
            For lintTry As Integer = 1 To 100
                Try
                    Using lobjClient As New TcpClient("127.0.0.1", lintPort)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Thread.Sleep(100)
                End Try
            Next
            Assert.Equal("True;", RunLauncher(lstrApp, "Large.zip", "127.0.0.1:" & lintPort))
            Assert.Equal(CLng(lintSize), New FileInfo(Path.Combine(lstrApp, "Large.db")).Length)
        Finally
            lobjServer.Kill()
            lobjServer.WaitForExit()
        End Try
        Directory.Delete(lstrApp, True)
    End Sub

End Class

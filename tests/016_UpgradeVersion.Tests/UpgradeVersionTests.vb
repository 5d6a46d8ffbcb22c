' Each test gives the upgrader a temporary folder of its own, holding a copy of the test output's
' libraries and UpgradeVersion.exe. A small C# launcher is compiled into that folder against the
' copied executable and run under mono, with that folder as the working directory. The launcher
' reaches the upgrader's types through reflection or a direct reference and writes one result to
' standard output, which the test compares.
Imports System.CodeDom.Compiler
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports Xunit

Public Class UpgradeVersionTests

    ' The upgrader works in its own start-up folder, so it runs here as a process of its own from a
    ' copy of its files: a small launcher in that folder makes the backup and unpacks the zip
    ' through the program's own CreateBackUpFolder and clsDownLoadVersion.UnZip.
    Private Const LAUNCHER As String =
        "class L { static void Main() {" &
        " var a = System.Reflection.Assembly.LoadFrom(""UpgradeVersion.exe"");" &
        " a.GetType(""UpgradeVersion.startUp"").GetMethod(""CreateBackUpFolder"").Invoke(null, null);" &
        " System.Console.Write(UpgradeVersion.clsDownLoadVersion.UnZip(""Application_Version4.zip"", 1024)); } }"

    ' The start's argument without the passwords (FALSE rolls back, which finds no backup here); the
    ' launcher writes what the updater then holds as the password and the proxy password.
    Private Const PASSWORD_LAUNCHER As String =
        "class L { static void Main() {" &
        " var m = System.Reflection.Assembly.LoadFrom(""UpgradeVersion.exe"").GetType(""UpgradeVersion.startUp"");" &
        " m.GetMethod(""Main"").Invoke(null, new object[] { new[] { ""DEMO|1||FALSE|http://host/Updates|proxy|"" } });" &
        " var o = new System.IO.StreamWriter(System.Console.OpenStandardOutput());" &
        " o.Write(m.GetField(""gstrFtpPassword"").GetValue(null) + "" "" + m.GetField(""gstrProxyPassword"").GetValue(null)); o.Flush(); } }"

    ' The program that starts the upgrade gives the password and the proxy password on the
    ' updater's input, not on its command line.
    <Fact>
    Public Sub TakesThePasswordsFromItsInput()
        ' A new Guid names the folder, so runs never share files.
        Dim lstrApp As String = Path.Combine(Path.GetTempPath(), "upgrade_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrApp)
        Dim lstrBin As String = Path.GetDirectoryName(GetType(UpgradeVersion.clsDownLoadVersion).Assembly.Location)
        ' The wildcard lists every file, and the EndsWith test keeps only the libraries and the
        ' upgrader's executable.
        For Each lstrFile As String In Directory.GetFiles(lstrBin, "*.*")
            If lstrFile.EndsWith(".dll") OrElse lstrFile.EndsWith("UpgradeVersion.exe") Then File.Copy(lstrFile, Path.Combine(lstrApp, Path.GetFileName(lstrFile)))
        Next
        ' The launcher references the copied UpgradeVersion.exe and is written beside it, so its
        ' relative LoadFrom("UpgradeVersion.exe") finds the copy in the working directory.
        Dim lobjOptions As New CompilerParameters(New String() {Path.Combine(lstrApp, "UpgradeVersion.exe")}, Path.Combine(lstrApp, "Launcher.exe"))
        lobjOptions.GenerateExecutable = True
        Assert.Empty(New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(lobjOptions, PASSWORD_LAUNCHER).Errors)

        ' The launcher is started by mono with the copy's folder as its working directory, because
        ' the launcher names its files by relative paths.
        Dim lobjStart As New ProcessStartInfo("mono", "Launcher.exe")
        lobjStart.WorkingDirectory = lstrApp
        lobjStart.UseShellExecute = False
        ' The two passwords go in on standard input, the way the updater's caller hands them over.
        lobjStart.RedirectStandardInput = True
        lobjStart.RedirectStandardOutput = True
        Using lobjProcess As Process = Process.Start(lobjStart)
            lobjProcess.StandardInput.WriteLine("demo123")
            lobjProcess.StandardInput.WriteLine("proxy123")
            ' Closing the input after the two lines ends the stream that the process reads from.
            lobjProcess.StandardInput.Close()
            ' The output is read to its end before WaitForExit, so a full output pipe cannot leave
            ' the child stuck while the test waits on it.
            Assert.Equal("demo123 proxy123", lobjProcess.StandardOutput.ReadToEnd())
            lobjProcess.WaitForExit()
        End Using
        Directory.Delete(lstrApp, True)
    End Sub

    <Fact>
    Public Sub UnpacksTheUpgradeZipIntoTheAppFolderAndKeepsTheOldFilesInBackUp()
        Dim lstrApp As String = Path.Combine(Path.GetTempPath(), "upgrade_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrApp)
        Dim lstrBin As String = Path.GetDirectoryName(GetType(UpgradeVersion.clsDownLoadVersion).Assembly.Location)
        For Each lstrFile As String In Directory.GetFiles(lstrBin, "*.*")
            If lstrFile.EndsWith(".dll") OrElse lstrFile.EndsWith("UpgradeVersion.exe") Then File.Copy(lstrFile, Path.Combine(lstrApp, Path.GetFileName(lstrFile)))
        Next
        ' An old Settings.txt is written before the backup is made, so the folder BackUp is
        ' expected to hold this "old" copy once the zip has replaced it.
        File.WriteAllText(Path.Combine(lstrApp, "Settings.txt"), "old")
        Using lobjZip As New ZipOutputStream(File.Create(Path.Combine(lstrApp, "Application_Version4.zip")))
            lobjZip.PutNextEntry(New ZipEntry("Settings.txt"))
            Dim lbytNew() As Byte = Text.Encoding.ASCII.GetBytes("new")
            lobjZip.Write(lbytNew, 0, lbytNew.Length)
            ' The explicit "Screens/" entry followed by a file inside it checks that UnZip makes
            ' subfolders as well as plain files.
            lobjZip.PutNextEntry(New ZipEntry("Screens/"))
            lobjZip.PutNextEntry(New ZipEntry("Screens/Screens.db"))
            lobjZip.Write(lbytNew, 0, lbytNew.Length)
        End Using

        Dim lobjOptions As New CompilerParameters(New String() {Path.Combine(lstrApp, "UpgradeVersion.exe")}, Path.Combine(lstrApp, "Launcher.exe"))
        lobjOptions.GenerateExecutable = True
        Dim lobjResult As CompilerResults = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(lobjOptions, LAUNCHER)
        Assert.Empty(lobjResult.Errors)

        Dim lobjStart As New ProcessStartInfo("mono", "Launcher.exe")
        lobjStart.WorkingDirectory = lstrApp
        lobjStart.UseShellExecute = False
        lobjStart.RedirectStandardOutput = True
        ' MONO_IOMAP=all makes Mono map the case of path names and backslash separators, so paths
        ' written in the Windows style still resolve.
        lobjStart.EnvironmentVariables("MONO_IOMAP") = "all"
        Using lobjProcess As Process = Process.Start(lobjStart)
            ' The launcher writes UnZip's Boolean result with Console.Write, so success shows up
            ' as exactly "True".
            Assert.Equal("True", lobjProcess.StandardOutput.ReadToEnd())
            lobjProcess.WaitForExit()
        End Using

        Assert.Equal("new", File.ReadAllText(Path.Combine(lstrApp, "Settings.txt")))
        Assert.Equal("new", File.ReadAllText(Path.Combine(lstrApp, "Screens", "Screens.db")))
        Assert.Equal("old", File.ReadAllText(Path.Combine(lstrApp, "BackUp", "Settings.txt")))
        Directory.Delete(lstrApp, True)
    End Sub

End Class

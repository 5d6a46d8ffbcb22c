Imports System.IO

''' <summary>The parts the downloads join their addresses and paths from.</summary>
Public Module DownloadConstants
    ''' <summary>The scheme put before an FTP host given without one.</summary>
    Public Const FTP As String = "ftp://"
    ''' <summary>Joins a site address and a file name.</summary>
    Public Const Slash As String = "/"
    ''' <summary>Joins a folder and a file name (the system's separator, "\" on Windows).</summary>
    Public ReadOnly Backslash As String = Path.DirectorySeparatorChar.ToString()
    ''' <summary>The unpacked data archive in the program's folder.</summary>
    Public ReadOnly DataZipFileName As String = Backslash & "Data.zip"
End Module

' Holds one set of connection settings (mode, two ports, two IP values and a broadcast-over-HTTP
' flag) and moves them between fields and a text file next to the executable. The file is picked
' by comparing an application selector against five fn values, with a fallback for any other
' selector. Reading first resets every field, then parses the file line by line as key and value
' pairs, where a later line with the same key overwrites an earlier one. Writing emits the current
' field values as six lines in a fixed order, so a read followed by a write keeps the values
' loaded.
Imports System.IO
Imports a
Imports Infrastructure

Namespace 큕
    Partial Module 퀭

        Public Class PortsConfig

#Region " Public Const "
            Private Const PortsFileName As String = "ports.txt"
            Private Const DefaultPortsFileName As String = "ports.txt"
            Private Const IPortsFileName As String = "Iports.txt"
            Private Const LPortsFileName As String = "Lports.txt"
            Private Const DRPortsFileName As String = "DRports.txt"
            Private Const DRIPortsFileName As String = "DRIports.txt"
#End Region

#Region " Broadcast Info "
            Private Const ConnectionModeKey As String = "CONNECTIONMODE"
            Private Const BroadcastModeKey As String = "BROADCASTMODE"
            Private Const BroadcastServerIpKey As String = "BROADCASTSERVERIP"
            Private Const BroadcastReceiveIpKey As String = "BROADCASTRECEIVEIP"
            Private Const InteractiveIpKey As String = "INTERACTIVEIP"
            Private Const BroadcastOverHttpKey As String = "BROADCASTOVERHTTP"
#End Region

#Region " Private Varibles "

            ''' <summary>
            ''' Only this field is trimmed and upper-cased on read; the other string fields keep the
            ''' raw text after the delimiter, including any spaces.
            ''' </summary>
            Private m_PSCconnectionMode As String

            Private m_PSCIP As String

            Private m_PSCport As String

            Private m_PSCLport As String

            Private m_DRIP As String

            ''' <summary>
            ''' Read turns this on for any value other than YESNO_N after upper-casing, and write
            ''' stores it back as YESNO_N or YESNO_Y.
            ''' </summary>
            Private m_BroadcastOverHttp As Boolean

#End Region

#Region " Public Properites "
            Public Property PSCconnectionMode() As String
                Get
                    Return m_PSCconnectionMode
                End Get
                Set(ByVal value As String)
                    m_PSCconnectionMode = value
                End Set
            End Property

            Public Property PSCIP() As String
                Get
                    Return m_PSCIP
                End Get
                Set(ByVal value As String)
                    m_PSCIP = value
                End Set
            End Property

            Public Property PSCport() As String
                Get
                    Return m_PSCport
                End Get
                Set(ByVal value As String)
                    m_PSCport = value
                End Set
            End Property

            Public Property PSCLport() As String
                Get
                    Return m_PSCLport
                End Get
                Set(ByVal value As String)
                    m_PSCLport = value
                End Set
            End Property

            Public Property DRIP() As String
                Get
                    Return m_DRIP
                End Get
                Set(ByVal value As String)
                    m_DRIP = value
                End Set
            End Property

            Public Property BroadcastOverHttp() As Boolean
                Get
                    Return m_BroadcastOverHttp
                End Get
                Set(ByVal value As Boolean)
                    m_BroadcastOverHttp = value
                End Set
            End Property
#End Region

#Region " Constructor "
            Public Sub New()

            End Sub
#End Region

#Region " Public Methods "
            ''' <summary>
            ''' The read method calls this before checking whether the file exists. If the file is
            ''' missing or lacks a key, that field keeps the fn.퀈() value rather than a value from
            ''' an earlier read.
            ''' </summary>
            Public Sub ResetToDefaults()

                m_PSCconnectionMode = fn.퀈()
                m_PSCLport = fn.퀈()
                m_PSCport = fn.퀈()
                m_DRIP = fn.퀈()
                m_PSCIP = fn.퀈()
                m_BroadcastOverHttp = False

            End Sub
#End Region

#Region " Config file reading and writing "

            ''' <summary>
            ''' Errors are logged and not rethrown. After a failure the fields hold the defaults
            ''' plus whatever lines were parsed before the exception.
            ''' </summary>
            Public Sub PSCportsconfigfileread(ByVal whichApp As String)

                Dim objReadFile As System.IO.StreamReader = Nothing
                Dim strLine As String
                Dim strValues As String()
                ' CChar keeps only the first character of this string, so lines are split on that
                ' single character.
                Dim strDelimiter As String = fn.퀘큫()
                Dim stackTrace As New System.Diagnostics.StackTrace
                Dim configFileName As String


                Try

                    ' These five comparisons are repeated in the write method. A new selector
                    ' needs a branch in both, or reading and writing will use different files.
                    If whichApp = fn.퀫큐() Then

                        configFileName = fn.퀣큥()

                    ElseIf whichApp = fn.퀫퀤() Then

                        configFileName = fn.퀣큔()

                    ElseIf whichApp = fn.퀫퀛() Then

                        configFileName = fn.퀣퀳()

                    ElseIf whichApp = fn.퀫퀗() Then

                        configFileName = fn.퀣쿽()
                    ElseIf whichApp = fn.퀫큂() Then

                        configFileName = fn.퀣크()
                    Else

                        configFileName = fn.퀣큥()
                    End If

                    ResetToDefaults()

                    ' The path is the startup folder, fn.큁() and the file name joined together, in
                    ' the same form the write method uses.
                    If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & fn.큁() + configFileName) Then

                        objReadFile = New System.IO.StreamReader(Application.StartupPath & fn.큁() + configFileName)

                        ' The first line is read before the loop and the next one at its end. An
                        ' empty file gives Nothing, so the loop never runs and the defaults stay.
                        strLine = objReadFile.ReadLine()

                        Logger.WriteLog(fn.퀣쿻() + configFileName)
                        Logger.WriteLog(fn.퀣큒() + strLine)

                        While strLine IsNot Nothing
                            strValues = strLine.Split(CChar(strDelimiter))
                            ' This condition only controls logging. Matching lines are not written
                            ' to the log, but they still reach the parsing below.
                            If (configFileName.Trim().ToUpper() = fn.퀣퀇() Or configFileName.Trim().ToUpper() = fn.퀣퀋() Or configFileName.Trim().ToUpper() = fn.퀣큗()) And (strValues(0).Trim().ToUpper() = fn.퀣큅() Or strValues(0).Trim().ToUpper() = fn.퀣퀞()) Then
                                'Case Where Connection mode should be Sharing
                                '2579 - Removed connection mode & config reader setting
                            Else

                                'All other case where connection port and mode will rad and updated from config file
                                Logger.WriteLog(fn.퀣쿿() + strLine)

                            End If

                            ' A line without the delimiter gives one part, and a value that
                            ' contains the delimiter gives three or more parts. Both are skipped,
                            ' and so is a blank line, which splits into one empty part.
                            If (strValues.Length = 2) Then
                                ' Normalising the key makes matching ignore case and surrounding
                                ' spaces. The Select then compares against each fn key in order
                                ' and takes the first match.
                                strValues(0) = strValues(0).Trim().ToUpper()
                                Select Case strValues(0)

                                    Case fn.퀣퀺()
                                        m_PSCconnectionMode = strValues(1).Trim().ToUpper()

                                    Case fn.퀣큮()
                                        m_PSCLport = strValues(1)

                                    Case fn.퀣큅()
                                        m_PSCport = strValues(1)

                                    Case fn.퀣퀞()
                                        m_DRIP = strValues(1)
                                    Case fn.퀣퀉()
                                        m_PSCIP = strValues(1)
                                    Case fn.퀣큦()
                                        ' The value is upper-cased but not trimmed. A value that
                                        ' matches YESNO_N only after trimming, such as one with a
                                        ' trailing space, is therefore unequal and turns the flag
                                        ' on.
                                        If strValues(1).ToUpper() = Constants.General.YESNO_N Then
                                            m_BroadcastOverHttp = False

                                        Else
                                            m_BroadcastOverHttp = True
                                        End If

                                End Select
                            End If
                            strLine = objReadFile.ReadLine()

                        End While
                    Else
                        Logger.WriteLog(fn.퀣큁() & Application.StartupPath + fn.큁() + configFileName)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(fn.퀣퀬() & ex.Message)

                Finally

                    ' Runs after both a normal end and an exception, so the file handle is
                    ' released either way.
                    If (objReadFile IsNot Nothing) Then

                        objReadFile.Close()

                        objReadFile = Nothing

                    End If

                End Try

            End Sub
            ''' <summary>
            ''' Does not reset or re-read anything; it writes whatever the fields hold right now,
            ''' including defaults left by a failed read.
            ''' </summary>
            Public Sub PSCportsconfigfilewrite(ByVal whichApp As String)

                Dim Msc As String

                If whichApp = fn.퀫큐() Then

                    Msc = fn.퀣큥()

                ElseIf whichApp = fn.퀫퀤() Then

                    Msc = fn.퀣큔()

                ElseIf whichApp = fn.퀫퀛() Then

                    Msc = fn.퀣퀳()

                ElseIf whichApp = fn.퀫퀗() Then

                    Msc = fn.퀣쿽()
                ElseIf whichApp = fn.퀫큂() Then

                    Msc = fn.퀣크()
                Else

                    Msc = fn.퀣큥()

                End If

                Dim objWriteFile As System.IO.StreamWriter = Nothing

                Try

                    ' A read-only attribute would make opening the StreamWriter fail with an
                    ' access error, so the attributes are set to Normal first.
                    If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & fn.큁() + Msc) Then

                        System.IO.File.SetAttributes(System.Windows.Forms.Application.StartupPath + fn.큁() + Msc, System.IO.FileAttributes.Normal)

                    End If

                    ' This StreamWriter constructor creates the file or truncates an existing one,
                    ' so the previous contents are replaced, not appended to.
                    objWriteFile = New System.IO.StreamWriter(Application.StartupPath & fn.큁() + Msc)

                    ' No delimiter is added between the prefix and the value. For the read method
                    ' to split each line into exactly two parts, each fn prefix must end with the
                    ' delimiter and the value must not contain it.
                    objWriteFile.WriteLine(fn.퀣퀅() & m_PSCconnectionMode)

                    objWriteFile.WriteLine(fn.퀣큌() & m_PSCport)

                    objWriteFile.WriteLine(fn.퀣큉() & m_PSCLport)

                    objWriteFile.WriteLine(fn.퀣큝() & m_DRIP)

                    objWriteFile.WriteLine(fn.퀣큭() & m_PSCIP)

                    ' The read method maps YESNO_N back to False and anything else to True, so the
                    ' flag survives a write followed by a read.
                    If Not m_BroadcastOverHttp Then
                        objWriteFile.WriteLine(fn.퀮큕() & Constants.General.YESNO_N)
                    Else
                        objWriteFile.WriteLine(fn.퀮큕() & Constants.General.YESNO_Y)
                    End If



                Catch ex As Exception

                    ' Write errors are logged and passed on to the caller. If the failure happens
                    ' partway through, the file may be left holding only some of the lines.
                    Logger.WriteLog(fn.퀮퀫() & ex.Message)
                    ' A bare Throw passes the same exception to the caller with its original stack
                    ' trace.
                    Throw

                Finally

                    ' Close flushes the buffered lines to disk. If it were skipped, the written
                    ' lines could stay in memory and never reach the file.
                    If (objWriteFile IsNot Nothing) Then

                        objWriteFile.Close()

                    End If

                End Try

            End Sub
#End Region

        End Class

    End Module
End Namespace

' Declares shared enums and a ticker structure, plus a class that loads and saves a connection
' profile's key=value ports file in the application's startup folder. ReadPorts and SavePorts both
' turn a profile name into a file name the same way. ReadPorts clears every field through
' InitializeValues and then fills them from the keys it recognises, while SavePorts writes the
' same fields back in a fixed order. ConfigEntities and UserSelectedSettings inherit ConnPorts and
' expose that one shared state under different member names, so a caller reads a profile, changes
' values and saves it under the same profile name. ConnectionType and TransmissionType hold the
' string values the mode keys are compared against.
Option Explicit On
Imports System.IO
Imports Infrastructure
Imports Constants.General

Partial Module modMDI

#Region "Delegates"
    Private Delegate Sub del_AlertUpdate(ByVal pobjUserAlertHitNotification As UserAlertHitNotification)
    Public Delegate Sub ForceFullExcelOrderSentEventHandler(ByVal pstrMessage As String)
#End Region

    Public Enum LinkLabelNames
        BuyDisplay
        SellDisplay
        OrderDisplay
        MBP
        Net
        Trade
        Margin
        Report
        DP
        Bank
        Help
        DpTransfer
        Portfolio
        Export
        KeyMap
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so MBP = 1, NetPosition = 2 and so on up to MultiLegOrderEntry = 12;
    ''' zero is not a member.
    ''' </summary>
    Public Enum MBPMessageCalledFrom
        MBP = 1
        NetPosition
        QuoteEntry
        UserAlert
        OnlineMTMPL
        Excel
        Chart
        IndexControl
        NetPosition_TradeWise
        OrderSlicing
        SensexFileLog
        MultiLegOrderEntry
    End Enum

    ''' <summary>
    ''' LoginId = 1 and FilePath = 2; zero is not a member.
    ''' </summary>
    Enum LastLoggedInConfig
        LoginId = 1
        FilePath
    End Enum

    Public Enum LOG_OUT
        BEFORE_LOGIN = 1
        AFTER_LOGIN_EXIT = 2
        AFTER_LOGIN_SHOW_LOGIN = 3
        AFTER_LOGIN_EXIT_ELSE_LOGIN = 4
    End Enum

    ''' <summary>
    ''' Values run consecutively from MessageIdentifier = 0 to ClosePrice = 13, fourteen positions
    ''' in all.
    ''' </summary>
    Public Enum BCAST_MAP
        MessageIdentifier = 0
        Source
        Market
        Token
        NseToken
        ZalvitroToken
        LTP
        BidPrice
        BidQty
        AskPrice
        AskQty
        Numerator
        MktLot
        ClosePrice
    End Enum

    ''' <summary>
    ''' The first four fields follow the same order as the TickerData enum (0 to 3); Visible has no
    ''' entry there.
    ''' </summary>
    Public Structure Ticker
        Dim Name As String
        Dim GroupId As String
        Dim ExchangeId As String
        Dim SegmentId As String
        Dim Visible As Boolean
    End Structure

    Enum TickerData
        Name
        GroupId
        ExchangeId
        SegmentId
    End Enum

#Region "Connection Ports related "

    'Note:- To read Ports.txt file which gives information about:
    '       in a LAN connection all the requests can be processed over sockets.
    '       in an Internet enabled connection the underlying requests can be processed over sockets or directly
    '       over Http. Decide which request to process over Http and which request to process over sockets over
    '       Internet.

    Partial Public Class ConnPorts

        'BroadcastReceiveIP is to be used in interactive also

#Region "Class Properties"

        ''' <summary>
        ''' Filled by ReadPorts from the broadcast receive key and written back by SavePorts as
        ''' BROADCASTRECEIVEIP.
        ''' </summary>
        Public Property BroadcastReceiveIP() As String
            Get
                Return mstrBroadcastReceiveIP
            End Get
            Set(ByVal Value As String)
                mstrBroadcastReceiveIP = Value
            End Set
        End Property

        Public Property InteractiveIP() As String
            Get
                Return mstrInteractiveIP
            End Get
            Set(ByVal Value As String)
                mstrInteractiveIP = Value
            End Set
        End Property

        ''' <summary>
        ''' False after InitializeValues; ReadPorts sets it True for any BROADCASTOVERHTTP value
        ''' that does not match YESNO_N.
        ''' </summary>
        Public Property BroadCastOverHTTP() As Boolean
            Get
                Return mstrBroadcastoverHTTP
            End Get
            Set(ByVal Value As Boolean)
                mstrBroadcastoverHTTP = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Resets all six fields so that a key missing from the next file read does not keep a
        ''' value left over from an earlier profile.
        ''' </summary>
        Public Sub InitializeValues()
            mstrConnectionMode = ""
            mstrBroadcastReceiveIP = ""
            mstrBroadcastServerIP = ""
            mstrInteractiveIP = ""
            mstrBroadcastMode = ""
            mstrBroadcastoverHTTP = False
        End Sub

        ''' <summary>
        ''' Errors are logged and not rethrown, so callers cannot tell a failed read from a file
        ''' that lacks keys; they only see empty fields.
        ''' </summary>
        Public Sub ReadPorts(ByVal pstrFilename As String)

            Dim mobjStreamReader As StreamReader = Nothing
            Dim mstrFileLine As String
            Dim marrArray() As String
            Dim mstrDelimiter As String = "="
            Dim mobjStackTrace As StackTrace = New StackTrace
            Dim mstrFileName As String

            Try
                ' Profile names are compared exactly and case-sensitively; "LAN", any unknown name
                ' and a name such as "lan" all fall back to ports.txt.
                If pstrFilename = "LAN" Then
                    mstrFileName = "ports.txt"
                ElseIf pstrFilename = "INTERNET" Then
                    mstrFileName = INTERNET_PORTS
                ElseIf pstrFilename = "LEASED LINE" Then
                    mstrFileName = LEASE_PORTS
                ElseIf pstrFilename = "DR LEASED LINE" Then
                    mstrFileName = DR_PORTS
                ElseIf pstrFilename = "DR INTERNET" Then
                    mstrFileName = DR_IPORTS
                Else
                    mstrFileName = "ports.txt"
                End If
                ' Runs before the existence check, so a missing file leaves every value empty and
                ' the HTTP flag False.
                InitializeValues()
                If File.Exists(Application.StartupPath + "\" + mstrFileName) Then
                    mobjStreamReader = New StreamReader(Application.StartupPath + "\" + mstrFileName)
                    mstrFileLine = mobjStreamReader.ReadLine()
                    Logger.WriteLog("modMDI:Current File Selection " & mstrFileName)
                    Logger.WriteLog("modMDI:Started Reading Ports.txt " & mstrFileLine)
                    ' ReadLine returns Nothing at the end of the file, and Nothing fails the
                    ' TypeOf test, so the loop stops after the last line.
                    While TypeOf (mstrFileLine) Is [String]
                        ' "BROADCASTMODE=UDP" splits into two parts; a line with no "=" gives one
                        ' part and a line with two gives three, and the length check below skips
                        ' both.
                        marrArray = mstrFileLine.Split(mstrDelimiter)
                        ' For ports.txt, lports.txt and drports.txt (file name compared
                        ' case-insensitively), lines keyed as broadcast server IP or interactive
                        ' IP are not written to the log; every other line is.
                        If ((mstrFileName.Trim.ToUpper() = "LPORTS.TXT") Or (mstrFileName.Trim.ToUpper() = "DRPORTS.TXT") Or (mstrFileName.Trim.ToUpper() = "PORTS.TXT")) And ((marrArray(0).Trim.ToUpper() = PORTS_BROADCAST_SERVERIP) Or (marrArray(0).Trim.ToUpper() = PORTS_INTERACTIVEIP)) Then
                        Else
                            Logger.WriteLog("modMDI:Reading Ports.txt " & mstrFileLine)
                        End If
                        ' The key is trimmed and uppercased before matching, but only the
                        ' connection mode value is trimmed and uppercased. For " broadcastmode =
                        ' UDP" the key matches and " UDP" is stored with its spaces.
                        If marrArray.Length = 2 Then
                            marrArray(0) = marrArray(0).Trim.ToUpper()
                            Select Case marrArray(0)
                                Case PORTS_CONNECTIONMODE
                                    mstrConnectionMode = marrArray(1).Trim.ToUpper()
                                Case PORTS_BROADCAST_RECEIVEIP
                                    mstrBroadcastReceiveIP = marrArray(1)
                                Case PORTS_BROADCAST_SERVERIP
                                    mstrBroadcastServerIP = marrArray(1)
                                Case PORTS_INTERACTIVEIP
                                    mstrInteractiveIP = marrArray(1)
                                Case PORTS_BROADCASTMODE
                                    mstrBroadcastMode = marrArray(1)
                                Case PORTS_BROADCAST_OVERHTTP
                                    ' The value is uppercased but not trimmed before the
                                    ' comparison, so a value with surrounding spaces does not
                                    ' match YESNO_N and turns the flag on.
                                    If marrArray(1).ToUpper() = YESNO_N Then
                                        mstrBroadcastoverHTTP = False
                                    Else
                                        mstrBroadcastoverHTTP = True
                                    End If
                            End Select
                        End If
                        ' Reads ahead before the loop test, so the first line was read before
                        ' entering the loop.
                        mstrFileLine = mobjStreamReader.ReadLine()
                    End While
                Else
                    Logger.WriteLog("modMDI:Error in Read Port. File not found." + Application.StartupPath + "\" + mstrFileName)
                End If
            Catch exp As Exception
                Logger.WriteLog("modMDI:Error in ReadPorts : " & exp.Message)
            Finally
                ' Closes the reader on every path, including after an exception part-way through
                ' the file.
                If mobjStreamReader IsNot Nothing Then
                    mobjStreamReader.Close()
                    mobjStreamReader = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Uses the same profile-to-file mapping as ReadPorts, so a saved profile is read back from
        ''' the same file. It rewrites the whole file from the current fields, which is why callers
        ''' read first and then change values.
        ''' </summary>
        Public Sub SavePorts(ByVal pstrFilename As String)

            Dim mobjStreamwriter As StreamWriter = Nothing
            Dim mstrFileName As String

            If pstrFilename = "LAN" Then
                mstrFileName = "ports.txt"
            ElseIf pstrFilename = "INTERNET" Then
                mstrFileName = INTERNET_PORTS
            ElseIf pstrFilename = "LEASED LINE" Then
                mstrFileName = LEASE_PORTS
            ElseIf pstrFilename = "DR LEASED LINE" Then
                mstrFileName = DR_PORTS
            ElseIf pstrFilename = "DR INTERNET" Then
                mstrFileName = DR_IPORTS
            Else
                mstrFileName = "ports.txt"
            End If

            Try
                ' Clears attributes such as read-only on an existing file so the writer below can
                ' overwrite it.
                If File.Exists(Application.StartupPath + "\" + mstrFileName) Then
                    File.SetAttributes(Application.StartupPath + "\" + mstrFileName, FileAttributes.Normal)
                End If
                ' This StreamWriter constructor truncates an existing file, so lines the file held
                ' besides these six keys are lost.
                mobjStreamwriter = New StreamWriter(Application.StartupPath + "\" + mstrFileName)
                mobjStreamwriter.WriteLine("CONNECTIONMODE=" + mstrConnectionMode)
                mobjStreamwriter.WriteLine("BROADCASTSERVERIP=" + mstrBroadcastServerIP)
                mobjStreamwriter.WriteLine("BROADCASTRECEIVEIP=" + mstrBroadcastReceiveIP)
                mobjStreamwriter.WriteLine("INTERACTIVEIP=" + mstrInteractiveIP)
                mobjStreamwriter.WriteLine("BROADCASTMODE=" + mstrBroadcastMode)
                ' Writes YESNO_N or YESNO_Y. On reading back, YESNO_Y does not match YESNO_N, so
                ' True survives a save and read.
                If (Not mstrBroadcastoverHTTP) Then
                    mobjStreamwriter.WriteLine("BROADCASTOVERHTTP=" + YESNO_N)
                Else
                    mobjStreamwriter.WriteLine("BROADCASTOVERHTTP=" + YESNO_Y)
                End If
            Catch exp As Exception
                Logger.WriteLog("modMDI:Error in SavePorts : " & exp.Message)
            Finally
                If mobjStreamwriter IsNot Nothing Then
                    mobjStreamwriter.Close()
                End If
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' The ports file of one connection profile as the connection settings control names it.
    ''' IP1 is the broadcast server address, IP2 the broadcast receive address and the multicast
    ''' type the broadcast mode.
    ''' </summary>
    Public Class ConfigEntities
        Inherits ConnPorts

        Public Sub ReadSettings(ByVal pstrProfile As String)
            ReadPorts(pstrProfile)
        End Sub
        Public Sub SaveSettings(ByVal pstrProfile As String)
            SavePorts(pstrProfile)
        End Sub
        Public Function GetConnectionType() As String
            Return ConnectionMode
        End Function
        Public Sub SetConnectionType(ByVal pstrValue As String)
            ConnectionMode = pstrValue
        End Sub
        ''' <summary>
        ''' IP1 maps to the broadcast server address and IP2 to the receive address; each getter and
        ''' setter forwards to the base property without checks.
        ''' </summary>
        Public Function GetIP1() As String
            Return BroadcastServerIP
        End Function
        Public Sub SetIP1(ByVal pstrValue As String)
            BroadcastServerIP = pstrValue
        End Sub
        Public Function GetIP2() As String
            Return BroadcastReceiveIP
        End Function
        Public Sub SetIP2(ByVal pstrValue As String)
            BroadcastReceiveIP = pstrValue
        End Sub
        Public Function GetInteractiveIP() As String
            Return InteractiveIP
        End Function
        Public Sub SetInteractiveIP(ByVal pstrValue As String)
            InteractiveIP = pstrValue
        End Sub
        Public Function GetMulType() As String
            Return BroadcastMode
        End Function
        Public Sub SetMulType(ByVal pstrValue As String)
            BroadcastMode = pstrValue
        End Sub
        ''' <summary>
        ''' Of the two wrapper classes, only this one exposes the HTTP flag.
        ''' </summary>
        Public Function GetHTTPFlag() As Boolean
            Return BroadCastOverHTTP
        End Function
        Public Sub SetHTTPFlag(ByVal pblnValue As Boolean)
            BroadCastOverHTTP = pblnValue
        End Sub
    End Class

    ''' <summary>
    ''' The ports file of one connection profile as the set-connection window names it: each value
    ''' is read by calling its member without an argument and written by calling it with one.
    ''' </summary>
    Public Class UserSelectedSettings
        Inherits ConnPorts

        Public Sub ShowSettings(ByVal pstrProfile As String)
            ReadPorts(pstrProfile)
        End Sub
        Public Sub SaveSettings(ByVal pstrProfile As String)
            SavePorts(pstrProfile)
        End Sub
        ''' <summary>
        ''' Each name is overloaded as a function for reading and a sub for writing; both forward
        ''' straight to the ConnPorts properties.
        ''' </summary>
        Public Overloads Function ConnectionType() As String
            Return ConnectionMode
        End Function
        Public Overloads Sub ConnectionType(ByVal pstrValue As String)
            ConnectionMode = pstrValue
        End Sub
        Public Overloads Function ServerIp() As String
            Return BroadcastServerIP
        End Function
        Public Overloads Sub ServerIp(ByVal pstrValue As String)
            BroadcastServerIP = pstrValue
        End Sub
        Public Overloads Function RecieveIp() As String
            Return BroadcastReceiveIP
        End Function
        Public Overloads Sub RecieveIp(ByVal pstrValue As String)
            BroadcastReceiveIP = pstrValue
        End Sub
        ''' <summary>
        ''' Inside this class the name InteractiveIP resolves to these overloads, so MyBase is
        ''' needed to reach the base property and avoid calling itself.
        ''' </summary>
        Public Overloads Function InteractiveIP() As String
            Return MyBase.InteractiveIP
        End Function
        Public Overloads Sub InteractiveIP(ByVal pstrValue As String)
            MyBase.InteractiveIP = pstrValue
        End Sub
        Public Overloads Function TransmissionType() As String
            Return BroadcastMode
        End Function
        Public Overloads Sub TransmissionType(ByVal pstrValue As String)
            BroadcastMode = pstrValue
        End Sub
    End Class

    ''' <summary>
    ''' The connection modes of the ports file (its CONNECTIONMODE values).
    ''' </summary>
    Public Class ConnectionType
        ''' <summary>
        ''' ReadPorts trims and uppercases the connection mode, so a lowercase file value still
        ''' equals these uppercase constants.
        ''' </summary>
        Public Const VSAT As String = "VSAT"
        Public Const DIALUP As String = "DIALUP"
        Public Const LeasedLINE As String = "LEASEDLINE"
        Public Const LocalLAN As String = "LOCALLAN"
    End Class

    ''' <summary>
    ''' The broadcast modes of the ports file (its BROADCASTMODE values).
    ''' </summary>
    Public Class TransmissionType
        ''' <summary>
        ''' The broadcast mode is stored exactly as read and is not uppercased, so "udp" in the file
        ''' does not equal UDP.
        ''' </summary>
        Public Const UDP As String = "UDP"
        Public Const TCP As String = "TCP"
        Public Const MULTICAST As String = "MULTICAST"
    End Class

#End Region

End Module

''' <summary>
''' Values 0 to 2, in declaration order.
''' </summary>
Enum FontParameters
    FontFamilyName
    FontSize
    FontStyle
End Enum

''' <summary>
''' Values run consecutively from MessageIdentifier = 0 to IndValue = 6.
''' </summary>
Enum IndicesConcise
    MessageIdentifier = 0
    IndexId
    IndexValue
    IndexChangeValue
    Time
    IndFlag
    IndValue
End Enum

''' <summary>
''' Values are set one by one and are neither consecutive nor ordered, so members cannot be derived
''' from each other by arithmetic.
''' </summary>
Enum LabelMenusIds
    Buy = 11
    Sell = 12
    Order = 44
    MBP = 58
    NetPosition = 46
    Trade = 45
    Margin = 43
    DP = 47
    DPTransfer = 157
    Bank = 124
    Help = 8
End Enum

''' <summary>
''' Values start at 3 with View and run up to Window = 7.
''' </summary>
Enum MenuIndexes
    View = 3
    Admin = 4
    Employee = 5
    Tools = 6
    Window = 7
End Enum

''' <summary>
''' OSExchFlag = 1 and Segment = 2; zero is not a member.
''' </summary>
Enum OrdViewAllColumns
    OSExchFlag = 1
    Segment
End Enum

''' <summary>
''' Values 0 to 2 in declaration order, with size = 2 last.
''' </summary>
Enum Parameter
    FormulaName
    BackOfficeId
    size
End Enum

' Reads an index list out of a login record set, records each index's ZALVITRO token and any
' matching NSE token in module-level dictionaries, writes a header-only message log file per
' index, and sends OPENMBP subscriptions over the socket. The resend routine replays those
' subscriptions from the same dictionaries, so it only has tokens to send after a load has filled
' them. A second group of routines manages an external broadcast process: they rewrite the
' multicast interface addresses in a config file, then start the process hidden, killing any
' running copy first in one variant. Small helpers probe whether a font supports a style and pick
' a default key mapping from the window title.
Imports System.Configuration
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Xml
Imports AxSHDocVw
Imports GUI
Imports LoginBackOfficeIdControl
Imports RecordSplitter
Imports SocketConnection
Imports System.Security.Cryptography
Imports System.IO
Imports System.Web.HttpUtility
Imports Utilities.UtilitiesModule
Imports System.Web
Imports System.Net.NetworkInformation
Imports System.Windows.Forms
Imports Infrastructure
Partial Module modMDI

    ''' <summary>
    ''' Walks the records with one running index. It skips two leading records, reads a mapping
    ''' count and skips that many records, then reads an index count and handles one record per
    ''' index.
    ''' </summary>
    Private Sub LoadIndicesCollection(ByVal pobjRecordHelper As RecordHelper)
        Dim sarrMessage() As String
        Dim sintCount As Int16 = 0
        Dim s As String
        ' Two increments put the cursor on record 2, which holds the mapping count in field 2.
        sintCount += 1
        sintCount += 1
        Dim intMapCount As Int16
        'Retrieving Mapping Settings
        Try
            intMapCount = CType(pobjRecordHelper.getField(sintCount, 2), Integer)
            sintCount += 1
            ' The mapping records are only skipped, not read. With a mapping count of 3 the cursor
            ' goes 3 to 6, so record 6 holds the index count and the first index is record 7.
            For n As Int16 = 0 To intMapCount - 1
                sintCount += 1
            Next
            'Loading Indices
            If pobjRecordHelper.numberOfRecords > sintCount Then
                Dim intIndicesCount As Int16 = 0
                intIndicesCount = CType(pobjRecordHelper.getField(sintCount, 2), Integer)
                sintCount += 1
                gstrSensexMessageLogCreationTime = Now.ToString("dd-MM-yyyy hh-mm-ss")
                'Filling Collection for Indices
                For num As Int16 = 0 To intIndicesCount - 1
                    Dim onlinePbiSecurity As Utilities.SecurityBase
                    Dim onlineNseSecurity As Utilities.SecurityBase
                    Dim strZALVITROToken As String = ""
                    Dim strNSEToken As String = ""
                    ' Field 4 of the record is the ZALVITRO id used for the script lookup. Fields
                    ' 2 and 3 are the other two token parts.
                    sarrMessage = pobjRecordHelper.getRecord(sintCount)
                    onlinePbiSecurity = CType(gobjUtilityScript.GetScript(Constants.General.EX_ZALVITRO_VALUE, sarrMessage(4), Constants.General.MKT_EQUITY_VALUE), Utilities.SecurityBase)
                    ' The NSE match is found through the ISIN. When there is none, strNSEToken
                    ' stays empty and the NSE dictionaries below get no entry for this index.
                    onlineNseSecurity = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, onlinePbiSecurity.ISIN, "", False, "")
                    ' The key has the form "id^field2^field3" and is shared by every ZALVITRO
                    ' dictionary and by the OPENMBP subscription.
                    strZALVITROToken = sarrMessage(4) & "^" & sarrMessage(2) & "^" & sarrMessage(3)
                    If onlineNseSecurity IsNot Nothing Then
                        ' The NSE token has the same three-part shape as the ZALVITRO one: id,
                        ' exchange and market.
                        strNSEToken = onlineNseSecurity.Id & "^" & Constants.General.EX_NSE_VALUE & "^" & Constants.General.MKT_EQUITY_VALUE
                    End If
                    ' Each dictionary is created on first use and never cleared here. A later load
                    ' keeps existing entries and only adds new tokens. Values are empty, so this
                    ' one works as a set.
                    If gdctcollZALVITROIndices IsNot Nothing Then
                        If Not gdctcollZALVITROIndices.ContainsKey(strZALVITROToken) Then
                            gdctcollZALVITROIndices.Add(strZALVITROToken, "")
                        End If
                    Else
                        gdctcollZALVITROIndices = New Dictionary(Of String, String)
                        gdctcollZALVITROIndices.Add(strZALVITROToken, "")
                    End If

                    If gdctZALVITROKeyNameMapping Is Nothing Then
                        gdctZALVITROKeyNameMapping = New Dictionary(Of String, String)
                    End If
                    ' When a token repeats, the symbol seen first is kept.
                    If Not gdctZALVITROKeyNameMapping.ContainsKey(strZALVITROToken) Then
                        gdctZALVITROKeyNameMapping.Add(strZALVITROToken, onlinePbiSecurity.Symbol)
                    End If

                    ' Maps ZALVITRO token to NSE token. The block below keeps the reverse map, and
                    ' both are written only when an NSE match exists. If two ZALVITRO tokens share
                    ' an ISIN, this map holds both, but the reverse map keeps only the first.
                    If gdctcollBSENSEIndices IsNot Nothing Then
                        If Not gdctcollBSENSEIndices.ContainsKey(strZALVITROToken) Then
                            If onlineNseSecurity IsNot Nothing Then
                                gdctcollBSENSEIndices.Add(strZALVITROToken, strNSEToken)
                            End If
                        End If
                    Else
                        gdctcollBSENSEIndices = New Dictionary(Of String, String)
                        If onlineNseSecurity IsNot Nothing Then
                            gdctcollBSENSEIndices.Add(strZALVITROToken, strNSEToken)
                        End If
                    End If

                    If gdctcollNSEBSEIndices IsNot Nothing Then
                        If Not gdctcollNSEBSEIndices.ContainsKey(strNSEToken) Then
                            If onlineNseSecurity IsNot Nothing Then
                                gdctcollNSEBSEIndices.Add(strNSEToken, strZALVITROToken)
                            End If
                        End If
                    Else
                        gdctcollNSEBSEIndices = New Dictionary(Of String, String)
                        If onlineNseSecurity IsNot Nothing Then
                            gdctcollNSEBSEIndices.Add(strNSEToken, strZALVITROToken)
                        End If
                    End If

                    ' One header line holds the ZALVITRO and NSE column sets, separated by "~".
                    Dim strFormattedSymbol As String = "(ZALVITRO)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1,Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10,TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2" & "~" &
                                                         "(NSE)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1,Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10,TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2"
                    ' This overwrites any file with the same name. The name combines the ZALVITRO
                    ' symbol with one timestamp taken for the whole load. The user folder under
                    ' the startup path must already exist, or the exception stops loading.
                    IO.File.WriteAllText(Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & "SensexMessageLog_" & onlinePbiSecurity.Symbol & "_" & gstrSensexMessageLogCreationTime & ".txt", strFormattedSymbol & vbCrLf)
                    ' The NSE subscription goes out only the first time a token is seen. A
                    ' repeated NSE token sends nothing.
                    If gdctcollNSEIndices IsNot Nothing Then
                        If onlineNseSecurity IsNot Nothing Then
                            If Not gdctcollNSEIndices.ContainsKey(strNSEToken) Then
                                gdctcollNSEIndices.Add(strNSEToken, "")
                                s = "OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strNSEToken
                                SendMessagesOverSocket(s)
                            End If
                        End If
                    Else
                        gdctcollNSEIndices = New Generic.Dictionary(Of String, String)
                        ' An empty token here means no NSE match was found, so this matches the
                        ' null check in the branch above.
                        If strNSEToken.Length > 0 Then
                            gdctcollNSEIndices.Add(strNSEToken, "")
                            s = "OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strNSEToken
                            SendMessagesOverSocket(s)
                        End If
                    End If

                    ' Each index uses exactly one record, so the cursor moves once per loop pass.
                    sintCount += 1
                    ' The ZALVITRO subscription is sent for every record, including duplicates already
                    ' in the dictionary.
                    s = "OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strZALVITROToken
                    SendMessagesOverSocket(s)
                Next
            End If
        Catch ex As Exception
            ' Any exception ends the whole loop. Indices handled before the failure stay
            ' registered and subscribed, and later ones are skipped. A missing ZALVITRO script makes
            ' the ISIN lookup throw here.
            Logger.WriteLog("Error While Fill LoadIndicesCollection(Sensex Log )" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' This resends OPENMBP for every stored ZALVITRO and NSE token, using the same
    ''' "OPENMBP|user|loginkey|token" format. It does nothing unless the Sensex message log is
    ''' enabled.
    ''' </summary>
    Public Sub ReSendOpenMBPForSensexIndices()
        Dim strMsg As String
        Try
            If gblnSensexMessageLog Then
                ' Resend OpenMBP for ZALVITRO Indices
                If gdctcollZALVITROIndices IsNot Nothing Then
                    ' ZALVITRO tokens go out first, then NSE tokens. This is the reverse of the
                    ' per-index order during loading. NSE only holds tokens whose index had an NSE
                    ' match.
                    For Each kvpIndicesToken As KeyValuePair(Of String, String) In gdctcollZALVITROIndices
                        strMsg = "OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & kvpIndicesToken.Key.ToString
                        SendMessagesOverSocket(strMsg)
                    Next
                End If
                ' Resend OpenMBP for NSE Indices
                If gdctcollNSEIndices IsNot Nothing Then
                    For Each kvpIndicesToken As KeyValuePair(Of String, String) In gdctcollNSEIndices
                        strMsg = "OPENMBP" & "|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & kvpIndicesToken.Key.ToString
                        SendMessagesOverSocket(strMsg)
                    Next
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While Fill ReSendOpenMBPForSensexIndices(Sensex Log )" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The Font constructor throws ArgumentException when the family cannot render the requested
    ''' style, so success means the style is available. Using disposes the probe font even though
    ''' Return happens inside it.
    ''' </summary>
    Public Function SupportBold(font As Font) As Boolean
        Try
            Using boldFont = New Font(font, FontStyle.Bold)
                Return True
            End Using
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same probe as SupportBold, for the italic style.
    ''' </summary>
    Public Function SupportItalic(font As Font) As Boolean
        Try

            Using boldFont = New Font(font, FontStyle.Italic)
                Return True
            End Using
        Catch ex As ArgumentException
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same probe, for the regular style. Some families offer only styled faces, so this can be
    ''' False.
    ''' </summary>
    Public Function SupportRegular(font As Font) As Boolean
        Try

            Using boldFont = New Font(font, FontStyle.Regular)
                Return True
            End Using
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' All four ZALVITRO multicast interface entries get the same address, the first IPv4 one the host's DNS
    ''' entry lists, or the first entry when none is IPv4. Any error leaves the file unsaved and is
    ''' logged.
    ''' </summary>
    Public Sub SaveMulticastSettings()
        Try
            Dim strBSEEQIpAddress As String
            Dim strZALVITRODerIpAddress As String
            Dim strZALVITROCurIpAddress As String
            Dim strZALVITROCommIpAddress As String
            strBSEEQIpAddress = ""
            strZALVITRODerIpAddress = ""
            strZALVITROCurIpAddress = ""
            strZALVITROCommIpAddress = ""
            Dim localhostInfo As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
            ' The first address is the fallback when no IPv4 entry exists. An empty address list
            ' throws here, and the handler logs it.
            Dim objLocalAddress As IPAddress = localhostInfo.AddressList(0)
            For Each objAddr As IPAddress In localhostInfo.AddressList
                If objAddr.AddressFamily = AddressFamily.InterNetwork Then
                    objLocalAddress = objAddr
                    Exit For
                End If
            Next
            strBSEEQIpAddress = objLocalAddress.ToString
            strZALVITRODerIpAddress = objLocalAddress.ToString
            strZALVITROCurIpAddress = objLocalAddress.ToString
            strZALVITROCommIpAddress = objLocalAddress.ToString
            Dim strDestPath As String = Application.StartupPath & "/DirectController.exe.config"
            Dim configXmlDoc As New ConfigXmlDocument()
            configXmlDoc.Load(Application.StartupPath & "\DirectController.exe.config")
            ' Without an appSettings node, SelectSingleNode returns Nothing and the next access
            ' throws, so nothing is saved.
            Dim Children As XmlNodeList = configXmlDoc.SelectSingleNode("configuration/appSettings").ChildNodes
            For Each Child As XmlNode In Children
                ' Comments and whitespace nodes have no attributes, so they are skipped before the
                ' key is read.
                If Child.NodeType <> XmlNodeType.Element Then Continue For
                ' Keys are trimmed and compared without regard to case. Keys that are missing from
                ' the file are not added. An element with no key attribute throws, which stops the
                ' whole save.
                If (Child.Attributes("key").Value.Trim.ToUpper = "BSEEQMultiCastInterfaceIP".ToUpper) Then
                    Child.Attributes("value").Value = strBSEEQIpAddress
                ElseIf (Child.Attributes("key").Value.Trim.ToUpper = "ZALVITRODerivativeMultiCastInterfaceIP".ToUpper) Then
                    Child.Attributes("value").Value = strZALVITRODerIpAddress
                ElseIf (Child.Attributes("key").Value.Trim.ToUpper = "ZALVITROCurrencyMultiCastInterfaceIP".ToUpper) Then
                    Child.Attributes("value").Value = strZALVITROCurIpAddress
                ElseIf (Child.Attributes("key").Value.Trim.ToUpper = "ZALVITROCommodityMultiCastInterfaceIP".ToUpper) Then
                    Child.Attributes("value").Value = strZALVITROCommIpAddress
                End If
            Next
            ' Saving writes back to the same file, replacing it with the edited document.
            configXmlDoc.Save(Application.StartupPath & "\DirectController.exe.config")
        Catch ex As Exception
            Logger.WriteLog("Error in SaveMulticastSettings : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Restarts the broadcast process: any running copy is stopped, the interface addresses are
    ''' rewritten, and then a fresh hidden instance is launched. Nothing happens unless direct
    ''' broadcast is configured.
    ''' </summary>
    Public Sub CheckAndStartDirectBcastProcess()
        Try
            If gblnDirectBroadcastConfigured Then
                Try
                    ' Kill signals the processes and returns without waiting for them to exit.
                    KillDirectBcastProcess()
                    ' SaveMulticastSettings catches and logs its own errors, so a failed save
                    ' still lets the launch go ahead.
                    SaveMulticastSettings()
                    Dim psi As New ProcessStartInfo(Application.StartupPath & "\" & gstrDirectBcastProcessName)
                    psi.WindowStyle = ProcessWindowStyle.Hidden
                    ' The executable path is the startup folder joined with the same name used to
                    ' find running processes.
                    Process.Start(psi)
                Catch ex As Exception
                    Logger.WriteLog("Error While Start Process : " & ex.Message)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("CheckAndStartDirectBcastProcess : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the restart variant, this one leaves a running copy alone. It still rewrites the
    ''' settings file every time.
    ''' </summary>
    Public Sub CheckAndStartDirectBcastProcessIfNotRunning()
        Try
            If gblnDirectBroadcastConfigured Then
                Try
                    SaveMulticastSettings()
                    Dim arrProcess As Process() = Process.GetProcessesByName(gstrDirectBcastProcessName)
                    ' A launch happens only when no process with that name is found.
                    If arrProcess.Length = 0 Then
                        Dim psi As New ProcessStartInfo(Application.StartupPath & "\" & gstrDirectBcastProcessName)
                        psi.WindowStyle = ProcessWindowStyle.Hidden
                        Process.Start(psi)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error While Start Process if not running : " & ex.Message)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CheckAndStartDirectBcastProcessIfNotRunning : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every process with the configured name is stopped. Errors from the lookup itself are not
    ''' caught here and reach the caller's handler.
    ''' </summary>
    Public Sub KillDirectBcastProcess()
        Dim arrProcess As Process() = Process.GetProcessesByName(gstrDirectBcastProcessName)
        For Each p As Process In arrProcess
            Try
                ' Each kill has its own handler, so one failure is logged and the remaining
                ' processes are still attempted.
                p.Kill()
            Catch ex As Exception
                Logger.WriteLog("Error While Kill Process : " & ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' The check ignores case: a title such as "MyOnWeb Trader" returns "1", and any title without
    ''' ONWEB returns "2".
    ''' </summary>
    Private Function GetDefaultKeymappingBasedOnTitle() As String
        If gstrMyTitle.ToUpper.Contains("ONWEB") Then
            Return CStr(1)
        Else
            Return CStr(2)
        End If
    End Function
End Module

' Loads and saves application-wide settings into module-level globals: ribbon colour flags, the
' per-user order-setting arrays, the current settings-file name and the last logged-in user. The
' two colour loaders do the same work against different connections, so callers pick one by
' storage type. saveLastLoggedUser writes the two-line file that getLastLoggedConfiguration later
' reads back by line position, so both must keep the same line order. setCurrSettingsFile and
' getCurrSettingsFile round-trip gstrCurrSettingsFile through a one-line file. UpdateOrderSettings
' rebuilds gstrOrdSettings from the user's settings table and expects that table's connection to
' be open.
#Region "Imports ..."

Imports System.Configuration
Imports System.IO
Imports System.Data.SqlClient

Imports Utilities.UtilitiesHelper
Imports Infrastructure
#End Region

#Region " Wrapper - modMDI "

Partial Module modMDI

#End Region

#Region " Declarations "

    ' mdi form

#End Region

#Region " Global Ribbon Button Settings - Load and Update "
    ''' <summary>
    ''' Opens the global table, then reads three flags, passing True as the last argument of each
    ''' lookup. On an exception, flags already read keep their new values, later ones keep their
    ''' previous values, and the error is only logged.
    ''' </summary>
    Public Sub GetGlobalSettings()
        Try
            UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
            gblnShowButtonBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowButtonBackColor, True))
            gblnShowTabBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowTabBackColor, True))
            gblnShowFormBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowFormBackColor, True))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettings." + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as GetGlobalSettings but through UserSettingsSQL and the SQL connection, still
    ''' using the UserSettings key names, so both variants fill the same three globals from the same
    ''' keys.
    ''' </summary>
    Public Sub GetGlobalSettingsSQL()
        Try
            UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
            gblnShowButtonBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowButtonBackColor, True))
            gblnShowTabBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowTabBackColor, True))
            gblnShowFormBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowFormBackColor, True))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettingsSQL." + ex.Message)
        End Try
    End Sub
#End Region

#Region " ZALRORO "

    Public Sub CopyUserScreenFieldsToExpress()
        ' The user's table is opened before the copy, whether or not any ZALRORO flag is set.
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        ' The copy runs only when at least one of the two flags is set; the user id is converted
        ' with CInt, so a non-numeric id throws here and is not caught.
        If gblnZALROROAll Or gblnZALROROSelf Then
            gfrmMDIMain.CopyDataBases("UserScreenFields_Express", Constants.General.DATABASE_USER_SCREEN_FIELDS, gobjUserScreenFieldsConn, False, CInt(gobjUtilityLoginDetails.UserId), False)
        End If
    End Sub


    ' If Remember session is checked, LastLoggedUser.txt holds the user login id and the 2FA file name
    Public Sub saveLastLoggedUser()
        Dim lobjStreamWriter As StreamWriter = Nothing
        Try
            ' Exits when login details exist and the login id is empty, or when login details are missing while retention is on.
            If (gobjUtilityLoginDetails Is Nothing AndAlso gblnRetainLastLoginInfo) OrElse (Not gobjUtilityLoginDetails Is Nothing AndAlso String.IsNullOrEmpty(gobjUtilityLoginDetails.UserLoginId)) Then Exit Sub
            ' A StreamWriter opened on a path replaces any existing content, so the file always
            ' ends up holding exactly the two lines written below.
            lobjStreamWriter = New StreamWriter(LAST_LOGGED_USER_FILE)

            ' With login details missing and retention off, the guard above lets execution reach
            ' here, and only the Else branch runs, which never touches gobjUtilityLoginDetails.
            If gblnRetainLastLoginInfo Then
                lobjStreamWriter.WriteLine(gobjUtilityLoginDetails.UserLoginId)
                lobjStreamWriter.WriteLine(gstr2FAFileName)
            Else
                ' Two empty lines keep the file's two-line layout while clearing the stored id and
                ' path, so getLastLoggedConfiguration returns empty text for both.
                lobjStreamWriter.WriteLine("")
                lobjStreamWriter.WriteLine("")
            End If

            lobjStreamWriter.Flush()
            lobjStreamWriter.Close()

        Catch ex As Exception
        Finally
            ' Covers the path where WriteLine throws before the Close above; any exception is
            ' swallowed without logging.
            If Not lobjStreamWriter Is Nothing Then lobjStreamWriter.Close()
        End Try
    End Sub

    Public Sub getCurrSettingsFile()
        Dim lobjStreamReader As StreamReader
        Dim lstrCurrSettingsFile As String

        Try

            If System.IO.File.Exists(CURRENT_SETTINGS_FILE) Then
                lobjStreamReader = New StreamReader(CURRENT_SETTINGS_FILE)
                lstrCurrSettingsFile = lobjStreamReader.ReadLine()

                ' An empty file, where ReadLine returns Nothing, and a blank first line both fall
                ' back to "LAN"; otherwise the trimmed first line is used.
                If lstrCurrSettingsFile Is Nothing OrElse lstrCurrSettingsFile.Trim().Length = 0 Then
                    gstrCurrSettingsFile = "LAN"
                Else
                    gstrCurrSettingsFile = lstrCurrSettingsFile.Trim()
                End If

                If Not lobjStreamReader Is Nothing Then lobjStreamReader.Close()

            Else
                gstrCurrSettingsFile = "LAN"
            End If

        Catch ex As Exception
            Logger.WriteLog(" Error while Reading the current setting file name." + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes gstrCurrSettingsFile as the only line of the file that getCurrSettingsFile reads.
    ''' </summary>
    Public Sub setCurrSettingsFile()
        Dim lobjStreamWriter As StreamWriter
        Try
            ' Resets the attributes of the copy under the startup folder to Normal so that a
            ' read-only or hidden mark there does not block the overwrite below.
            If File.Exists(Application.StartupPath + "\" + CURRENT_SETTINGS_FILE) Then
                File.SetAttributes(Application.StartupPath + "\" + CURRENT_SETTINGS_FILE, FileAttributes.Normal)
            End If
            lobjStreamWriter = New StreamWriter(CURRENT_SETTINGS_FILE)
            lobjStreamWriter.WriteLine(gstrCurrSettingsFile)
            lobjStreamWriter.Flush()
            lobjStreamWriter.Close()
        Catch ex As Exception
            Logger.WriteLog("Error in setCurrSettingsFile " + ex.Message)
        End Try

    End Sub

    Public Function getLastLoggedConfiguration(ByVal pintLoggedInUser As LastLoggedInConfig) As String
        Dim lobjStreamReader As StreamReader = Nothing
        Dim lstrInfoValue As String = ""

        Try
            If System.IO.File.Exists(LAST_LOGGED_USER_FILE) Then
                lobjStreamReader = New StreamReader(LAST_LOGGED_USER_FILE)

                If pintLoggedInUser = LastLoggedInConfig.LoginId Then
                    lstrInfoValue = lobjStreamReader.ReadLine.Trim()
                ElseIf pintLoggedInUser = LastLoggedInConfig.FilePath Then
                    lobjStreamReader.ReadLine() ' to skip username
                    ' With retention on and no second line, Trim on Nothing throws and the inner
                    ' Catch returns the startup folder. A second line that is present but blank
                    ' returns "", not the startup folder. With retention off the startup folder is
                    ' always returned.
                    If gblnRetainLastLoginInfo Then
                        Try
                            lstrInfoValue = lobjStreamReader.ReadLine.Trim()
                        Catch ex As Exception
                            lstrInfoValue = Application.StartupPath
                        End Try
                    Else
                        lstrInfoValue = Application.StartupPath
                    End If


                End If

            End If

        Catch ex As Exception
            lstrInfoValue = ""
        Finally
            If Not lobjStreamReader Is Nothing Then lobjStreamReader.Close()
        End Try
        Return lstrInfoValue

    End Function

#End Region

#Region " Update Global Order Settings "
#Region " Order Settings "

    Public Sub UpdateOrderSettings()
        Try
            ' A new table is created on each call, so keys from an earlier run do not survive. If
            ' an exception stops the loops, the table stays partly filled and the error is only
            ' logged.
            gstrOrdSettings = New Hashtable()

            For liCounter As Integer = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                Dim lintExchangeId As Integer = -1
                lintExchangeId = gobjUtilityEMS.ValidExhangeIDs(liCounter)
                ' An exchange id of 0 is skipped.
                If lintExchangeId <> 0 Then
                    ' The loop runs one step past the last market index. That extra step uses -9
                    ' as a market id, so every valid exchange also gets keys for market -9.
                    ' ValidMarketIDs must have at least MARKETS.Length columns for the exchange's
                    ' row.
                    For liIndCounter As Integer = 0 To gobjUtilityEMS.MARKETS.Length
                        Dim lintMktId As Integer = -1
                        If liIndCounter = gobjUtilityEMS.MARKETS.Length Then
                            lintMktId = -9
                        Else
                            lintMktId = gobjUtilityEMS.ValidMarketIDs(liCounter, liIndCounter)
                        End If
                        ' Example: exchange 1 with market ids 2 and 0 and MARKETS.Length 2 yields
                        ' markets 2 and -9, while 0 is skipped. Each kept market gets six keys, so
                        ' market 2 gives "1|2|" & BUY_VALUE, the SELL_VALUE key, "1|2|-9", and the
                        ' same three with -9 in place of 1.
                        If lintMktId <> 0 Then
                            Dim lstrKey As String = ""
                            lstrKey = lintExchangeId & "|" & lintMktId & "|" & Constants.General.BUY_VALUE
                            If lstrKey <> "" Then

                                ' Every slot starts as a single space. GetOrderSettingsFromKey
                                ' fills the array in place, so slots it does not set keep the
                                ' space.
                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)

                                ' Hashtable.Add throws on a duplicate key. The check makes
                                ' repeated keys keep the first array stored.
                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                            'Code for Sell settings
                            lstrKey = lintExchangeId & "|" & lintMktId & "|" & Constants.General.SELL_VALUE
                            If lstrKey <> "" Then

                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}

                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)


                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                            'Code for Series order screen
                            lstrKey = lintExchangeId & "|" & lintMktId & "|-9"
                            If lstrKey <> "" Then

                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}

                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)


                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                            lstrKey = ""
                            ' Keys with -9 as the exchange part depend only on the market, so they
                            ' repeat for every exchange that has the same market. The ContainsKey
                            ' checks below keep only the first copy and add nothing for later
                            ' exchanges.
                            lstrKey = "-9|" & lintMktId & "|" & Constants.General.BUY_VALUE
                            If lstrKey <> "" Then
                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)
                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                            'Code for sell settings
                            lstrKey = "-9|" & lintMktId & "|" & Constants.General.SELL_VALUE
                            If lstrKey <> "" Then
                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)
                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                            'Code for series order screen
                            lstrKey = "-9|" & lintMktId & "|-9"
                            If lstrKey <> "" Then
                                Dim larrSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}
                                UserSettings.GetOrderSettingsFromKey(gobjSQLLiteUserScreenFieldsCon, lstrKey, larrSettings)
                                If Not gstrOrdSettings.ContainsKey(lstrKey) Then
                                    gstrOrdSettings.Add(lstrKey, larrSettings)
                                End If
                            End If

                        End If
                    Next

                End If

            Next

        Catch ex As Exception
            Logger.WriteLog("Error in UpdateOrderSettings : " + ex.Message)
        End Try
    End Sub
#End Region
#End Region


End Module

' Holds the order-entry client's shared session state and the startup routines that fill it: login
' details with sub-user lists, colour flags, default IDs and a cache of order-type settings.
' Callers must first set ClientUserLoginDetails, ExchangeDetails and the SQLite and SQL Server
' connections, because every routine here reads these shared fields. LoadUserDetails copies its
' results onto ClientUserLoginDetails and hands that object to three other consumers. A
' default-user file holds two lines, a login ID and then a ticket path; WriteDefaultUserId writes
' them and GetDefaultUserId reads them back. Most routines log an exception and carry on, so any
' fields not yet assigned keep their earlier values.
#Region "Imports"

Imports System.Data.SqlClient
Imports CommonFrontEnd.ViewModel
Imports Constants
Imports Finisar.SQLite
Imports Infrastructure

#End Region

Namespace Modules
    Partial Module MDIModule
        ''' <summary>
        ''' SQLite connection shared by LoadUserScreenSettings and LoadValidOrderTypesForUsers,
        ''' which both read per-user settings through it.
        ''' </summary>
        Friend OrderTypesDBConnection As SQLiteConnection
        ''' <summary>
        ''' Win32 Beep from kernel32, exposed publicly so any form can sound a tone with a frequency
        ''' and a duration.
        ''' </summary>
        Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal dwFreq As Integer, ByVal dwDuration As Integer) As Boolean
#Region "Form Windows Functions"
        Private Declare Function SetFocus Lib "user32" (ByVal hwnd As System.IntPtr) As System.IntPtr
#End Region
#Region "Public Variables"
        Public ClientUserLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Public ExchangeDetails As Utilities.UtilitiesHelper.UtilityEMS
        Public MDIForm As frmMDI
        Public GlobalDBConnection As SQLiteConnection
        Public GlobalSQLConnection As SqlConnection
        Public SQLConnectionUserScreenFields As SqlConnection
        ''' <summary>
        ''' Filled by LoadValidOrderTypesForUsers; each key is a composite string built from IDs and
        ''' a tag, and each value is the string array filled for that key.
        ''' </summary>
        Public ValidOrderTypes As Hashtable
        Public ShowButtonBackColor As Boolean
        Public ShowTabBackColor As Boolean
        Public ShowFormBackColor As Boolean
        ''' <summary>
        ''' If either abolishment flag is set, LoadUserScreenSettings copies the user screen columns
        ''' into the SQL Server database.
        ''' </summary>
        Public SQLITEABOLISHMENT_FLAG As Boolean
        Public SQLITEABOLISHMENT_FLAG_SS As Boolean
        ''' <summary>
        ''' When set, WriteDefaultUserId stores the login ID and DefaultOrderTicketPath, and
        ''' GetDefaultUserId may return the stored path as the start directory.
        ''' </summary>
        Public DefaultOrderTickets As Boolean
        Public DefaultOrderTicketPath As String
        Public DefaultBackOfficeID As String
        ''' <summary>
        ''' Compared in LoadUserDetails with the user count in the user file to decide whether the
        ''' user collection is built.
        ''' </summary>
        Public MaxUsers As Long
        Public IntialMaxUserInDD As Long
#End Region

#Region "LoadUserDetails"
        ''' <summary>
        ''' Copies sub-user, institutional-client and broker data from a ZALRORO.User onto
        ''' ClientUserLoginDetails, then shares those details with the login control, the view model
        ''' and ZALRORO.User.
        ''' </summary>
        Public Sub LoadUserDetails()
            Dim lu As New ZALRORO.User()
            Dim bHasSubAccounts As Boolean = False

            Try
                LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers = MaxUsers
                LoginBackOfficeIdControl.BackOffice.TotalUserCount = ZALRORO.User.GetMAXUserCountInUserFile()
                LoginBackOfficeIdControl.User.MaxUsersInDropDown = IntialMaxUserInDD
                ' Means AllowedMaxUsers >= TotalUserCount, so the collection is built only when
                ' the file holds no more users than allowed. With MaxUsers 50 and 60 users in the
                ' file, both collections stay uninitialised.
                If Not LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers < LoginBackOfficeIdControl.BackOffice.TotalUserCount Then
                    LoginBackOfficeIdControl.User.InitializeUserCollection()
                    UserControlVM.BackOfficeIdVM.InitializeUserCollection(LoginBackOfficeIdControl.User.UserCollection)
                End If
                ' The sub-user lists on lu are read only after this call.
                bHasSubAccounts = lu.CheckForUsersWithOwnerId()

                Dim alLoginIds As ArrayList = lu.SubUsersLoginIds
                Dim alSubUserLoginIds As ArrayList = lu.SubUsersLoginIds

                Dim alSmartSearchedSubUsers As ArrayList = lu.SubUserDetailsForSmartSearch

                Dim alSubUSerIds As ArrayList = lu.SubUsersIds
                Dim alInstitutionalClients As ArrayList = lu.InstitutionalClients

                If (Not alSubUSerIds Is Nothing AndAlso alSubUSerIds.Count > 0) Then
                    ' A single sub user whose login ID equals the logged-in user's own ID is the
                    ' user themself, so the user is treated as having no sub users. For example,
                    ' one entry "ABC" while logged in as "ABC" gives HasSubUsers False and a count
                    ' of 0.
                    If (alSubUSerIds.Count = 1) AndAlso (ClientUserLoginDetails.UserLoginId = alSubUserLoginIds(0)) Then
                        ' If this condition is implemented, then Users case remains, which do not have Sub Users and they want to create filter on Ledger(BO) column in grid
                        ClientUserLoginDetails.HasSubUsers = False
                        ClientUserLoginDetails.NumberOfSubUsers = 0

                    Else
                        ClientUserLoginDetails.HasSubUsers = True
                        ClientUserLoginDetails.NumberOfSubUsers = alSubUSerIds.Count
                    End If

                Else
                    ClientUserLoginDetails.HasSubUsers = False
                    ClientUserLoginDetails.NumberOfSubUsers = 0
                End If
                ' ToArray with an element type throws InvalidCastException if any element is not
                ' of that type. If a list is Nothing, the NullReferenceException goes to the
                ' Catch, so DMA_Brokers and the later hand-offs are skipped.
                ClientUserLoginDetails.SubUserBackOfficeIds = DirectCast(alLoginIds.ToArray(GetType(String)), String())
                ClientUserLoginDetails.SubUserLoginIds = DirectCast(alSubUserLoginIds.ToArray(GetType(String)), String())

                ClientUserLoginDetails.SubUserIds = DirectCast(alSubUSerIds.ToArray(GetType(String)), String())
                ClientUserLoginDetails.SubUserDetailsForSmartSearch = DirectCast(alSmartSearchedSubUsers.ToArray(GetType(Utilities.UserDetails)), Utilities.UserDetails())
                ClientUserLoginDetails.InstitutionalClients = DirectCast(alInstitutionalClients.ToArray(GetType(Utilities.UserDetails)), Utilities.UserDetails())
                ' The login ID is trimmed and upper-cased before the broker lookup, so " abc " is
                ' looked up as "ABC".
                ClientUserLoginDetails.DMA_Brokers = LoginBackOfficeIdControl.User.GetDistinctBrokerCodesForDMAUser(ClientUserLoginDetails.UserLoginId.Trim().ToUpper())
                LoginBackOfficeIdControl.User.LoginDetails = ClientUserLoginDetails
                UserControlVM.BackOfficeIdVM.LoginDetails = ClientUserLoginDetails
                ZALRORO.User.LoginDetails = ClientUserLoginDetails
            Catch ex As Exception
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try
        End Sub
#End Region

#Region "LoadFormSettings"
        ''' <summary>
        ''' Reads the three colour flags from the SQLite global table. When a key is absent, the
        ''' default CStr(True) ("True") gives True.
        ''' </summary>
        Public Sub LoadFormSettings()
            Try

                UserSettings.OpenGlobalTable(GlobalDBConnection)
                ' CBool throws on text that is not a boolean; the Catch then logs it, and this
                ' flag and any later ones keep their previous values.
                ShowButtonBackColor = CBool(UserSettings.GetValueFromKey(GlobalDBConnection, UserSettings.ShowButtonBackColor, CStr(True)))

                ShowTabBackColor = CBool(UserSettings.GetValueFromKey(GlobalDBConnection, UserSettings.ShowTabBackColor, CStr(True)))

                ShowFormBackColor = CBool(UserSettings.GetValueFromKey(GlobalDBConnection, UserSettings.ShowFormBackColor, CStr(True)))

            Catch ex As Exception
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Does the same as LoadFormSettings against SQL Server, and reuses the key names from
        ''' UserSettings so both stores share one set of keys.
        ''' </summary>
        Public Sub LoadFormSettingsSQL()

            Try
                UserSettingsSQL.OpenGlobalTable(GlobalSQLConnection)
                ShowButtonBackColor = CBool(UserSettingsSQL.GetValueFromKey(GlobalSQLConnection, UserSettings.ShowButtonBackColor, CStr(True)))
                ShowTabBackColor = CBool(UserSettingsSQL.GetValueFromKey(GlobalSQLConnection, UserSettings.ShowTabBackColor, CStr(True)))
                ShowFormBackColor = CBool(UserSettingsSQL.GetValueFromKey(GlobalSQLConnection, UserSettings.ShowFormBackColor, CStr(True)))

            Catch ex As Exception
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try

        End Sub
#End Region

#Region "LoadUserScreenSettingsTool"
        ''' <summary>
        ''' Has no Try block, so errors from opening the table, or from CInt on a non-numeric
        ''' UserId, reach the caller.
        ''' </summary>
        Public Sub LoadUserScreenSettings()
            UserSettings.OpenTable(OrderTypesDBConnection, ClientUserLoginDetails.UserId)
            If SQLITEABOLISHMENT_FLAG OrElse SQLITEABOLISHMENT_FLAG_SS Then
                MDIForm.CopyDataBases(UserSettings.DatabaseUserScreenColumns, Constants.General.DATABASE_USER_SCREEN_FIELDS, SQLConnectionUserScreenFields, False, CInt(ClientUserLoginDetails.UserId), False)
            End If
        End Sub
#End Region

#Region "DefaultLoginID"
        ''' <summary>
        ''' Takes the trimmed first line of the file as DefaultBackOfficeID. A missing file, an
        ''' empty file or a blank line falls back to GeneralText.DEFAULT_BACKOFFICEID.
        ''' </summary>
        Public Sub LoadDefaultBackOfficeID()
            Try
                If IO.File.Exists("") Then
                    Dim tmpReader As IO.StreamReader
                    Dim strTmpReader As String
                    tmpReader = New IO.StreamReader("")
                    strTmpReader = tmpReader.ReadLine
                    If strTmpReader IsNot Nothing Then strTmpReader = strTmpReader.Trim()

                    ' ReadLine returns Nothing on an empty file, so both the Nothing case and the
                    ' blank case get the default.
                    If strTmpReader Is Nothing OrElse strTmpReader.Length = 0 Then
                        DefaultBackOfficeID = GeneralText.DEFAULT_BACKOFFICEID
                    Else
                        DefaultBackOfficeID = strTmpReader.Trim()
                    End If

                    If Not tmpReader Is Nothing Then tmpReader.Close()
                Else
                    DefaultBackOfficeID = GeneralText.DEFAULT_BACKOFFICEID
                End If
            Catch ex As Exception
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Writes DefaultBackOfficeID as a single line. Exceptions are logged and not passed on.
        ''' </summary>
        Public Sub WriteDefaultBackOfficeID()
            Try
                Dim tmpWriter As New IO.StreamWriter("")
                ' Clears attributes such as read-only on the file so it can be written.
                If IO.File.Exists(Application.StartupPath & DefaultBackOfficeIDFileName) Then IO.File.SetAttributes(Application.StartupPath & DefaultBackOfficeIDFileName, IO.FileAttributes.Normal)
                tmpWriter.WriteLine(DefaultBackOfficeID)
                tmpWriter.Flush()
                tmpWriter.Close()
            Catch ex As Exception
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Picks a line from the two-line default-user file by OP_Key. It returns STRING_EMPTY if
        ''' the file is missing or any read fails.
        ''' </summary>
        Public Function GetDefaultUserId(ByVal OP_Key As FileFolderType) As String
            GetDefaultUserId = GeneralText.STRING_EMPTY
            Dim SpecialFolderFile As IO.StreamReader = Nothing

            Try
                If IO.File.Exists("") Then
                    SpecialFolderFile = New IO.StreamReader("")
                    If OP_Key = FileFolderType.DefaultUserId Then
                        ' On an empty file ReadLine gives Nothing, Trim throws, and the outer
                        ' Catch returns STRING_EMPTY.
                        GetDefaultUserId = SpecialFolderFile.ReadLine.Trim()
                    ElseIf OP_Key = FileFolderType.StartInDirectory Then
                        ' The first line holds the login ID and is skipped so the next read gets
                        ' the ticket path.
                        SpecialFolderFile.ReadLine() 'For Client User ID
                        If DefaultOrderTickets Then
                            Try
                                GetDefaultUserId = SpecialFolderFile.ReadLine.Trim()
                            Catch
                                GetDefaultUserId = Application.StartupPath
                            End Try
                        Else
                            GetDefaultUserId = Application.StartupPath
                        End If
                    End If
                End If
            Catch
                GetDefaultUserId = GeneralText.STRING_EMPTY
            Finally
                ' Closes the reader on every path, including a failed read.
                If Not SpecialFolderFile Is Nothing Then SpecialFolderFile.Close()
            End Try
        End Function

        ''' <summary>
        ''' Writes the two-line layout that GetDefaultUserId reads. When DefaultOrderTickets is off,
        ''' both lines are STRING_EMPTY, so a later StartInDirectory lookup returns the startup
        ''' path.
        ''' </summary>
        Public Sub WriteDefaultUserId()
            Try
                ' Nothing is written when login details exist but carry no login ID. Errors are
                ' swallowed silently.
                If Not ClientUserLoginDetails Is Nothing AndAlso
            String.IsNullOrEmpty(ClientUserLoginDetails.UserLoginId) Then Return
                Dim tmpWriter As New IO.StreamWriter("")
                If DefaultOrderTickets Then
                    tmpWriter.WriteLine(ClientUserLoginDetails.UserLoginId)
                    tmpWriter.WriteLine(DefaultOrderTicketPath)
                Else
                    tmpWriter.WriteLine(GeneralText.STRING_EMPTY)
                    tmpWriter.WriteLine(GeneralText.STRING_EMPTY)
                End If
                tmpWriter.Flush()
                tmpWriter.Close()
            Catch
            End Try
        End Sub
#End Region

#Region "ValidOrderTypes"

        ''' <summary>
        ''' Rebuilds ValidOrderTypes from scratch. For each non-zero exchange ID and each non-zero
        ''' market ID, it caches six entries: buy, sell and CHANGE_PLACE_TAG, once keyed by exchange
        ''' ID and once keyed by MW_ADDED_COLUMN_SUFFIX.
        ''' </summary>
        Public Sub LoadValidOrderTypesForUsers()
            Try
                ValidOrderTypes = New Hashtable()
                Dim iValidExchID As Integer = -1
                Dim iValidMarketID As Integer = -1
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim strKey As String = GeneralText.STRING_EMPTY

                For i = 0 To ExchangeDetails.ValidExhangeIDs.Length - 1
                    iValidExchID = -1
                    iValidExchID = ExchangeDetails.ValidExhangeIDs(i)

                    ' A zero exchange ID marks an unused slot, so its markets are skipped.
                    If iValidExchID = 0 Then Continue For

                    ' The loop runs one step past the last market index. That extra pass uses
                    ' market ID -9 instead of reading ValidMarketIDs, which is a two-dimensional
                    ' array indexed by exchange and market. With two markets, j = 0 and 1 read (i,
                    ' 0) and (i, 1), and j = 2 yields -9.
                    For j = 0 To ExchangeDetails.MARKETS.Length


                        iValidMarketID = -1
                        If j = ExchangeDetails.MARKETS.Length Then
                            iValidMarketID = -9
                        Else
                            iValidMarketID = ExchangeDetails.ValidMarketIDs(i, j)
                        End If

                        ' A zero market ID is skipped, but the extra -9 pass always goes ahead.
                        If iValidMarketID = 0 Then Continue For

                        strKey = GeneralText.STRING_EMPTY
                        ' For exchange 3 and market 5 this gives 3, PIPE_CHAR, 5, PIPE_CHAR,
                        ' BUY_VALUE joined together.
                        strKey = iValidExchID & Delimiter.PIPE_CHAR & iValidMarketID & Delimiter.PIPE_CHAR & Constants.General.BUY_VALUE
                        If strKey <> GeneralText.STRING_EMPTY Then
                            ' A new array is declared for every key, so each table entry gets its
                            ' own array.
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If
                        strKey = iValidExchID & Delimiter.PIPE_CHAR & iValidMarketID & Delimiter.PIPE_CHAR & Constants.General.SELL_VALUE
                        If strKey <> GeneralText.STRING_EMPTY Then
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If
                        strKey = iValidExchID & Delimiter.PIPE_CHAR & iValidMarketID & Delimiter.PIPE_CHAR & CHANGE_PLACE_TAG
                        If strKey <> GeneralText.STRING_EMPTY Then
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If

                        strKey = GeneralText.STRING_EMPTY
                        ' These keys use MW_ADDED_COLUMN_SUFFIX in place of the exchange ID. The
                        ' same market under another exchange therefore builds the same key, and
                        ' only the first exchange's settings are stored.
                        strKey = MW_ADDED_COLUMN_SUFFIX & iValidMarketID & Delimiter.PIPE_CHAR & Constants.General.BUY_VALUE
                        If strKey <> GeneralText.STRING_EMPTY Then
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If
                        strKey = MW_ADDED_COLUMN_SUFFIX & iValidMarketID & Delimiter.PIPE_CHAR & Constants.General.SELL_VALUE
                        If strKey <> GeneralText.STRING_EMPTY Then
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If
                        strKey = MW_ADDED_COLUMN_SUFFIX & iValidMarketID & Delimiter.PIPE_CHAR & CHANGE_PLACE_TAG
                        If strKey <> GeneralText.STRING_EMPTY Then
                            Dim sarr() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
                            'send the key and the sarr to GetOrderSettingsFromKey by ref.
                            UserSettings.GetOrderSettingsFromKey(OrderTypesDBConnection, strKey, sarr)
                            'sarr is filled by data from database now.
                            'here we can add it to the global hashtable 
                            If Not ValidOrderTypes.ContainsKey(strKey) Then
                                ValidOrderTypes.Add(strKey, sarr)
                            End If
                        End If

                    Next

                Next
            Catch ex As Exception
                ' On an exception ValidOrderTypes keeps only the entries added before the failure.
                Logger.WriteLog(String.Concat("", ex.Message))
            End Try


        End Sub
#End Region

        ''' <summary>
        ''' What GetDefaultUserId reads from the default-user file.
        ''' </summary>
        Public Enum FileFolderType
            ''' <summary>
            ''' Returns the first line of the file, the stored login ID.
            ''' </summary>
            DefaultUserId
            ''' <summary>
            ''' Skips the first line and returns the second, the ticket path, when
            ''' DefaultOrderTickets is set; otherwise it returns the application startup path.
            ''' </summary>
            StartInDirectory
        End Enum
    End Module
End Namespace

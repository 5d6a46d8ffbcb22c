' Shared helpers for the order-entry screens, kept in module fields that every caller reads:
' utility helpers, the MDI parent, the local SQLite alert connection and a registry of open
' general forms. ShowSearchForm and ShowMarketStatisticsSearchForm either reuse an open search
' form that matches the same exchange, market and caller, or close it and build a new one. When a
' new form is built, its SelectionFinished event is wired to GetDataFromMktStatControl, which uses
' reflection to call the caller's method named by the receive-function string. Each added alert
' hit starts an asynchronous UPDATE of the local alert table, which is locked on the shared
' connection, and shows a pop-up on the UI thread. The fields these paths use (form list and
' index, MDI parent, connection, login details) must be assigned before the methods that read them
' run. Small file helpers and alert code conversions make up the rest.
Imports GUI
Imports System.Threading
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports Finisar.SQLite
Imports Constants
Imports Constants.General
Imports CommonDialog
Imports Infrastructure

Namespace My

    Partial Module MyGeneralFunctions

#Region "Global Variables and Objects"

        ''' <summary>
        ''' Login details of the current user; its UserId is written as the last-modified-by value
        ''' when an alert hit is saved.
        ''' </summary>
        Public UTILITYLOGINDETAILSOBJ As Utilities.UtilitiesHelper.UtilityLoginDetails
        ''' <summary>
        ''' Used by ShowSearchForm to turn a ScriptAddControl's Exchange and Market values into
        ''' numeric IDs.
        ''' </summary>
        Public UTILITYEMSOBJ As Utilities.UtilitiesHelper.UtilityEMS
        ''' <summary>
        ''' Supplies expiry date lists to the search forms; when it is Nothing those lists are not
        ''' loaded at all.
        ''' </summary>
        Public UTILITYSCRIPTOBJ As Utilities.UtilitiesHelper.UtilityScript
        ''' <summary>
        ''' Queue of incoming alert hits; the CollectionChanged handler below shows each added item
        ''' and then removes it, so normally it holds only items still being handled.
        ''' </summary>
        Public AlertHitNotificationsQueueUTQ As System.Collections.ObjectModel.ObservableCollection(Of UserAlertHitNotification)
        ''' <summary>
        ''' Local alert database connection, also used as the SyncLock object in
        ''' InsertAlertDetailInLocalDB, so it must be set before the first alert hit arrives
        ''' (SyncLock on Nothing throws).
        ''' </summary>
        Public MyAlertLocalDB As Finisar.SQLite.SQLiteConnection
        ''' <summary>
        ''' Single shared market statistics form that ShowMarketStatisticsSearchForm reuses or
        ''' replaces.
        ''' </summary>
        Public frmMarketStatistics As Search.frmMarketStatistics
        ''' <summary>
        ''' MDI parent: the target for marshaling alert pop-ups to the UI thread and the MdiParent
        ''' of the in-app link window; ShowAlertHitNotification reads it without a null check.
        ''' </summary>
        Public g_frmMdi As frmMDI
        ''' <summary>
        ''' If either this flag or ISMarketManagement is True, the market statistics form gets ISLDB
        ''' = True.
        ''' </summary>
        Public ISMarketMovementDefaultSetting As Boolean
        Public ISMarketManagement As Boolean
        ''' <summary>
        ''' Win32 Beep import taking a frequency and a duration.
        ''' </summary>
        Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal freq As Integer, ByVal Duration As Integer) As Boolean
        Private Declare Function SetFocus Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
        ''' <summary>
        ''' Caption passed to MyMessage.Show for error messages.
        ''' </summary>
        Public SystemName As String
        ''' <summary>
        ''' Registry of open general forms; ShowSearchForm removes an existing entry before adding,
        ''' so a form appears at most once. Must be created before ShowSearchForm is called.
        ''' </summary>
        Public clstGeneralFormList As List(Of GUI.cmpForm)
        ''' <summary>
        ''' Index of the same forms keyed by form Name; one entry per name, the latest form
        ''' replacing an earlier one.
        ''' </summary>
        Public hshGeneralFormsIndex As Hashtable

#End Region

        ''' <summary>
        ''' This Function is used to initialize the REPOContractSelector object so that the values can be populated into 
        ''' The object paased from any form.
        ''' </summary>
        ''' <param name="strContract"></param>
        ''' <remarks></remarks>
        Public Sub InitializeREPOContract(ByRef strContract As ContractSelector.REPOContractSelector)
            ' Resets every field to empty, with RepoTenure False, so a form can fill a blank
            ' selector; ByRef lets the reset reach the caller's variable even if the selector is a
            ' value type.
            strContract.SecurityType = GENERAL_EMPTY_STRING
            strContract.Symbol = GENERAL_EMPTY_STRING
            strContract.SettlementType = GENERAL_EMPTY_STRING
            strContract.RepoType = GENERAL_EMPTY_STRING
            strContract.RepoTenure = False
            strContract.MaturityDate = GENERAL_EMPTY_STRING
        End Sub


        ''' <summary>
        ''' Shows the contract search form for the given exchange and market and returns the selection to the calling control.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ShowSearchForm(ByVal lintExchangeID As Integer, ByVal lintMarketID As Integer, ByRef objSearchCompanyForm As Search.frmSearchContracts, ByVal callingControl As Object, ByVal frmParent As Form, ByVal strReceiveFunctionName As String,
                                  Optional ByVal strSymbol As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal strSeries As String = GENERAL_EMPTY_STRING, Optional ByVal strExpiryDate As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal strInstrumentName As String = GENERAL_EMPTY_STRING, Optional ByVal strOptionType As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal showTopMost As Boolean = True, Optional ByVal isMultiSelect As Boolean = True)
            ' Any exception resets the caller's cursor and shows the exception message instead of
            ' propagating.
            Try

                ' Reuse path: the existing form is kept only if it is still alive and bound to the
                ' same exchange, market and caller object (reference equality). For example, the
                ' same form requested for a different market falls to the Else branch and is
                ' rebuilt.
                If Not objSearchCompanyForm Is Nothing AndAlso Not objSearchCompanyForm.IsDisposed AndAlso objSearchCompanyForm.ExchangeId = lintExchangeID AndAlso objSearchCompanyForm.MarketId = lintMarketID AndAlso objSearchCompanyForm.Caller Is callingControl Then
                    objSearchCompanyForm.ExchangeId = lintExchangeID
                    objSearchCompanyForm.MarketId = lintMarketID

                    objSearchCompanyForm.MultiSelect = isMultiSelect
                    objSearchCompanyForm.ShowInTaskbar = False
                    objSearchCompanyForm.SetFormDetails()
                    ' A minimized form is restored to Normal with a sizable border so that Show
                    ' actually brings it into view.
                    If objSearchCompanyForm.WindowState = FormWindowState.Minimized Then
                        objSearchCompanyForm.WindowState = FormWindowState.Normal
                        objSearchCompanyForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                    End If
                    objSearchCompanyForm.Show()
                    objSearchCompanyForm.Focus()
                    ' Updated on every reuse so that when a selection finishes, the most recently
                    ' requested receiver method is the one called.
                    objSearchCompanyForm.ReceiveFunctionName = strReceiveFunctionName

                    ' FindScrip applies the optional filters. Exiting here keeps the single
                    ' SelectionFinished handler attached earlier, so no duplicate handler is
                    ' added.
                    objSearchCompanyForm.FindScrip(strSymbol, strSeries, strExpiryDate, strInstrumentName, strOptionType, showTopMost)
                    Exit Sub
                Else
                    ' On a mismatch the handler is detached before closing, so the old form can no
                    ' longer call back, and the caller's ByRef variable is cleared.
                    If Not objSearchCompanyForm Is Nothing Then
                        RemoveHandler objSearchCompanyForm.SelectionFinished, AddressOf GetDataFromMktStatControl
                        objSearchCompanyForm.Close()
                        objSearchCompanyForm = Nothing
                    End If
                End If

                ' Assigned to the ByRef parameter so that the caller holds this form and the next
                ' call can run the reuse check against it.
                objSearchCompanyForm = New Search.frmSearchContracts()

                If Not frmParent Is Nothing Then
                    objSearchCompanyForm.Owner = frmParent
                End If
                objSearchCompanyForm.Caller = callingControl

                objSearchCompanyForm.ReceiveFunctionName = strReceiveFunctionName

                objSearchCompanyForm.MultiSelect = isMultiSelect



                ' Expiry lists are loaded only for market IDs above MKT_EQUITY_VALUE, with the IDs
                ' passed as strings.
                If Not UTILITYSCRIPTOBJ Is Nothing AndAlso lintMarketID > MKT_EQUITY_VALUE Then

                    objSearchCompanyForm.ExpiryDates = UTILITYSCRIPTOBJ.FetchScriptExpiryDates(CStr(lintExchangeID), CStr(lintMarketID))

                    objSearchCompanyForm.LongExpiryDates = UTILITYSCRIPTOBJ.FetchScriptLongExpiryDates(CStr(lintExchangeID), CStr(lintMarketID))
                End If

                objSearchCompanyForm.ShowInTaskbar = False
                objSearchCompanyForm.SetFormDetails()

                If objSearchCompanyForm.WindowState = FormWindowState.Minimized Then
                    objSearchCompanyForm.WindowState = FormWindowState.Normal
                    objSearchCompanyForm.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                End If
                objSearchCompanyForm.Show()


                ' Remove-then-add keeps a single entry and moves it to the end of the list.
                If clstGeneralFormList.Contains(objSearchCompanyForm) Then
                    clstGeneralFormList.Remove(objSearchCompanyForm)
                End If
                clstGeneralFormList.Add(objSearchCompanyForm)


                ' Hashtable.Add throws on a duplicate key, so an entry under the same form Name is
                ' dropped first.
                If hshGeneralFormsIndex.Contains(objSearchCompanyForm.Name) Then
                    hshGeneralFormsIndex.Remove(objSearchCompanyForm.Name)
                End If
                hshGeneralFormsIndex.Add(objSearchCompanyForm.Name, objSearchCompanyForm)


                ' The repo contract panel is shown only when the market ID equals MKT_REPO_VALUE
                ' and is nonzero; ID 0 and every other market hide it.
                If lintMarketID = 0 Then
                    objSearchCompanyForm.ShowctlRepocontract = False
                ElseIf lintMarketID <> MKT_REPO_VALUE Then
                    objSearchCompanyForm.ShowctlRepocontract = False
                Else
                    objSearchCompanyForm.ShowctlRepocontract = True
                End If

                ' Stored so that the reuse check at the top can match this form on a later call.
                objSearchCompanyForm.ExchangeId = lintExchangeID
                objSearchCompanyForm.MarketId = lintMarketID


                objSearchCompanyForm.Focus()


                If Not callingControl Is Nothing Then
                    ' A multi-leg caller needs an MDI parent. Without one, the caller's reference
                    ' is cleared, its cursor is reset, a message is shown, and the method returns
                    ' before SelectionFinished is wired.
                    If callingControl.GetType Is GetType(frmMultiLegMW) Then
                        If Not g_frmMdi Is Nothing Then
                            If Not g_frmMdi.ActiveMdiChild Is Nothing Then
                                Dim lFormMultilegManual As frmMultiLegMW = CType(g_frmMdi.ActiveMdiChild, frmMultiLegMW)
                            End If
                        Else
                            objSearchCompanyForm = Nothing


                            callingControl.Cursor = System.Windows.Forms.Cursors.Default
                            MyMessage.Show(DisplayMessages.DisplayMessageTitle, SystemName, callingControl.Name, CustomDialogIcons.Error)

                            Exit Sub
                        End If

                    ElseIf callingControl.GetType Is GetType(ScriptAddControl) Then
                        ' A ScriptAddControl caller overrides the passed IDs with IDs resolved
                        ' from its own Exchange and Market. A positive ID locks that choice with
                        ' FixExchange or FixMarket, while a resolved 0 leaves it selectable.
                        objSearchCompanyForm.ExchangeId = UTILITYEMSOBJ.GetExchangeId(CType(callingControl, ScriptAddControl).Exchange)
                        If objSearchCompanyForm.ExchangeId > 0 Then
                            objSearchCompanyForm.FixExchange()
                        End If
                        objSearchCompanyForm.MarketId = UTILITYEMSOBJ.GetMarketId(CType(callingControl, ScriptAddControl).Market)
                        If objSearchCompanyForm.MarketId > 0 Then
                            objSearchCompanyForm.FixMarket()
                        End If
                    End If
                End If


                ' Attached only on this new-form path, so each form instance gets exactly one
                ' handler.
                AddHandler objSearchCompanyForm.SelectionFinished, AddressOf GetDataFromMktStatControl


            Catch lexe As Exception
                callingControl.Cursor = System.Windows.Forms.Cursors.Default
                MyMessage.Show(lexe.Message, SystemName, callingControl.Name, CustomDialogIcons.Error)
            End Try
            ' Reached after the new-form path and after a caught exception; the Exit Sub in the
            ' reuse branch returns before this line.
            If Not callingControl Is Nothing Then callingControl.Cursor = System.Windows.Forms.Cursors.Default

        End Sub

        ''' <summary>
        ''' Same reuse-or-rebuild flow as ShowSearchForm, but the form lives in the module field
        ''' frmMarketStatistics, expiry IDs are passed as integers, and ISLDB comes from the two
        ''' market flags.
        ''' </summary>
        Public Sub ShowMarketStatisticsSearchForm(ByVal lintExchangeID As Integer, ByVal lintMarketID As Integer, ByRef objSearchCompanyForm As Object, ByVal callingControl As Object, ByVal frmParent As Form, ByVal strReceiveFunctionName As String,
                                  Optional ByVal strSymbol As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal strSeries As String = GENERAL_EMPTY_STRING, Optional ByVal strExpiryDate As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal strInstrumentName As String = GENERAL_EMPTY_STRING,
                                  Optional ByVal showTopMost As Boolean = True, Optional ByVal isMultiSelect As Boolean = True)
            Try
                ' The reuse test checks the shared field, not the objSearchCompanyForm parameter:
                ' same exchange, same market, same caller object, and the form not disposed.
                If Not frmMarketStatistics Is Nothing AndAlso Not frmMarketStatistics.IsDisposed AndAlso frmMarketStatistics.ExchangeId = lintExchangeID AndAlso frmMarketStatistics.MarketId = lintMarketID AndAlso frmMarketStatistics.Caller Is callingControl Then
                    frmMarketStatistics.ExchangeId = lintExchangeID
                    frmMarketStatistics.MarketId = lintMarketID
                    frmMarketStatistics.MultiSelect = isMultiSelect
                    SetWindowLong(frmMarketStatistics, 8)
                    ' On reuse, a minimized form is restored at a fixed size and position; the
                    ' new-form path keeps the form's own size.
                    If frmMarketStatistics.WindowState = FormWindowState.Minimized Then
                        frmMarketStatistics.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        frmMarketStatistics.WindowState = FormWindowState.Normal
                        frmMarketStatistics.Size = New Size(939, 416)
                        frmMarketStatistics.Location = New Point(256, 195)
                    End If
                    frmMarketStatistics.Show()
                    frmMarketStatistics.Focus()
                    frmMarketStatistics.ReceiveFunctionName = strReceiveFunctionName
                    ' Recomputed on every reuse, so changes to either flag since the form was
                    ' opened take effect.
                    If ISMarketManagement OrElse ISMarketMovementDefaultSetting Then
                        frmMarketStatistics.ISLDB = True
                    Else
                        frmMarketStatistics.ISLDB = False
                    End If
                    ' Returns with the existing SelectionFinished handler still attached, avoiding
                    ' a second subscription.
                    Exit Sub
                Else
                    ' When a form reference was passed, the shared form is unhooked from
                    ' GetDataFromMktStatControl and closed before a replacement is built.
                    If Not objSearchCompanyForm Is Nothing Then
                        RemoveHandler frmMarketStatistics.SelectionFinished, AddressOf GetDataFromMktStatControl
                        frmMarketStatistics.Close()
                        frmMarketStatistics = Nothing
                    End If
                End If
                frmMarketStatistics = New Search.frmMarketStatistics()

                If Not frmParent Is Nothing Then
                    frmMarketStatistics.Owner = frmParent
                End If
                frmMarketStatistics.Caller = callingControl
                frmMarketStatistics.ReceiveFunctionName = strReceiveFunctionName
                ' ISLDB is True when either ISMarketManagement or ISMarketMovementDefaultSetting
                ' is set.
                If ISMarketManagement OrElse ISMarketMovementDefaultSetting Then
                    frmMarketStatistics.ISLDB = True
                Else
                    frmMarketStatistics.ISLDB = False
                End If
                frmMarketStatistics.MultiSelect = isMultiSelect
                If Not UTILITYSCRIPTOBJ Is Nothing AndAlso lintMarketID > MKT_EQUITY_VALUE Then
                    frmMarketStatistics.ExpiryDates = UTILITYSCRIPTOBJ.FetchScriptExpiryDates(lintExchangeID, lintMarketID)
                    frmMarketStatistics.LongExpiryDates = UTILITYSCRIPTOBJ.FetchScriptLongExpiryDates(lintExchangeID,
                                                                                                      lintMarketID)

                End If
                frmMarketStatistics.ExchangeId = lintExchangeID
                frmMarketStatistics.MarketId = lintMarketID
                SetWindowLong(frmMarketStatistics, 8)
                If frmMarketStatistics.WindowState = FormWindowState.Minimized Then
                    frmMarketStatistics.WindowState = FormWindowState.Normal
                    frmMarketStatistics.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                End If
                frmMarketStatistics.Show()
                frmMarketStatistics.Focus()
                If Not callingControl Is Nothing Then
                    If callingControl.GetType Is GetType(frmMultiLegMW) Then
                        Dim lFormMultilegManual As frmMultiLegMW = CType(callingControl, frmMultiLegMW)
                    End If
                End If
                ' Wired once per new instance; GetDataFromMktStatControl routes its selections
                ' back to the caller.
                AddHandler frmMarketStatistics.SelectionFinished, AddressOf GetDataFromMktStatControl
            Catch lexe As Exception
                callingControl.Cursor = System.Windows.Forms.Cursors.Default
                MyMessage.Show(lexe.Message, SystemName, callingControl.Name, CustomDialogIcons.Error)
            End Try
            If Not callingControl Is Nothing Then callingControl.Cursor = System.Windows.Forms.Cursors.Default

        End Sub

        ''' <summary>
        ''' Routes a finished selection back to the control that opened the search by calling,
        ''' through reflection, the caller's method named in args.ReceiveScripFuncName with (sender,
        ''' args). For example, a frmMultiLegMW caller with receiver name N gets N(sender, args)
        ''' called on it. Only exact frmMultiLegMW and ScriptAddControl types are dispatched; any
        ''' other caller is ignored. A MissingMethodException from a wrong name is swallowed, while
        ''' other exceptions pass to the code that raised the event.
        ''' </summary>
        Private Sub GetDataFromMktStatControl(ByVal sender As Object, ByVal args As Search.ISearchEventArgs)
            Dim objCaller As Object
            Dim objContract As Utilities.ScriptCollection
            objCaller = args.Caller
            objContract = args.Script

            Dim mFlags As Integer

            ' Upper bound 1 gives two slots, matching a receiver with a (sender, args) signature.
            Dim ObjSearchArgs(1) As Object
            Try
                ObjSearchArgs(0) = sender
                ObjSearchArgs(1) = args
                ' NonPublic and Static are included so the receiver may be a private instance
                ' method or a shared method.
                mFlags = BindingFlags.Public Or
                         BindingFlags.NonPublic Or
                         BindingFlags.Instance Or
                         BindingFlags.InvokeMethod Or
                         BindingFlags.Static
                ' A multi-leg form that is disposed or being disposed is skipped, so no call
                ' reaches a closed window. GetType Is checks the exact type, so subclasses do not
                ' match.
                If Not objCaller Is Nothing AndAlso objCaller.GetType Is GetType(frmMultiLegMW) AndAlso Not DirectCast(objCaller, frmMultiLegMW).IsDisposed AndAlso Not DirectCast(objCaller, frmMultiLegMW).Disposing Then
                    objCaller.GetType().InvokeMember(args.ReceiveScripFuncName, CType(mFlags, BindingFlags), Nothing, objCaller, ObjSearchArgs)
                ElseIf Not objCaller Is Nothing AndAlso objCaller.GetType Is GetType(ScriptAddControl) Then
                    objCaller.GetType().InvokeMember(args.ReceiveScripFuncName, CType(mFlags, BindingFlags), Nothing, objCaller, ObjSearchArgs)
                End If
            Catch ex As MissingMethodException

                'DO NOTHING

            End Try

        End Sub


        ''' <summary>
        ''' Opens a useful link either in the default browser or inside the application.
        ''' </summary>
        ''' <param name="strURL">URL</param>
        ''' <param name="strHeading">Heading</param>
        ''' <remarks></remarks>
        Public Sub ShowUseFullLink(ByVal strURL As String, ByVal strHeading As String)
            ' Starts False, so if the setting cannot be read the link opens in the in-app window.
            Dim lstrShowExternal As Boolean

            Dim AppReader As New System.Configuration.AppSettingsReader

            ' A Nothing, empty or whitespace URL does nothing.
            If Not strURL Is Nothing AndAlso strURL.Trim.Length > 0 Then

                Try
                    ' A missing or non-Boolean setting throws; the error is logged and the default
                    ' False is kept.
                    lstrShowExternal = AppReader.GetValue(SHOWUSEFULLINSIDEWINDOWS, GetType(System.Boolean))
                Catch ex As Exception
                    Logger.WriteLog((API_EXCEPTION_TAG + ex.Message))
                End Try


                ' True hands the URL to Process.Start, which uses the shell's default handler;
                ' False hosts it in frmUseFullLinks as an MDI child of g_frmMdi.
                If lstrShowExternal Then
                    Dim myProcess As System.Diagnostics.Process
                    myProcess = System.Diagnostics.Process.Start(strURL)
                Else
                    Dim fmUseFullLinks As New frmUseFullLinks(strURL, strHeading)
                    fmUseFullLinks.MdiParent = g_frmMdi
                    fmUseFullLinks.Show()
                End If

            End If
        End Sub


        ''' <summary>
        ''' Replaces special characters in an alert message before it is displayed
        ''' </summary>
        ''' <param name="pMessage">Price Alert Message</param>
        ''' <returns>Message after conversion</returns>
        ''' <remarks></remarks>
        Public Function Decoding(ByVal pMessage As String) As String
            ' Nothing, empty or whitespace-only input is returned unchanged. Otherwise three
            ' substitutions run in order, each on the trimmed result of the one before, so a later
            ' pattern sees text already changed by earlier replacements.
            If Not pMessage Is Nothing AndAlso pMessage.Trim.Length > 0 Then
                pMessage = pMessage.Trim.Replace(CHARREPLACE_DOUBLECOTE, CHARREPLACE_DOUBLEQUOTENEWLINE)
                pMessage = pMessage.Trim.Replace(CHARREPLACE_BINARY, GENERAL_EMPTY_STRING)
                pMessage = pMessage.Trim.Replace(ANTICHARMESSAGE, ANTICHARMESSAGEREPLACE)
            End If
            Return pMessage
        End Function

        ''' <summary>
        ''' Reads a file from the application startup folder into a list of trimmed, non-blank
        ''' lines. Returns Nothing when the file does not exist, and an empty or partly filled list
        ''' when reading fails (the error is logged).
        ''' </summary>
        Public Function ReadTextFile(ByVal pstrFileName As String) As System.Collections.ArrayList
            Dim objStreamReader As StreamReader = Nothing
            Dim lstrFileContent As String
            Dim alMemberList As ArrayList = Nothing
            Dim arrLines() As String

            If File.Exists(Application.StartupPath & SEPARATOR_BACKSLASH & pstrFileName) Then
                Try
                    alMemberList = New ArrayList()

                    objStreamReader = File.OpenText(Application.StartupPath & SEPARATOR_BACKSLASH & pstrFileName)

                    lstrFileContent = objStreamReader.ReadToEnd()

                    If lstrFileContent.Trim.Length > 0 Then

                        ' ChrW(Keys.Enter) is a carriage return. In CRLF text "a\r\nb\r\n" the
                        ' pieces are "a", "\nb", "\n", and Trim plus the blank check leave "a" and
                        ' "b". LF-only text has no CR, so it comes back as a single entry.
                        arrLines = lstrFileContent.Split(Microsoft.VisualBasic.ChrW(Keys.Enter))

                        For lintCntr As Integer = 0 To arrLines.Length - 1
                            If arrLines(lintCntr).Trim.Length > 0 Then
                                alMemberList.Add(arrLines(lintCntr).Trim())
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Logger.WriteLog((API_EXCEPTION_TAG + ex.Message))
                Finally
                    ' The reader is closed in Finally so the file handle is released even when
                    ' reading throws.
                    If objStreamReader IsNot Nothing Then
                        objStreamReader.Close()
                        objStreamReader = Nothing
                    End If
                End Try
                ' Returned even after a caught exception, so callers must expect a possibly
                ' incomplete list.
                Return alMemberList
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Writes the specified text into the file the specified file.
        ''' </summary>
        ''' <param name="pstrFileName"></param>
        ''' <param name="pstrText"></param>
        ''' <param name="pblnIfAppend"></param>
        ''' <remarks>pblnIfAppend---Takes a boolean variable and checks if the file to be written shud be overwritten or appended
        ''' default value is set to true. so be default the method writes by appending the specified text into the file
        ''' </remarks>
        Public Sub WriteToTextFile(ByVal pstrFileName As String, ByVal pstrText As String, Optional ByVal pblnIfAppend As Boolean = True)

            ' Writes text to a file under the startup folder. A newline is written before the
            ' text, so every call starts on a new line and a new file begins with a blank line.
            ' pblnIfAppend False truncates the file first. Errors are logged, not thrown.
            Dim objStreamWriter As StreamWriter = Nothing

            Try
                objStreamWriter = New StreamWriter(Application.StartupPath & SEPARATOR_BACKSLASH & pstrFileName, pblnIfAppend)
                objStreamWriter.Write(vbNewLine)
                objStreamWriter.Write(pstrText)
                objStreamWriter.Flush()
            Catch ex As Exception
                Logger.WriteLog((API_EXCEPTION_TAG + ex.Message))
            Finally
                If objStreamWriter IsNot Nothing Then
                    objStreamWriter.Close()
                    objStreamWriter = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Maps a comparison-type tag to its numeric code; an unmatched or Nothing tag falls
        ''' through to 0, the Integer default.
        ''' </summary>
        Public Function ConvertAlertsComparisonTypeToInt(ByVal pComparisionType As String) As System.Int32
            Dim lintComparisionType As Integer
            Select Case pComparisionType
                Case UserAlertDetailBean.TYPE_GREATER_EQUAL
                    lintComparisionType = UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                Case UserAlertDetailBean.TYPE_LESS_EQUAL
                    lintComparisionType = UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                Case UserAlertDetailBean.TYPE_EQUAL
                    lintComparisionType = UserAlertDetailBean.TYPE_EQUAL_VALUE
                Case UserAlertDetailBean.TYPE_RANGE
                    lintComparisionType = UserAlertDetailBean.TYPE_RANGE_VALUE
            End Select
            Return lintComparisionType

        End Function

        ''' <summary>
        ''' Reverse of ConvertAlertsComparisonTypeToInt; a code with no matching case returns
        ''' Nothing.
        ''' </summary>
        Public Function ConvertAlertsComparisonTypeToString(ByVal pintComparisionType As Integer) As String
            Dim lstrComparisionType As String = Nothing
            Select Case pintComparisionType
                Case UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                    lstrComparisionType = UserAlertDetailBean.TYPE_GREATER_EQUAL
                Case UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                    lstrComparisionType = UserAlertDetailBean.TYPE_LESS_EQUAL
                Case UserAlertDetailBean.TYPE_EQUAL_VALUE
                    lstrComparisionType = UserAlertDetailBean.TYPE_EQUAL
                Case UserAlertDetailBean.TYPE_RANGE_VALUE
                    lstrComparisionType = UserAlertDetailBean.TYPE_RANGE
            End Select
            Return lstrComparisionType

        End Function

        ''' <summary>
        ''' Unknown tags default to the amount value type, so every input yields a valid code.
        ''' </summary>
        Public Function ConvertAlertValueTypeToInt(ByVal pValueType As String) As System.Int32
            Dim lintValueType As Integer = UserAlertDetailBean.VALUE_TYPE_AMOUNT
            Select Case pValueType
                Case AMOUNT_TAG
                    lintValueType = UserAlertDetailBean.VALUE_TYPE_AMOUNT
                Case PERCENTAGE_TAG
                    lintValueType = UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
            End Select
            Return lintValueType
        End Function

        ''' <summary>
        ''' Unknown codes default to AMOUNT_TAG, the same default as ConvertAlertValueTypeToInt.
        ''' </summary>
        Public Function ConvertAlertValueTypeToString(ByVal pintValueType As Integer) As String
            Dim lstrValueType As String = AMOUNT_TAG
            Select Case pintValueType
                Case UserAlertDetailBean.VALUE_TYPE_AMOUNT
                    lstrValueType = AMOUNT_TAG
                Case UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                    lstrValueType = PERCENTAGE_TAG
            End Select
            Return lstrValueType
        End Function

        ''' <summary>
        ''' Convert primary key into the string using suitable constant in the UserAlertDetailBean class  
        ''' </summary>
        ''' <param name="pPriceType">Primary key of the Pricetype that is displaed on the Detail type</param>
        ''' <returns>String value (constant) of that primary key it is inserted in the Database</returns>
        ''' <remarks></remarks>
        Public Function ConvertPriceTypeToStringValue(ByVal pPriceType As Integer) As String
            ' The three percentage codes map to the same strings as their plain counterparts; for
            ' example PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE becomes PRICETYPE_LTPCHANGE, so the
            ' string alone cannot tell amount from percentage. Unmatched codes return Nothing.
            Dim lstrPriceType As String = Nothing
            Select Case pPriceType
                Case UserAlertDetailBean.PRICETYPE_LTP_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_LTP
                Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE
                Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_MBPBUY
                Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_MBPSELL
                Case UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG
                Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUME
                Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
                Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
                Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
                Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_INDEX
                Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE
                Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_LTPCHANGE
                Case UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_ARBITRAG
                Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                    lstrPriceType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE
            End Select

            Return lstrPriceType


        End Function

        ''' <summary>
        ''' When a new alert hit is added to the queue, its details are updated in the local database asynchronously
        ''' and the alert is displayed in the pop-up.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub AlertsNewNotificationsQueue_CollectionChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
            ' Only Add is handled; the Remove below raises this event again with a Remove action,
            ' which is ignored. Only the first new item is read.
            If e.Action = Specialized.NotifyCollectionChangedAction.Add Then
                Try
                    Dim alertNewHitNotification As UserAlertHitNotification = DirectCast(e.NewItems(0), UserAlertHitNotification)
                    Dim InsertAlertDetailInLocalDBCallback As New AsyncCallback(AddressOf EndInsertAlertDetailInLocalDB)
                    ' BeginInvoke runs the database update on a thread-pool thread, so the pop-up
                    ' does not wait for SQLite; EndInsertAlertDetailInLocalDB completes the call.
                    Dim insertInLocalDB As New ShowAlertHitAlertForm(AddressOf InsertAlertDetailInLocalDB)

                    insertInLocalDB.BeginInvoke(alertNewHitNotification, InsertAlertDetailInLocalDBCallback, Nothing)

                    ' Shown before the item is removed; off the UI thread this call blocks until
                    ' the UI thread has displayed it.
                    ShowAlertHitNotification(alertNewHitNotification)
                    AlertHitNotificationsQueueUTQ.Remove(alertNewHitNotification)
                Catch ex As Exception
                    Logger.WriteLog((API_EXCEPTION_TAG + ex.Message))
                End Try
            End If
        End Sub


        ''' <summary>
        ''' Updates the stored alert row (hit count, last hit time, modifier user and modification
        ''' time) matching the hit's alert ID and price type. For example, AlertID 7 with PriceType
        ''' 3 gives "... WHERE &lt;id column&gt; = 7 AND &lt;price type column&gt; = 3". The lock on
        ''' the shared connection serializes concurrent background updates. Errors inside are
        ''' logged, not thrown.
        ''' </summary>
        Private Sub InsertAlertDetailInLocalDB(hitNotification As UserAlertHitNotification)
            SyncLock MyAlertLocalDB
                If Not hitNotification Is Nothing Then
                    Try

                        Dim lstrQuery As New System.Text.StringBuilder

                        lstrQuery.Append("UPDATE " + ALERTS_TABLENAME + " SET ")
                        lstrQuery.Append(ALERTS_NO_OF_HITS + "= ")
                        lstrQuery.Append(hitNotification.NoOfTimesHit)
                        lstrQuery.Append(",")
                        lstrQuery.Append(ALERTS_LAST_HIT_AT + "= ")
                        lstrQuery.Append(LocalDbUtility.GetSQLDateValue(hitNotification.LastHitAt))
                        lstrQuery.Append(",")
                        lstrQuery.Append(ALERTS_RECORD_LAST_MODIFIED_BY + "= ")
                        lstrQuery.Append(UTILITYLOGINDETAILSOBJ.UserId)

                        lstrQuery.Append(",")
                        lstrQuery.Append(ALERTS_RECORD_LAST_MODIFIED_ON + "= ")
                        ' The current time is first formatted with DATEFORMAT_YMD_HMS and then
                        ' passed through the same GetSQLDateValue helper as LastHitAt, so both
                        ' columns use one date format.
                        lstrQuery.Append(LocalDbUtility.GetSQLDateValue(Date.Now.ToString(DATEFORMAT_YMD_HMS)))


                        lstrQuery.Append(" WHERE " + ALERTS_ID + " = ")
                        lstrQuery.Append(hitNotification.AlertID)
                        lstrQuery.Append(" AND ")
                        lstrQuery.Append(ALERTS_PRICE_TYPE + " = ")


                        lstrQuery.Append(hitNotification.PriceType)


                        Dim cmd As SQLiteCommand
                        cmd = MyAlertLocalDB.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = lstrQuery.ToString

                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        Logger.WriteLog((API_EXCEPTION_TAG + ex.Message))
                    End Try

                End If
            End SyncLock
        End Sub


        ''' <summary>
        ''' Async callback: recovers the delegate from the AsyncResult and calls EndInvoke, which
        ''' completes the BeginInvoke pairing and rethrows any exception that escaped the background
        ''' call on this thread.
        ''' </summary>
        Private Sub EndInsertAlertDetailInLocalDB(ar As IAsyncResult)
            Dim asyncObj As AsyncResult = CType(ar, AsyncResult)
            Dim del As ShowAlertHitAlertForm = CType(asyncObj.AsyncDelegate, ShowAlertHitAlertForm)
            del.EndInvoke(asyncObj)
        End Sub


        ''' <summary>
        ''' Take The Object of the Alert and Display into the Pop-up form
        ''' </summary>
        ''' <param name="hitNotification">The alert hit to display</param>
        ''' <remarks>Shows the Alert Form</remarks>
        Private Sub ShowAlertHitNotification(hitNotification As UserAlertHitNotification)
            ' Off the UI thread, the method posts itself to g_frmMdi and polls every 5 ms until
            ' that call completes, then calls EndInvoke to rethrow any UI-side exception. The
            ' caller therefore returns only after the pop-up has been handled.
            If g_frmMdi.InvokeRequired Then

                Dim asyncInvoke As IAsyncResult = g_frmMdi.BeginInvoke(New ShowAlertHitAlertForm(AddressOf ShowAlertHitNotification), New Object() {hitNotification})
                While Not asyncInvoke.IsCompleted
                    Thread.Sleep(5)
                End While

                g_frmMdi.EndInvoke(asyncInvoke)

            Else

                ' On the UI thread, the pop-up is built from the hit's time (long time format),
                ' counts, header, remarks, identifiers and condition; its details, delete and
                ' script events are wired to other helpers.
                Dim lAlertHitWIndow As New CommonDialog.Alert.AlertWindow(hitNotification.LastHitAt.ToLongTimeString(), hitNotification.NoOfTimesHit, hitNotification.TotalCount,
                                                      hitNotification.Header(), hitNotification.Remarks, hitNotification.AlertID, hitNotification.PriceType, hitNotification.Key, hitNotification.Condition())

                AddHandler lAlertHitWIndow.OnOpenDetails, AddressOf ShowAlertDeleteDetailForm
                AddHandler lAlertHitWIndow.OnDeleteAlert, AddressOf DeletefromAlertform
                AddHandler lAlertHitWIndow.OnOpenScriptdetails, AddressOf ShowScriptDetailsFromscriId
                UpdateAlertHitDetails(hitNotification)
                lAlertHitWIndow.Show()
                ' After the pop-up, a snap quote for the hit's key is opened, with False as the
                ' second argument.
                ShowSnapQuoteForm(hitNotification.Key, False)

            End If

        End Sub

        ''' <summary>
        ''' Writes a timestamped line to a per-day error file in BIN_DEBUG_FOLDER under the startup
        ''' folder, creating the folder if needed. Day and month are not zero-padded, so day 5 gives
        ''' "5" rather than "05" in the name.
        ''' </summary>
        Public Sub WriteErrorLog(pstrErrorMessage As String)
            Try
                If Not Directory.Exists(Application.StartupPath & SEPARATOR_BACKSLASH & BIN_DEBUG_FOLDER) Then
                    Directory.CreateDirectory(Application.StartupPath & SEPARATOR_BACKSLASH & BIN_DEBUG_FOLDER)
                End If

                Dim strFile As String = Application.StartupPath & SEPARATOR_BACKSLASH & BIN_DEBUG_FOLDER & SEPARATOR_BACKSLASH & "Application_" & System.DateTime.Now.Day.ToString() & SEPARATOR_UNDERCODE & System.DateTime.Now.Month.ToString() & SEPARATOR_UNDERCODE & System.DateTime.Now.Year.ToString() & "_" & "ErrorLogEMS" & ".txt"
                If Not strFile = GENERAL_EMPTY_STRING Then
                    ' An existing file is appended to; otherwise a new file is created.
                    If File.Exists(strFile) Then
                        Using logFile As New System.IO.StreamWriter(strFile, True)
                            logFile.WriteLine(Now & ": " & pstrErrorMessage)
                        End Using
                    Else
                        Using logFile As New System.IO.StreamWriter(strFile, False)
                            logFile.WriteLine(Now & ": " & pstrErrorMessage)
                        End Using
                    End If
                End If
            Catch ex As Exception
                ' Logging failures are sent to Logger with the stack trace and are never rethrown
                ' to the caller.
                Logger.WriteLog((API_EXCEPTION_TAG + ex.StackTrace + ex.Message))
            End Try

        End Sub

    End Module
End Namespace

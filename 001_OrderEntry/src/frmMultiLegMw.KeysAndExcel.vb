' Supplies the multi-leg market watch form's key handling, current-contract lookup, close-time
' save prompts and Excel handles. Grid rows are identified by keys of the form
' token^exchangeId^marketId; when a row holds more than one leg, the leg keys are joined with "~",
' and the leg is picked from the grid's current column. GetCurrentScrip resolves and caches the
' contract for that key, and GetValue reads fields from the key or the contract. On close, the
' form may save the watch, then removes itself from the shared list of open multi-leg watches and
' clears the active-child reference.
Imports Utilities
Imports CommonFrontEnd
Imports GUI
Imports CommonFrontEnd.Common
Imports CommonFrontEnd.Common.Enums
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Constants"
#End Region

#Region "Varibles"
#Region "Reference Varibles"
    ''' <summary>
    ''' Search dialog passed by reference to fnScriptSearch, so the same instance can be kept across
    ''' searches.
    ''' </summary>
    Private frmSearchFrm As Search.frmSearchContracts
    ''' <summary>
    ''' Contract last resolved by GetCurrentScrip, valid for the key held in mstrCurrentKey.
    ''' </summary>
    Private mobjCurrentScript As IScript
#End Region
#Region "Internal Varibles"
    Private mlngMarketWatchId As Long
    Private mblnIsTemporaryMarketWatch As Boolean
    Private mstrMarketWatchName As String
    ''' <summary>
    ''' Number of legs per row; above 1, row keys are "~"-joined and a leg must be chosen from the
    ''' current column.
    ''' </summary>
    Private mintLegCount As Integer
    ''' <summary>
    ''' Cache key for mobjCurrentScript; the script table is looked up again only when this differs
    ''' from the resolved key.
    ''' </summary>
    Private mstrCurrentKey As String
    ''' <summary>
    ''' Maps grid property names to display captions; filled by loadMarketWatchColornFields.
    ''' </summary>
    Private mhshtMarketWatchColnCaption As Hashtable
#End Region

#End Region


#Region "Properties"
#Region "Read Only Properties"

#End Region
#Region "Write Only Properties"
#End Region
#Region "Read Write Properties"
#End Region
#End Region

#Region "Methods"

#Region "Private Methods"
#Region "Events"

#Region "CTRL Events"
    Private Sub frmMWSingle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
#End Region
    ''' <summary>
    ''' Opens the contract search for the given exchange and market, with this form and its parent
    ''' as owners. Any failure is shown to the user rather than rethrown.
    ''' </summary>
    Public Sub ScriptSearch(pintExchangeId As Integer, pintMarketId As Integer)
        Try
            fnScriptSearch(pintExchangeId, pintMarketId, frmSearchFrm,
                           Me, Me.ParentForm, "ScripSearch", "", "",
                           "", "", "", False, True)
        Catch objException As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(objException.Message, MessageHeader, Text, CustomDialogIcons.Err)
        End Try
        ' Reached after success or a handled error, so the cursor is always restored.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmMWSingle_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

        Catch objexception As Exception
            Logger.WriteLog("frmMWSingle_Keyup error: ")
        End Try
    End Sub
#End Region

    Private Sub BaseForm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
    End Sub



    ''' <summary>
    ''' Runs after the form has closed, so the save prompt can no longer cancel the close.
    ''' </summary>
    Private Sub Me_ClosingAction(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            Dim bAskSave As Boolean = CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.hasMarketWatchChanged
            Dim strMessage As String
            ' A prompt appears for a temporary watch, or for unsaved changes when the
            ' IsTemporaryMarketWatch property is false. Each message branch below matches the save
            ' branch for the same case.
            If mblnIsTemporaryMarketWatch OrElse (bAskSave AndAlso Not (IsTemporaryMarketWatch)) Then
                strMessage = ""
                If mblnIsTemporaryMarketWatch AndAlso bAskSave Then
                    strMessage = "Do you want to save the temporary market watch and its changes? " & mstrMarketWatchName
                ElseIf mblnIsTemporaryMarketWatch Then
                    strMessage = "Do you want to save the temporary market watch? " & mstrMarketWatchName
                ElseIf bAskSave Then
                    strMessage = "Do you want to save the changes to market watch " & mstrMarketWatchName
                End If
                If MyMessage.Show(strMessage, MessageHeader, Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    ' A temporary watch with changes is first saved under a name by
                    ' fnSaveAsMultilegMW, and then its changes are saved.
                    If mblnIsTemporaryMarketWatch AndAlso bAskSave Then
                        fnSaveAsMultilegMW(False, True)
                        fnSaveMutiLeg(False)
                    ElseIf mblnIsTemporaryMarketWatch Then
                        fnSaveAsMultilegMW(False, True)
                    ElseIf bAskSave Then
                        fnSaveMutiLeg(False)
                    End If
                End If
            End If
            ' Removes only the first loaded entry with this watch's id. Exit For is needed because
            ' RemoveAt shifts the later items down, while the loop bound was fixed before the
            ' removal.
            For i As Int32 = 0 To mFOMultiMktWatches.Count - 1
                If (Not (mFOMultiMktWatches(i)) Is Nothing) Then
                    If mFOMultiMktWatches(i).MarketWatchId = mlngMarketWatchId Then
                        If (mFOMultiMktWatches(i).Loaded) Then
                            mFOMultiMktWatches(i) = Nothing
                            mFOMultiMktWatches.RemoveAt(i)
                            mintMultilegsMWCount = CType(mintMultilegsMWCount - 1, Int16)
                            Exit For
                        End If
                    End If
                End If
            Next
            If Not (mdichildActive Is Nothing) Then
                ' Clears the active-child reference only if it points to this form, compared by
                ' window handle.
                If Handle.GetHashCode() = CType(mdichildActive, Control).Handle.GetHashCode() Then
                    mdichildActive = Nothing
                End If
            End If
            fnActiveHandle(-1)
        Catch exp As Exception
            Logger.WriteLog("Me_ClosingAction" & ControlChars.NewLine & exp.StackTrace & exp.Message)
        End Try
    End Sub
#End Region

#Region "Overrides"
#End Region

#Region "Shared Methods"
#End Region

#Region "Abstract Methods"
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Reads a named field for the current row. TOKEN, EXCHANGEID and MARKETID come straight from
    ''' the key parts; other names go through the resolved contract. Unknown names give Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objValue As Object = Nothing
        ' CLIENTID is never answered here and returns Nothing before any key work.
        If pstrName.Trim.ToUpper = "CLIENTID".Trim.ToUpper Then
            Return objValue
        End If
        Dim strKey As String = getCurrentKeys()(0)
        Dim strKeys() As String
        Try
            ' Example: key "101^1^2~202^1^2" with the current column's SortMemberPath
            ' "LastTradedPrice1" gives index 1, so strKey becomes "202^1^2". Only the last
            ' character is read, so the leg index is a single digit.
            If mintLegCount > 1 Then
                Dim strLegKeys() As String = strKey.Split("~"c)
                Dim strSortPath As String = mfrmActiveMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString()
                strKey = strLegKeys(CInt(Convert.ToDecimal(strSortPath(strSortPath.Length - 1).ToString())))
            End If
            If strKey Is Nothing Then
                Return Nothing
            End If
            strKeys = strKey.Split("^"c)
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                Select Case pstrName.Trim.ToUpper
                    Case "EXCHANGEID"
                        objValue = strKeys(1)
                    Case "MARKETID"
                        objValue = strKeys(2)
                    Case "SEGMENTID"
                        If strKey IsNot Nothing Then
                            Dim objScript As IScript = GetCurrentScrip()
                            If objScript IsNot Nothing Then
                                ' An equity market gives the fixed equity segment. A higher market
                                ' id is treated as a contract, and its segment comes from the
                                ' instrument name under "FO".
                                If objScript.MarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                                    objValue = Constants.General.SGT_EQUITY_VALUE
                                ElseIf objScript.MarketId > CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                                    Dim objContract As ContractBase = CType(objScript, ContractBase)
                                    If objContract IsNot Nothing Then
                                        objValue = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, "FO", CStr(objScript.ExchangeId)).ToString()
                                    End If
                                End If
                            End If
                        End If
                    Case "TOKEN"
                        objValue = strKeys(0)
                    Case "SYMBOL"
                        Dim objSymbolScript As IScript = GetCurrentScrip()
                        If objSymbolScript IsNot Nothing Then
                            objValue = objSymbolScript.Symbol
                        End If
                    Case "SERIES"
                        Dim objSecurity As SecurityBase = CType(GetCurrentScrip(), SecurityBase)
                        If objSecurity IsNot Nothing Then
                            objValue = objSecurity.Series
                        End If
                    Case "EXPIRYDATE"
                        Dim objExpiryContract As ContractBase = CType(GetCurrentScrip(), ContractBase)
                        If objExpiryContract IsNot Nothing Then
                            objValue = objExpiryContract.ExpiryDate
                        End If
                    Case "DISPLAYEXPIRYDATE"
                        If strKey IsNot Nothing Then
                            Dim objDisplayScript As IScript = GetCurrentScrip()
                            If objDisplayScript IsNot Nothing Then
                                ' Exact type test, so a subclass of ContractBase gives no display
                                ' expiry date.
                                If objDisplayScript.GetType() Is GetType(ContractBase) Then
                                    Dim objDisplayContract As ContractBase = CType(objDisplayScript, ContractBase)
                                    If objDisplayContract IsNot Nothing Then
                                        objValue = objDisplayContract.DisplayExpiryDate
                                    End If
                                End If
                            End If
                        End If
                    Case "USERBACKOFFICEID"
                        objValue = gobjUser.UserBackOfficeId
                End Select
            End If
        Catch objException As Exception
            Logger.WriteLog("GetValue error: " & objException.Message)
            Return objValue
        End Try
        Return objValue
    End Function

    ''' <summary>
    ''' Resolves the contract for the current row and leg. It uses the same "~" leg selection as
    ''' GetValue, then splits the key into token, exchange and market for gFOHashTable.GetScript.
    ''' </summary>
    Public Function GetCurrentScrip() As IScript
        Dim strKeys() As String
        Dim strKey As String = getCurrentKeys()(0)
        If mintLegCount > 1 Then
            Dim strLegKeys() As String = strKey.Split("~"c)
            Dim strSortPath As String = mfrmActiveMultiLegMW.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString()
            strKey = strLegKeys(CInt(Convert.ToDecimal(strSortPath(strSortPath.Length - 1).ToString())))
        End If
        ' A lookup happens only when the key changes. A Nothing result is cached too, until a
        ' different key is selected.
        If mstrCurrentKey <> strKey Then
            mstrCurrentKey = strKey
            strKeys = mstrCurrentKey.Split("^"c)
            mobjCurrentScript = gFOHashTable.GetScript(CInt(strKeys(1)), CLng(strKeys(0)), CInt(strKeys(2)))
        End If
        Return mobjCurrentScript
    End Function

    ''' <summary>
    ''' Stores the worksheet in the form's mSheet field, where getExcelWorkSheet returns it.
    ''' </summary>
    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        mSheet = pSheet
    End Sub

    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function

    ''' <summary>
    ''' Stores the Excel application object in mExcel for getExcelApplication.
    ''' </summary>
    Public Sub setExcelApplication(ByRef pExcel As Object)
        mExcel = pExcel

    End Sub

    Public Function getExcelApplication() As Object
        Return mExcel
    End Function

    ''' <summary>
    ''' Adds each grid row's first-leg contract to mdictSymbolSearch, keyed as
    ''' token^exchangeId^marketId.
    ''' </summary>
    Private Sub subAddSymbstoSearchDictionary()
        Try
            For Each _MultilegWatchItemVM As CommonFrontEnd.Model.MarketWatchModel In mainWindow.dataGridViewInVM.Items
                ' Exchange and market names are turned into ids through mdiBOWeb, so the key
                ' format matches the one GetCurrentScrip splits.
                Dim strKey As String = _MultilegWatchItemVM.Token0 + "^" + mdiBOWeb.GetExchangeId(_MultilegWatchItemVM.Exchange0) + "^" + mdiBOWeb.GetMarketId(_MultilegWatchItemVM.Market0)
                If String.IsNullOrEmpty(_MultilegWatchItemVM.ToString) = False Then
                    Dim strDisplaySymbol() As String = strKey.ToString.Split("^"c)
                    Dim objScript As IScript = Nothing
                    If strDisplaySymbol.Length = 3 Then
                        ' The demat flag selects gHashTable; otherwise the F&O table is used.
                        If g_blnIsDematEnabled = True OrElse g_blnIsDematEnabled = True Then
                            objScript = gHashTable.GetScript(CInt(mdiBOWeb.GetExchangeId(_MultilegWatchItemVM.Exchange0).ToString), CLng(_MultilegWatchItemVM.Token0), CInt(mdiBOWeb.GetMarketId(_MultilegWatchItemVM.Market0)))
                        Else
                            objScript = gFOHashTable.GetScript(CInt(mdiBOWeb.GetExchangeId(_MultilegWatchItemVM.Exchange0).ToString), CLng(_MultilegWatchItemVM.Token0), CInt(mdiBOWeb.GetMarketId(_MultilegWatchItemVM.Market0)))
                        End If
                        If objScript IsNot Nothing Then
                            If Not mdictSymbolSearch Is Nothing Then
                                ' Upsert: a repeated key replaces the earlier contract instead of
                                ' throwing on Add. Nothing is added if the dictionary is Nothing.
                                If mdictSymbolSearch.ContainsKey(strKey.ToString()) Then
                                    mdictSymbolSearch(strKey.ToString()) = objScript
                                Else
                                    mdictSymbolSearch.Add(strKey.ToString(), objScript)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch objException As Exception
            Logger.WriteLog("Error in Adding Symbols to Search Dictionary: " & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads four feature flags from appSettings. AppSettingsReader throws when a key is absent, so
    ''' flags read before the failing key keep their new values and later ones keep their old ones.
    ''' </summary>
    Private Sub setKeysFromConfig()
        Try
            Dim AppSects As New System.Configuration.AppSettingsReader()
            g_blnPriceCapping = CBool(AppSects.GetValue("g_blnPriceCapping", GetType(Boolean)))
            g_blnInvalidPrice = CBool(AppSects.GetValue("g_blnInvalidPrice", GetType(Boolean)))
            g_blnSquareOffFeature = CBool(AppSects.GetValue("g_blnSquareOffFeature", GetType(Boolean)))
            g_blnDayOrderValidity = CBool(AppSects.GetValue("g_blnDayOrderValidity", GetType(Boolean)))
        Catch ex As Exception
            Logger.WriteLog("Error in setKeysFromConfig :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh table on each call, because Hashtable.Add throws on a duplicate key if
    ''' entries were added to an existing table.
    ''' </summary>
    Private Sub loadMarketWatchColornFields()
        mhshtMarketWatchColnCaption = New Hashtable
        mhshtMarketWatchColnCaption.Add("Token0", "Token")
        mhshtMarketWatchColnCaption.Add("Touchline", "Touchline")
        mhshtMarketWatchColnCaption.Add("Tick", "Tick")
        mhshtMarketWatchColnCaption.Add("LTQ", "LTQ")
        mhshtMarketWatchColnCaption.Add("LTT", "LTT")
        mhshtMarketWatchColnCaption.Add("TotalBuyValue", "Total Buy Value")
        mhshtMarketWatchColnCaption.Add("TotalSellValue", "Total Sell Value")
        mhshtMarketWatchColnCaption.Add("TotalBuyQty", "Total Buy Qty")
        mhshtMarketWatchColnCaption.Add("TotalSellQty", "Total Sell Qty")
        mhshtMarketWatchColnCaption.Add("VWAP", "VWAP")
        mhshtMarketWatchColnCaption.Add("ValueTraded", "Value Traded")
        mhshtMarketWatchColnCaption.Add("LastTradedQty", "Last Traded Qty")
        mhshtMarketWatchColnCaption.Add("LastTradedPrice", "Last Traded Price")
        mhshtMarketWatchColnCaption.Add("LastTradedTime", "Last Traded Time")
    End Sub

    ''' <summary>
    ''' Ends every process named EXCEL whose main window title is empty, that is, one with no titled
    ''' top-level window, whichever program started it.
    ''' </summary>
    Private Sub subKillHiddenExcelProcesses()
        Dim arrProcesses() As Process = Process.GetProcessesByName("EXCEL")
        For Each objProcess As Process In arrProcesses
            If objProcess.MainWindowTitle = "" Then objProcess.Kill()
        Next
    End Sub

#End Region

#Region "Protected Methods"
#End Region

#Region "Friend Methods"
#End Region

#End Region

End Class
